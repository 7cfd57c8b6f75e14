' Computes surcharge and cess figures for the FD interest calculation form, keeps its rate and
' amount boxes formatted, opens the other-section annexure form for a transaction, and totals
' saved interest for a deductee. CalcSurECSHEC returns nothing and writes its results into the
' shared OtherSC, OtherEC and OtherSHEC members. It chooses rates from CurrentFinyear, FinY,
' formcode, gCurrentFormCode and the selected deductee type. OpenAnnexureEntry stores the current
' transaction, form code and deductee in globals and My.Settings before showing the annexure form.
' GetTotalTaxableValueForYear reads its total straight from the FDInterestUserData table.
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Surcharge (OtherSC) is added to the amount before both cess rates are applied, so each cess
    ''' is a rate on amount plus surcharge. The sendername argument is not read. Any exception is
    ''' swallowed, leaving the three members as far as they had been set.
    ''' </summary>
    Sub CalcSurECSHEC(ByVal txt As Double, Optional sendername As String = "")
        Dim sec As Double
        Dim sechec As Double
        Try
            If txt = Val("") Then txt = 0.0
        Catch ex As Exception

        End Try

        sec = 0.0
        sechec = 0.0
        ' Years after 2017 use one 4% cess with no second cess; earlier years split it into 2% and
        ' 1%.
        If CurrentFinyear > 2017 Then
            sec = 0.04
            sechec = 0.0
        Else
            sec = 0.02
            sechec = 0.01
        End If

        Try
            Select Case FinY
                ' Before 2013 nothing is assigned, so OtherSC, OtherEC and OtherSHEC keep whatever
                ' values they already held.
                Case Is < 2013

                Case Else
                    Select Case formcode
                        Case "27Q", "27EQ"
                            If CurrentFinyear > 2016 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                                ' The deductee combo's selected value is a type code. Select Case
                                ' takes the first matching Case, so 13, listed under both
                                ' individual and firm, goes to the individual branch.
                                Select Case Val(CboDeDeducteeName.SelectedValue)
                                    Case 7, 9, 10, 11, 3, 4 'company,etc
                                        OtherSC = 0.0
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sechec), "0.0000")
                                    Case 0, 5, 8, 12, 13, 14, 15, 16, 17, 18 'individual * NRI
                                        OtherSC = 0.0
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sechec), "0.0000")
                                    ' Only code 6 reaches here, and its surcharge is 12% of the
                                    ' amount whatever the payable-period box holds. For example,
                                    ' in year 2018 with amount 1000, SC is 120 and EC is
                                    ' (1000+120)*0.04 = 44.8, formatted as 44.8000, while SHEC is
                                    ' 0.
                                    Case 6, 13 'firm * proprietorship
                                        OtherSC = 0.0
                                        If CurrentFinyear > 2016 Then
                                            If Val(txtPayablePeriod.Text) > Val(10000000) Then
                                                OtherSC = Val(txt) * 0.12
                                            Else
                                                OtherSC = Val(txt) * 0.12
                                            End If
                                        End If
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sechec), "0.0000")
                                    Case Else
                                        OtherSC = 0.0
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sechec), "0.0000")
                                End Select
                            ElseIf CurrentFinyear >= 2015 And gCurrentFormCode = "27Q" Then
                                Select Case Val(CboDeDeducteeName.SelectedValue)
                                    Case 7, 9, 10, 11, 3, 4 'company,etc
                                        OtherSC = 0.0
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sechec), "0.0000")
                                    Case 0, 6, 8, 12, 13, 14 'individual * NRI
                                        OtherSC = 0.0
                                        ' For example, in year 2016 with amount 1000, SC is 150 at
                                        ' 15%, EC is 1150*0.02 = 23.0000 and SHEC is 1150*0.01 =
                                        ' 11.5000.
                                        If CurrentFinyear >= 2016 Then
                                            OtherSC = Val(txt) * 0.15
                                        ElseIf CurrentFinyear >= 2015 Then
                                            OtherSC = Val(txt) * 0.12
                                        Else
                                            OtherSC = Val(txt) * 0.1
                                        End If
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sechec), "0.0000")
                                    Case Else
                                        OtherSC = 0.0
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sechec), "0.0000")
                                End Select
                            Else
                                ' Reached in every other case, for example 27EQ before 2017 or any
                                ' year before 2015. Every deductee type gets surcharge 0 and cess
                                ' only.
                                Select Case Val(CboDeDeducteeName.SelectedValue)
                                    Case 7, 9, 10, 11 'company
                                        OtherSC = 0.0
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sechec), "0.0000")
                                    Case 0, 8, 12, 13 'individual
                                        OtherSC = 0.0
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sechec), "0.0000")
                                    Case Else
                                        OtherSC = 0.0
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sechec), "0.0000")
                                End Select
                            End If
                        ' 24Q applies cess without Format, so the values keep full Double
                        ' precision instead of four decimals.
                        Case "24Q"
                            OtherSC = 0.0
                            OtherEC = ((Val(txt) + OtherSC) * sec)
                            OtherSHEC = ((Val(txt) + OtherSC) * sechec)
                        ' Any other form code clears all three figures.
                        Case Else
                            OtherSC = 0.0
                            OtherEC = 0.0
                            OtherSHEC = 0.0
                    End Select
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtROIn_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtROIn.KeyPress
        ' Only digits, the decimal point and backspace reach the rate box; other typed characters,
        ' including minus, are swallowed.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = vbBack)
    End Sub

    ''' <summary>
    ''' One handler serves all four boxes, so leaving any of them reformats every box.
    ''' Convert.ToDecimal throws on empty or non-numeric text. When that happens, the rate is reset
    ''' to 0 only if the rate itself is not a number, and the boxes after the failing one stay unformatted.
    ''' </summary>
    Private Sub txtROIn_LostFocus(sender As Object, e As EventArgs) Handles txtFDAmount.LostFocus, txtMaturityAmt.LostFocus, txtInterestPaid.LostFocus, txtROIn.LostFocus
        Try
            ' Rates above 100 are capped before formatting.
            If Val(txtROIn.Text) > 100 Then txtROIn.Text = 100

            ' N2 adds group separators and two decimals, for example 12345.6 becomes 12,345.60
            ' under a culture using comma grouping.
            txtROIn.Text = Convert.ToDecimal(txtROIn.Text).ToString("N2")
            txtMaturityAmt.Text = Convert.ToDecimal(txtMaturityAmt.Text).ToString("N2")
            txtFDAmount.Text = Convert.ToDecimal(txtFDAmount.Text).ToString("N2")
            txtInterestPaid.Text = Convert.ToDecimal(txtInterestPaid.Text).ToString("N2")
            ' Val stops at the first comma, so 1,234.00 reads as 1 and is not below 1. Only
            ' amounts such as 0.50 or 0.00 zero the maturity amount.
            If Val(txtFDAmount.Text) < 1 Then txtMaturityAmt.Text = 0

        Catch ex As Exception
            If Not IsNumeric(txtROIn.Text) Then txtROIn.Text = 0
        End Try
    End Sub

    Public Sub OpenAnnexureEntry(strTransID As String)
        ' Finance years from 2026 use the 2026 annexure form and earlier years the 2013 form; both
        ' branches run the same steps.
        If gCurrentFinyear >= 2026 Then
            ' Disposing the default instance first means the next reference creates a fresh form,
            ' so no state from an earlier opening carries over. An empty or Nothing id still
            ' disposes the form but shows nothing, since Len of Nothing is 0.
            frmOtherSectionCalculation2026.Dispose()
            If Len(Convert.ToString(strTransID)) > 0 Then
                gCurrentTransaction = Convert.ToString(strTransID)
                gCurrentFormCode = cmbFormCode.Text
                ' The transaction, form code and deductee are stored in globals and My.Settings
                ' before the form is shown.
                My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue
                frmOtherSectionCalculation2026.ChallanSerial = Convert.ToString(cmbChlnSerial.Text)
                frmOtherSectionCalculation2026.SectionFromEdit = True
                frmOtherSectionCalculation2026.Newtransation = False
                frmOtherSectionCalculation2026.ShowInTaskbar = False
                frmOtherSectionCalculation2026.FromFDICalculation = True
                frmOtherSectionCalculation2026.Width = Me.Width
                frmOtherSectionCalculation2026.TopMost = False
                frmOtherSectionCalculation2026.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                frmOtherSectionCalculation2026.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                If Len(gCurrentTransaction) < 1 Then Exit Sub
                frmOtherSectionCalculation2026.Show()
                frmOtherSectionCalculation2026.TxtPaymentAmt_TextChanged(frmOtherSectionCalculation2026.TxtPaymentAmt, Nothing)
                'above sub call due to when you reach fdi calcuation in edit mode the other grid section amt
                frmOtherSectionCalculation2026.tlsBtnSaveNext.Enabled = False
                ' Save-next, save-new and ToolStripButton6 are disabled after showing, so from
                ' here the annexure offers only its remaining actions.
                frmOtherSectionCalculation2026.TlsBtnSaveNew.Enabled = False
                frmOtherSectionCalculation2026.ToolStripButton6.Enabled = False
                frmOtherSectionCalculation2026.BringToFront()
            End If
        Else
            ' Same sequence as the 2026 branch, applied to the 2013 form.
            frmOtherSectionCalculation2013.Dispose()
            If Len(Convert.ToString(strTransID)) > 0 Then
                gCurrentTransaction = Convert.ToString(strTransID)
                gCurrentFormCode = cmbFormCode.Text
                My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue
                frmOtherSectionCalculation2013.ChallanSerial = Convert.ToString(cmbChlnSerial.Text)
                frmOtherSectionCalculation2013.SectionFromEdit = True
                frmOtherSectionCalculation2013.Newtransation = False
                frmOtherSectionCalculation2013.ShowInTaskbar = False
                frmOtherSectionCalculation2013.FromFDICalculation = True
                frmOtherSectionCalculation2013.Width = Me.Width
                frmOtherSectionCalculation2013.TopMost = False
                frmOtherSectionCalculation2013.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                frmOtherSectionCalculation2013.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                If Len(gCurrentTransaction) < 1 Then Exit Sub
                frmOtherSectionCalculation2013.Show()
                frmOtherSectionCalculation2013.TxtPaymentAmt_TextChanged(frmOtherSectionCalculation2013.TxtPaymentAmt, Nothing)
                'above sub call due to when you reach fdi calcuation in edit mode the other grid section amt
                frmOtherSectionCalculation2013.tlsBtnSaveNext.Enabled = False
                frmOtherSectionCalculation2013.TlsBtnSaveNew.Enabled = False
                frmOtherSectionCalculation2013.ToolStripButton6.Enabled = False
                frmOtherSectionCalculation2013.BringToFront()
            End If
        End If
    End Sub

    Public Function GetTotalTaxableValueForYear(strDeducteeId) As Double
        'for edit file we are used to this transaction id
        Dim strSavedSections As Double
        ' Single quotes in the org and deductee ids are doubled so they stay inside the SQL string
        ' literals. The sum covers every row for that organisation and deductee, since the query
        ' has no year condition.
        strSavedSections = ClsDLDataManager.GetScalarValue("SELECT Sum(InterestPayablePeriod) FROM FDInterestUserData WHERE OrgId='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID='" & Replace(Convert.ToString(strDeducteeId), "'", "''") & "'")
        Return strSavedSections
    End Function
End Class
