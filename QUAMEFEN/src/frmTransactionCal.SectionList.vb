' Restores and applies the section and option choices on the transaction form, and resets rate
' fields when the payee changes. loadSection reads the latest stored section and option for the
' chosen challan, payee and form. It selects that section, checks the radio button that matches
' the option, and presses OK when a real option was found. The payee-name handler refreshes the
' recipient type; for 24Q it rebuilds employee and challan data while keeping the five typed
' rates, and for 26Q, 27Q and 27EQ it reruns the checkbox and tax calculations. setShecEcessFlag
' reads RecptType1 to decide which cess and surcharge inputs are editable, and Option Compare Text
' makes the string comparisons here case-insensitive, so "1a" matches "1A".
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sets the section combo and the option radio buttons from stored transactions, then submits
    ''' the panel when a usable option was recalled.
    ''' </summary>
    Private Sub loadSection()
        Dim dtSec As New DataTable()
        ' The payee code is written to settings first because the subquery below reads the payee
        ' from My.Settings.G_DeducteeID rather than from the combo; the two values match only
        ' after this assignment.
        My.Settings.G_DeducteeID = CStr(CboDeducteeCode.SelectedValue)
        My.Settings.Save()
        ' With no challan selected no query runs and dtSec stays empty, so the buttons are driven
        ' only by the current combo value and the previous Optioncode.
        If Not IsNothing(cmbChlnSerial.SelectedValue) Then
            ' The subquery picks the latest deduction date for this payee and form under the
            ' selected challan; when the payee has no deduction there, the previous section and
            ' option are kept.
            Dim str = "Select sectionCode,Option1 from Deducteetransactions where challanid = '" & Replace(CStr(cmbChlnSerial.SelectedValue), "'", "''") & "' and deducteeid='" & Replace(CStr(CboDeducteeCode.SelectedValue), "'", "''") & "' and formcode = '" & Replace(formcode, "'", "''") & "' and dateTaxDeducted = (Select distinct top 1 dateTaxDeducted from Deducteetransactions where challanid = '" & Replace(CStr(cmbChlnSerial.SelectedValue), "'", "''") & "' and deducteeid='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "' and formcode = '" & Replace(formcode, "'", "''") & "' order by dateTaxDeducted desc) order by dateTaxDeducted desc"
            dtSec = getTable(str, True, False)
        End If
        If dtSec.Rows.Count > 0 Then
            sectioncode = dtSec.Rows(0)(0)
            ' A NULL option becomes "", and the next check turns both NULL and an empty string
            ' into "0", which the end of the method treats as no choice.
            Optioncode = IIf(IsDBNull(dtSec.Rows(0)(1)), "", dtSec.Rows(0)(1))
            If Len(Optioncode) < 1 Then
                Optioncode = "0"
            End If
            ' Only the section is overridden. When it differs from the recalled row's section,
            ' the recalled option is dropped.
            If FromTransaction Then
                ' Example: the stored row has section "193" with option "2" and TrnSectionCode is
                ' "195"; the option becomes "0" and the section "195", so no 195 button is checked
                ' and OK is not pressed.
                If Convert.ToString(sectioncode) <> Convert.ToString(TrnSectionCode) Then
                    Optioncode = "0"
                End If
                sectioncode = TrnSectionCode
            End If
            cmbOtherSectionCode.SelectedValue = sectioncode
        End If
        ' Each section has its own button layout, and an option with an "A" suffix picks the same
        ' button as the plain number.
        Select Case cmbOtherSectionCode.SelectedValue
            Case "193"
                ' For 193, options 1 and 2 share RadioButton1 and option 3 uses RadioButton2; any
                ' other option leaves the buttons as they were.
                If (Optioncode = "1") Or (Optioncode = "1A") Or (Optioncode = "2") Or (Optioncode = "2A") Then
                    RadioButton1.Checked = True
                ElseIf (Optioncode = "3") Or ((Optioncode = "3A")) Then
                    RadioButton2.Checked = True
                End If
            Case "94C"
                ' This ten-button mapping for 94C applies only when gCurrentFinyear is before
                ' 2010; options 11 to 20 fold onto the same ten buttons, so "13A" checks
                ' RadioButton3 just as "3" does.
                If gCurrentFinyear < CInt("2010") Then
                    If (Optioncode = "1") Or (Optioncode = "1A") Then
                        RadioButton1.Checked = True
                    ElseIf (Optioncode = "2") Or (Optioncode = "2A") Then
                        RadioButton2.Checked = True
                    ElseIf (Optioncode = "3") Or (Optioncode = "3A") Then
                        RadioButton3.Checked = True
                    ElseIf (Optioncode = "4") Or (Optioncode = "4A") Then
                        RadioButton4.Checked = True
                    ElseIf (Optioncode = "5") Or (Optioncode = "5A") Then
                        RadioButton5.Checked = True
                    ElseIf (Optioncode = "6") Or (Optioncode = "6A") Then
                        RadioButton6.Checked = True
                    ElseIf (Optioncode = "7") Or (Optioncode = "7A") Then
                        RadioButton7.Checked = True
                    ElseIf (Optioncode = "8") Or (Optioncode = "8A") Then
                        RadioButton8.Checked = True
                    ElseIf (Optioncode = "9") Or (Optioncode = "9A") Then
                        RadioButton9.Checked = True
                    ElseIf (Optioncode = "10") Or (Optioncode = "10A") Then
                        RadioButton10.Checked = True
                    ElseIf (Optioncode = "11") Or (Optioncode = "11A") Then
                        RadioButton1.Checked = True
                    ElseIf (Optioncode = "12") Or (Optioncode = "12A") Then
                        RadioButton2.Checked = True
                    ElseIf (Optioncode = "13") Or (Optioncode = "13A") Then
                        RadioButton3.Checked = True
                    ElseIf (Optioncode = "14") Or (Optioncode = "14A") Then
                        RadioButton4.Checked = True
                    ElseIf (Optioncode = "15") Or (Optioncode = "15A") Then
                        RadioButton5.Checked = True
                    ElseIf (Optioncode = "16") Or (Optioncode = "16A") Then
                        RadioButton6.Checked = True
                    ElseIf (Optioncode = "17") Or (Optioncode = "17A") Then
                        RadioButton7.Checked = True
                    ElseIf (Optioncode = "18") Or (Optioncode = "18A") Then
                        RadioButton8.Checked = True
                    ElseIf (Optioncode = "19") Or (Optioncode = "19A") Then
                        RadioButton9.Checked = True
                    ElseIf (Optioncode = "20") Or (Optioncode = "20A") Then
                        RadioButton10.Checked = True
                    End If
                End If
            Case "94I"
                ' For 94I every option other than 3 or 3A, including "0", checks RadioButton2.
                If (Optioncode = "3") Or (Optioncode = "3A") Then
                    RadioButton1.Checked = True
                Else
                    RadioButton2.Checked = True
                End If
            Case "195"
                ' Options 1 to 10 check RadioButton1 to RadioButton10 and then call Sec195First;
                ' options 11 to 20 check RadioButton21 to RadioButton30 and then call
                ' Sec195Second, so "14A" checks RadioButton24.
                If (Optioncode = "1") Or (Optioncode = "1A") Then
                    RadioButton1.Checked = True
                    Sec195First()
                ElseIf (Optioncode = "2") Or (Optioncode = "2A") Then
                    RadioButton2.Checked = True
                    Sec195First()
                ElseIf (Optioncode = "3") Or (Optioncode = "3A") Then
                    RadioButton3.Checked = True
                    Sec195First()
                ElseIf (Optioncode = "4") Or (Optioncode = "4A") Then
                    RadioButton4.Checked = True
                    Sec195First()
                ElseIf (Optioncode = "5") Or (Optioncode = "5A") Then
                    RadioButton5.Checked = True
                    Sec195First()
                ElseIf (Optioncode = "6") Or (Optioncode = "6A") Then
                    RadioButton6.Checked = True
                    Sec195First()
                ElseIf (Optioncode = "7") Or (Optioncode = "7A") Then
                    RadioButton7.Checked = True
                    Sec195First()
                ElseIf (Optioncode = "8") Or (Optioncode = "8A") Then
                    RadioButton8.Checked = True
                    Sec195First()
                ElseIf (Optioncode = "9") Or (Optioncode = "9A") Then
                    RadioButton9.Checked = True
                    Sec195First()
                ElseIf (Optioncode = "10") Or (Optioncode = "10A") Then
                    RadioButton10.Checked = True
                    Sec195First()

                ElseIf (Optioncode = "11") Or (Optioncode = "11A") Then
                    RadioButton21.Checked = True
                    Sec195Second()
                ElseIf (Optioncode = "12") Or (Optioncode = "12A") Then
                    RadioButton22.Checked = True
                    Sec195Second()
                ElseIf (Optioncode = "13") Or (Optioncode = "13A") Then
                    RadioButton23.Checked = True
                    Sec195Second()
                ElseIf (Optioncode = "14") Or (Optioncode = "14A") Then
                    RadioButton24.Checked = True
                    Sec195Second()
                ElseIf (Optioncode = "15") Or (Optioncode = "15A") Then
                    RadioButton25.Checked = True
                    Sec195Second()
                ElseIf (Optioncode = "16") Or (Optioncode = "16A") Then
                    RadioButton26.Checked = True
                    Sec195Second()
                ElseIf (Optioncode = "17") Or (Optioncode = "17A") Then
                    RadioButton27.Checked = True
                    Sec195Second()
                ElseIf (Optioncode = "18") Or (Optioncode = "18A") Then
                    RadioButton28.Checked = True
                    Sec195Second()
                ElseIf (Optioncode = "19") Or (Optioncode = "19A") Then
                    RadioButton29.Checked = True
                    Sec195Second()
                ElseIf (Optioncode = "20") Or (Optioncode = "20A") Then
                    RadioButton30.Checked = True
                    Sec195Second()
                End If
        End Select
        ' This runs after the Select Case in every year: plain "1", "2" or "3" check the first
        ' three buttons, and any other option sets boolradiocheck, including suffixed ones such as
        ' "1A" that the block above already mapped.
        If cmbOtherSectionCode.SelectedValue = "94C" Then
            If (Optioncode = "1") Then
                RadioButton1.Checked = True
            ElseIf (Optioncode = "2") Then
                RadioButton2.Checked = True
            ElseIf (Optioncode = "3") Then
                RadioButton3.Checked = True
            Else
                boolradiocheck = True
            End If
        End If
        ' Repeats the 94I mapping for plain "3" and "4"; "4" lands on RadioButton2, which the
        ' earlier Else had already checked.
        If cmbOtherSectionCode.SelectedValue = "94I" Then
            If (Optioncode = "3") Then
                RadioButton1.Checked = True
            ElseIf (Optioncode = "4") Then
                RadioButton2.Checked = True
            End If
        End If
        ' PerformClick raises the OK button's Click handler as if the user pressed it, so a
        ' recalled option is applied at once; "" and "0" mean nothing was recalled and the user
        ' must choose.
        If Optioncode = "" Then
            Exit Sub
        ElseIf Optioncode = "0" Then
            Exit Sub
        Else
            tlsBtnPanelOk.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the recipient type and the form-specific rate state for the newly chosen payee;
    ''' form codes other than 24Q, 26Q, 27Q and 27EQ only update transactionObject.Deducteeid.
    ''' </summary>
    Private Sub CboDeDeducteeName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.SelectedIndexChanged
        ' While a bound combo is still loading, SelectedValue can be the DataRowView row itself,
        ' whose string is its type name, so that case is skipped.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If
        If gCurrentFormCode = "24Q" Then

            Dim oldTDSRateVal As String = ""
            Dim OldSurcharge As String = ""
            Dim OldEcess As String = ""
            Dim OldShec As String = ""
            Dim oldTotalRate As String = ""

            ' The five rate texts are captured before the refresh calls below, which may overwrite
            ' them, and are written back at the end so that a payee change keeps the rates the
            ' user had.
            oldTDSRateVal = txtOtherRateTDSOth.Text
            OldSurcharge = txtOtherRateSurchargeOth.Text
            OldEcess = txtOtherRateECOth.Text
            OldShec = txtOtherRateSHECOth.Text
            oldTotalRate = txtOtherRateTotalOth.Text

            If CboDeDeducteeName.SelectedValue IsNot Nothing AndAlso CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                ' Val reads the leading number of the selected value, so a value with trailing
                ' text still yields an id, and a non-numeric value yields 0.
                txtRecptType.Text = RepientType.GetRecptType(CInt(Val(CboDeDeducteeName.SelectedValue.ToString)))
            End If
            CheckRecptSur()
            ' RecptType1 must be set before setShecEcessFlag, which reads it for the surcharge
            ' decision.
            RecptType1 = txtRecptType.Text
            setShecEcessFlag()

            ' The section handler is called directly with a new EventArgs to rerun its logic for
            ' the new payee even though the section itself did not change.
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs())

            NewEditCheck = 2
            GetEmployeeData()
            challanValue()
            If gCurrentFormCode = "24Q" Then
                ' The EC and SHEC rate boxes are zeroed and disabled before fillchallanamount
                ' runs; the restore below brings back their old texts but leaves the boxes
                ' disabled.
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            End If

            fillchallanamount()

            ' Because the restore comes after fillchallanamount, the saved rates override anything
            ' the refresh calls wrote, and the total box gets its old text rather than "0.00".
            txtOtherRateTDSOth.Text = oldTDSRateVal
            txtOtherRateSurchargeOth.Text = OldSurcharge
            txtOtherRateECOth.Text = OldEcess
            txtOtherRateSHECOth.Text = OldShec
            txtOtherRateTotalOth.Text = oldTotalRate
        ElseIf gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then
            If CboDeDeducteeName.SelectedValue IsNot Nothing AndAlso CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                txtRecptType.Text = RepientType.GetRecptType(CInt(Val(CboDeDeducteeName.SelectedValue.ToString)))
            End If
            ' For these forms the rate boxes are not saved and restored, so whatever CalcCheckbox
            ' and OtherSectionTaxChange write stays.
            CalcCheckbox()
            OtherSectionTaxChange()
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the cess and surcharge inputs and sets SHECFlag and EcessFlag; when FinY
    ''' is 2008 or earlier nothing changes.
    ''' </summary>
    Private Sub setShecEcessFlag()
        If FinY > 2008 Then
            ' Cess inputs open for 24Q, for 27EQ, or for section 195 under any form, and every
            ' other case zeroes and locks them. This branch also enables the surcharge boxes, but
            ' the block below decides their final state.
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
                TxtECessPres.Text = 0
                TxtSHECPres.Text = 0
                TxtECessPres.Enabled = False
                TxtSHECPres.Enabled = False
            End If
            ' Only a form other than 24Q, under section 195 and with one of the four listed
            ' recipient types, keeps the surcharge boxes enabled, with chkSurchargeCheck shown.
            ' Example: 27EQ with section "193" gets surcharge enabled in the branch above, and
            ' then the Else below disables and zeroes it.
            If formcode <> "24Q" And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") And cmbOtherSectionCode.Text = "195" Then
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = True
                txtOtherRateSurchargeOth.Enabled = True
                TxtSurPres.Enabled = True
                TextBox22.Enabled = True
                TextBox18.Enabled = True
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
            ElseIf formcode = "24Q" Then
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Enabled = False
                TxtSurPres.Enabled = False
                TextBox22.Enabled = False
                TextBox18.Enabled = False
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
            Else
                ' Every remaining case reaches the same hidden, zeroed and disabled state as 24Q;
                ' the two branches differ only in the order of their assignments.
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
                txtOtherRateSurchargeOth.Enabled = False
                TxtSurPres.Enabled = False
                TextBox22.Enabled = False
                TextBox18.Enabled = False
            End If
        End If
    End Sub
End Class
