' Handles the surcharge and book-entry toggles on the section calculation form, copying each
' toggle's state into the shared transactionObject. For the surcharge toggle, the section code
' shown in cmbOtherSectionCode decides whether one of the section's radio-button options must
' already be chosen. It also decides whether CalcCheckbox runs before the common
' OtherSectionTaxChange recalculation. The final surcharge state is then mirrored into
' RadioButton11 or RadioButton12. Option Compare Text makes the string cases below match without
' regard to case.
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub chkSurchargeCheck_CheckedChanged(sender As Object, e As EventArgs) Handles chkSurchargeCheck.ToggleStateChanged
        ' The state is stored before any validation, so it stays in transactionObject even when a
        ' missing option makes the handler exit early.
        transactionObject.SurchargeCheck = chkSurchargeCheck.Checked
        Try

            ' Under Option Compare Text a typed "194a" still matches the "194A" case. A code
            ' matching no case goes straight to the shared recalculation after the Select.
            Select Case cmbOtherSectionCode.Text
                Case "193"
                    ' From financial year 2009 onward section 193 needs no option and skips
                    ' CalcCheckbox, relying only on the OtherSectionTaxChange call after the
                    ' Select.
                    If gCurrentFinyear >= 2009 Then
                    Else
                        ' With no option chosen on a new entry, the message is shown, focus moves
                        ' to the option button and the handler exits. In that case neither
                        ' recalculation runs and RadioButton11/RadioButton12 are left unchanged.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            ' When the section came from an edit, a missing option is tolerated
                            ' and CalcCheckbox still runs.
                            If SectionFromEdit Then
                            Else
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                btnOtherSelOption.Focus()
                                Exit Sub
                            End If
                        End If
                        CalcCheckbox()
                    End If
                Case "194"
                    ' For this and the other sections that call it here, OtherSectionTaxChange
                    ' runs twice per toggle, here and again after the Select.
                    OtherSectionTaxChange()
                Case "194A"
                    OtherSectionTaxChange()
                Case "194B"
                    OtherSectionTaxChange()
                Case "194BA", "194BB", "194BP", "194BAP"
                    OtherSectionTaxChange()
                Case "194C"
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                        If SectionFromEdit Then
                        Else
                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            btnOtherSelOption.Focus()
                            Exit Sub
                        End If
                    End If
                    CalcCheckbox()
                Case "194D"

                    OtherSectionTaxChange()

                Case "194E"
                    OtherSectionTaxChange()
                Case "194EE"
                    OtherSectionTaxChange()
                Case "194F"
                    OtherSectionTaxChange()

                Case "194G"
                    OtherSectionTaxChange()
                Case "194H"
                    OtherSectionTaxChange()
                Case "194I"
                    ' In months 4 to 5 no option is required. In months 1 to 3 and 6 to 13 one of
                    ' the two options must be chosen. For example, FinY 2008, monthcheck 7, no
                    ' option and not editing gives the message, clears the payment amount and
                    ' exits. A FinY before 2007 or a monthcheck outside 1 to 13 skips the check.
                    If FinY = 2007 Then
                        Select Case monthcheck
                            Case 4 To 5

                            Case 1 To 3, 6 To 13
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If SectionFromEdit Then
                                    Else
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        ' Only section 194I clears the payment amount when the
                                        ' option is missing.
                                        TxtPaymentAmt.Text = ""
                                        btnOtherSelOption.Focus()

                                        Exit Sub
                                    End If
                                End If
                        End Select
                    ElseIf FinY = 2008 Then
                        Select Case monthcheck
                            Case 4 To 5

                            Case 1 To 3, 6 To 13
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If SectionFromEdit Then
                                    Else
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        TxtPaymentAmt.Text = ""
                                        btnOtherSelOption.Focus()
                                        Exit Sub
                                    End If
                                End If
                        End Select
                    ElseIf FinY >= 2009 Then
                        Select Case monthcheck
                            Case 4 To 5

                            Case 1 To 3, 6 To 13
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If SectionFromEdit Then
                                    Else
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        TxtPaymentAmt.Text = ""
                                        btnOtherSelOption.Focus()
                                        Exit Sub
                                    End If
                                End If
                        End Select
                    End If

                    OtherSectionTaxChange()
                Case "194J"
                    OtherSectionTaxChange()
                Case "194LA"
                    OtherSectionTaxChange()
                Case "195"
                    ' Section 195 accepts any of twenty options: RadioButton1 to RadioButton10 and
                    ' RadioButton21 to RadioButton30.
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                        If SectionFromEdit Then
                        Else
                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            btnOtherSelOption.Focus()
                            Exit Sub
                        End If
                    End If
                    CalcCheckbox()
                Case "196B"
                    OtherSectionTaxChange()
                Case "196C"
                    OtherSectionTaxChange()
                ' This case is empty and Visual Basic cases do not fall through, so 196D gets only
                ' the common recalculation below.
                Case "196D"
                Case "196D(1A)"
                    OtherSectionTaxChange()
                Case "194LB"
                    OtherSectionTaxChange()
                Case "A", "B", "C", "D", "E", "F", "G", "H", "I"
                    OtherSectionTaxChange()
            End Select

            ' Reached for every code unless an early Exit Sub ran, so each surcharge toggle ends
            ' with at least one tax recalculation.
            OtherSectionTaxChange()

            ' RadioButton11 reflects surcharge on and RadioButton12 surcharge off, keeping the
            ' option pair in step with the checkbox.
            If chkSurchargeCheck.Checked = True Then
                RadioButton11.Checked = True
            ElseIf chkSurchargeCheck.Checked = False Then
                RadioButton12.Checked = True
            End If
        Catch ex As Exception
            ' Any failure shows the standard error message and is logged, then swallowed, so the
            ' toggle itself is not undone.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Book entry only updates transactionObject and triggers no recalculation.
    ''' </summary>
    Private Sub ChkBookEntry_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBookEntry.ToggleStateChanged
        transactionObject.BookEntry = ChkBookEntry.Checked
    End Sub
End Class
