' Fills and tidies the revised transaction-calculation form once a deductee or challan is chosen.
' loadSection reads the latest stored section code and option code for the chosen challan and
' deductee and checks the matching option radio button. When an option was found, it presses OK
' itself. The deductee-name handler sets the recipient type and then runs the form's recalculation
' chain for the current form code. setShecEcessFlag enables or zeroes the cess and surcharge
' fields from the year, the form code, the section and the recipient type. Option Compare Text
' makes every string comparison here ignore case, so "1a" matches "1A".
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.clsCal

Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub loadSection()
        Dim dt As New DataTable
        ' The chosen deductee code is saved to settings first, because the subquery below reads it
        ' back from G_DeducteeID.
        My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue
        My.Settings.Save()
        If Not IsNothing(cmbChlnSerial.SelectedValue) Then
            ' Selects rows for this challan, deductee and form whose dateTaxDeducted equals the
            ' latest date for that deductee and form across all challans. If that latest date
            ' belongs to a different challan, no rows come back. Single quotes are doubled inside
            ' each value.
            Dim strQuery As String = "Select sectionCode,Option1 from DeducteetransactionsRevised where challanid = '" & Replace(Convert.ToString(cmbChlnSerial.SelectedValue), "'", "''") & "' and deducteeid='" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "' and formcode = '" & Replace(formcode, "'", "''") & "' and dateTaxDeducted = (Select distinct top 1 dateTaxDeducted from DeducteetransactionsRevised where deducteeid='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "' and formcode = '" & Replace(formcode, "'", "''") & "' order by dateTaxDeducted desc) order by dateTaxDeducted desc"
            dt = getTable(strQuery, True, False)
        End If
        ' With no challan selected, dt stays an empty new table, so this is skipped and Optioncode
        ' keeps whatever value the field already held.
        If dt.Rows.Count > 0 Then
            ' Only the first row is used: column 0 is the section code and column 1 is the option
            ' code.
            sectioncode = dt.Rows(0)(0)
            Optioncode = IIf(IsDBNull(dt.Rows(0)(1)), "", dt.Rows(0)(1))
            ' A null or empty option becomes "0", and a "0" option stops the automatic OK click at
            ' the end.
            If Len(Optioncode) < 1 Then Optioncode = "0"
            ' When the form was opened from a transaction, that transaction's section code
            ' replaces the stored one.
            If FromTransaction = True Then sectioncode = TrnSectionCode
            cmbOtherSectionCode.SelectedValue = sectioncode
        End If

        ' Each option code, with or without a trailing "A", maps to a radio button. Under "193",
        ' codes 1 and 2 check button 1, and code 3 checks button 2.
        Select Case cmbOtherSectionCode.SelectedValue
            Case "193"
                If Optioncode = "1" Or Optioncode = "1A" Or Optioncode = "2" Or Optioncode = "2A" Then
                    RadioButton1.Checked = True
                ElseIf Optioncode = "3" Or Optioncode = "3A" Then
                    RadioButton2.Checked = True
                End If
            Case "94C"
                ' This mapping only runs for years before 2010. Codes 11 to 20 reuse buttons 1 to
                ' 10, so "12" checks RadioButton2 just as "2" does.
                If gcurrentFinYear < CInt("2010") Then
                    If Optioncode = "1" Or Optioncode = "1A" Then
                        RadioButton1.Checked = True
                    ElseIf Optioncode = "2" Or Optioncode = "2A" Then
                        RadioButton2.Checked = True
                    ElseIf Optioncode = "3" Or Optioncode = "3A" Then
                        RadioButton3.Checked = True
                    ElseIf Optioncode = "4" Or Optioncode = "4A" Then
                        RadioButton4.Checked = True
                    ElseIf Optioncode = "5" Or Optioncode = "5A" Then
                        RadioButton5.Checked = True
                    ElseIf Optioncode = "6" Or Optioncode = "6A" Then
                        RadioButton6.Checked = True
                    ElseIf Optioncode = "7" Or Optioncode = "7A" Then
                        RadioButton7.Checked = True
                    ElseIf Optioncode = "8" Or Optioncode = "8A" Then
                        RadioButton8.Checked = True
                    ElseIf Optioncode = "9" Or Optioncode = "9A" Then
                        RadioButton9.Checked = True
                    ElseIf Optioncode = "10" Or Optioncode = "10A" Then
                        RadioButton10.Checked = True
                    ElseIf Optioncode = "11" Or Optioncode = "11A" Then
                        RadioButton1.Checked = True
                    ElseIf Optioncode = "12" Or Optioncode = "12A" Then
                        RadioButton2.Checked = True
                    ElseIf Optioncode = "13" Or Optioncode = "13A" Then
                        RadioButton3.Checked = True
                    ElseIf Optioncode = "14" Or Optioncode = "14A" Then
                        RadioButton4.Checked = True
                    ElseIf Optioncode = "15" Or Optioncode = "15A" Then
                        RadioButton5.Checked = True
                    ElseIf Optioncode = "16" Or Optioncode = "16A" Then
                        RadioButton6.Checked = True
                    ElseIf Optioncode = "17" Or Optioncode = "17A" Then
                        RadioButton7.Checked = True
                    ElseIf Optioncode = "18" Or Optioncode = "18A" Then
                        RadioButton8.Checked = True
                    ElseIf Optioncode = "19" Or Optioncode = "19A" Then
                        RadioButton9.Checked = True
                    ElseIf Optioncode = "20" Or Optioncode = "20A" Then
                        RadioButton10.Checked = True
                    End If
                End If
            Case "94I"
                ' Under "94I", any option other than 3 or 3A, including "0", checks button 2.
                If Optioncode = "3" Or Optioncode = "3A" Then
                    RadioButton1.Checked = True
                Else
                    RadioButton2.Checked = True
                End If
            Case "195"
                ' Under "195", codes 1 to 10 check buttons 1 to 10 and call Sec195First. Codes 11
                ' to 20 check buttons 21 to 30 and call Sec195Second. For example, "14A" checks
                ' RadioButton24 and then calls Sec195Second.
                If Optioncode = "1" Or Optioncode = "1A" Then
                    RadioButton1.Checked = True
                    Sec195First()
                ElseIf Optioncode = "2" Or Optioncode = "2A" Then
                    RadioButton2.Checked = True
                    Sec195First()
                ElseIf Optioncode = "3" Or Optioncode = "3A" Then
                    RadioButton3.Checked = True
                    Sec195First()
                ElseIf Optioncode = "4" Or Optioncode = "4A" Then
                    RadioButton4.Checked = True
                    Sec195First()
                ElseIf Optioncode = "5" Or Optioncode = "5A" Then
                    RadioButton5.Checked = True
                    Sec195First()
                ElseIf Optioncode = "6" Or Optioncode = "6A" Then
                    RadioButton6.Checked = True
                    Sec195First()
                ElseIf Optioncode = "7" Or Optioncode = "7A" Then
                    RadioButton7.Checked = True
                    Sec195First()
                ElseIf Optioncode = "8" Or Optioncode = "8A" Then
                    RadioButton8.Checked = True
                    Sec195First()
                ElseIf Optioncode = "9" Or Optioncode = "9A" Then
                    RadioButton9.Checked = True
                    Sec195First()
                ElseIf Optioncode = "10" Or Optioncode = "10A" Then
                    RadioButton10.Checked = True
                    Sec195First()
                    ''Second Half
                ElseIf Optioncode = "11" Or Optioncode = "11A" Then
                    RadioButton21.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "12" Or Optioncode = "12A" Then
                    RadioButton22.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "13" Or Optioncode = "13A" Then
                    RadioButton23.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "14" Or Optioncode = "14A" Then
                    RadioButton24.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "15" Or Optioncode = "15A" Then
                    RadioButton25.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "16" Or Optioncode = "16A" Then
                    RadioButton26.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "17" Or Optioncode = "17A" Then
                    RadioButton27.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "18" Or Optioncode = "18A" Then
                    RadioButton28.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "19" Or Optioncode = "19A" Then
                    RadioButton29.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "20" Or Optioncode = "20A" Then
                    RadioButton30.Checked = True
                    Sec195Second()
                End If
        End Select
        ' Runs for every year, so it is the only "94C" mapping from 2010 on. Only the exact codes
        ' "1", "2" and "3" check a button. Any other code, such as "2A" or "12", sets
        ' boolradiocheck instead.
        If cmbOtherSectionCode.SelectedValue = "94C" Then
            If Optioncode = "1" Then
                RadioButton1.Checked = True
            ElseIf Optioncode = "2" Then
                RadioButton2.Checked = True
            ElseIf Optioncode = "3" Then
                RadioButton3.Checked = True
            Else
                boolradiocheck = True
            End If
        End If
        ' Re-applies the exact codes "3" and "4" for "94I" and leaves the earlier choice alone for
        ' any other code.
        If cmbOtherSectionCode.SelectedValue = "94I" Then
            If Optioncode = "3" Then
                RadioButton1.Checked = True
            ElseIf Optioncode = "4" Then
                RadioButton2.Checked = True
            End If
        End If
        ' Clicking OK here saves or applies the loaded option without user input, but only when a
        ' real option code exists.
        If Not Optioncode = "" Then
            If Not Optioncode = "0" Then
                tlsBtnPanelOk.PerformClick()
            End If
        End If

    End Sub
    Private Sub CboDeDeducteeName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.SelectedIndexChanged
        ' SelectedValue turns into the text "System.Data.DataRowView" when it holds a whole bound
        ' row rather than a value. That case is skipped so the row's type name never becomes the
        ' deductee id.
        If Not Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If

        ' For 24Q, the five rate boxes are copied first and written back after fillchallanamount.
        ' The typed rates therefore survive the recalculation calls, while the Enabled changes
        ' made in between remain.
        If gCurrentFormCode = "24Q" Then
            Dim bb As String = txtOtherRateTDSOth.Text


            Dim cc As String = txtOtherRateSurchargeOth.Text
            Dim gg As String = txtOtherRateECOth.Text
            Dim ii As String = txtOtherRateSHECOth.Text
            Dim kk As String = txtOtherRateTotalOth.Text
            If Not IsNothing(CboDeDeducteeName.SelectedValue) AndAlso CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                ' Val turns the selected deductee value into a number for the lookup. Text that is
                ' not a number becomes 0.
                txtRecptType.Text = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString))
            End If
            CheckRecptSur()
            ' RecptType1 must be set before setShecEcessFlag, which reads it to decide the
            ' surcharge fields.
            RecptType1 = txtRecptType.Text
            setShecEcessFlag()
            ' Calls the section combo's handler directly so its logic reruns for the new deductee
            ' without any change to the selection.
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs)
            NewEditCheck = 2
            GetEmployeeData()
            challanValue()
            If gCurrentFormCode = "24Q" Then
                ' These zeros and the disabled state apply during fillchallanamount. The EC and
                ' SHEC text is then put back from gg and ii, but the boxes stay disabled.
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            End If
            fillchallanamount()
            txtOtherRateTDSOth.Text = bb
            txtOtherRateSurchargeOth.Text = cc
            txtOtherRateECOth.Text = gg
            txtOtherRateSHECOth.Text = ii
            txtOtherRateTotalOth.Text = kk
        ElseIf gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then
            If Not IsNothing(CboDeDeducteeName.SelectedValue) AndAlso CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                txtRecptType.Text = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString))
            End If
            CalcCheckbox()
            OtherSectionTaxChange()

        End If
    End Sub
    ''' <summary>
    ''' Before 2009 nothing changes, so the fields keep their current state, flags and values.
    ''' </summary>
    Private Sub setShecEcessFlag()
        If FinY < 2009 Then
            Exit Sub
        End If
        ' Cess fields open for 24Q, 27EQ or section "195". In every other case, the flags are
        ' cleared and the EC and SHEC rates and percentages are forced to 0.
        If formcode = "24Q" Or cmbOtherSectionCode.Text = "195" Or formcode = "27EQ" Then
            SHECFlag = True
            EcessFlag = True
            txtOtherRateECOth.Enabled = True
            txtOtherRateECOth.ReadOnly = False
            TextBox16.ReadOnly = False
            TextBox19.ReadOnly = False
            TextBox23.ReadOnly = False
            TextBox20.ReadOnly = False
            txtOtherRateSHECOth.Enabled = True
            TxtECessPres.Enabled = True
            TxtSHECPres.Enabled = True
            txtOtherRateSurchargeOth.ReadOnly = False
            txtOtherRateSurchargeOth.Enabled = True
            TxtSurPres.ReadOnly = False
            TxtSurPres.Enabled = True
        Else
            SHECFlag = False
            EcessFlag = False
            txtOtherRateECOth.Text = 0
            txtOtherRateSHECOth.Text = 0
            txtOtherRateECOth.Enabled = False
            txtOtherRateECOth.ReadOnly = True
            TextBox16.ReadOnly = True
            TextBox19.ReadOnly = True
            TextBox23.ReadOnly = True
            TextBox20.ReadOnly = True
            txtOtherRateSHECOth.Enabled = False
            txtOtherRateECOth.ReadOnly = True
            TxtECessPres.Text = "0"
            TxtSHECPres.Text = "0"
            TxtECessPres.Enabled = False
            TxtSHECPres.Enabled = False
        End If
        ' The surcharge checkbox is shown only for section "195" outside 24Q with one of these
        ' four recipient types. For 24Q, the surcharge fields opened above end up disabled by the
        ' next branch. Every branch unchecks the box and zeroes the surcharge. For example, with
        ' FinY 2012, form 27Q, section "195" and "Offshore Fund", cess stays open and the
        ' surcharge is enabled at 0. With any other recipient type, the surcharge is disabled at
        ' 0.
        If formcode <> "24Q" And ((RecptType1 = "Non-Domestic Company") Or (RecptType1 = "Foreign Institution") Or (RecptType1 = "Offshore Fund") Or (RecptType1 = "Banking/Financial Institution")) And cmbOtherSectionCode.Text = "195" Then
            chkSurchargeCheck.Checked = False
            chkSurchargeCheck.Visible = True
            txtOtherRateSurchargeOth.Enabled = True
            TxtSurPres.Enabled = True
            TextBox22.Enabled = True
            TextBox18.Enabled = True
            txtOtherRateSurchargeOth.Text = 0
            TxtSurPres.Text = "0"
        ElseIf formcode = "24Q" Then
            chkSurchargeCheck.Checked = False
            chkSurchargeCheck.Visible = False
            txtOtherRateSurchargeOth.Enabled = False
            TxtSurPres.Enabled = False
            TextBox22.Enabled = False
            TextBox18.Enabled = False
            txtOtherRateSurchargeOth.Text = 0
            TxtSurPres.Text = "0"
        Else
            chkSurchargeCheck.Checked = False
            chkSurchargeCheck.Visible = False
            txtOtherRateSurchargeOth.Text = 0
            TxtSurPres.Text = "0"

            txtOtherRateSurchargeOth.Enabled = False
            TxtSurPres.Enabled = False
            TextBox22.Enabled = False
            TextBox18.Enabled = False
        End If

    End Sub

End Class
