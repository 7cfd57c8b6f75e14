' Computes and saves an accommodation perquisite entered month by month. Each month's TextChanged
' handler cleans the edited box, copies that month's inputs into the shared
' AccomoOtherThanHotelPerquisiteDetails arrays, gets the month's perquisite from the
' salary-calculation helpers and refreshes the column totals. SaveData writes the detail table and
' the summary row, then replaces AccomoOtherThanHotelPerquisiteDetails with a fresh instance
' loaded with a period filter. The buttons either call SaveData or run a reset that deletes rows
' and zeroes the summary. Option Compare Text makes string comparisons such as the EmployerType
' checks case-insensitive.
Option Compare Text

Partial Public Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Acts only for employer types other than Govt; for Govt the salary boxes keep whatever state
    ''' they already had. When automatic RFA is checked, all twelve salary boxes are locked,
    ''' otherwise all twelve are unlocked.
    ''' </summary>
    Public Sub EnableDisableIsAutoRFA()
        If EmployerType <> "Govt" Then
            If chkIsRFAAuto.Checked = True Then
                EnableDisableControl(txtSalary1, "Disabled")
                EnableDisableControl(txtSalary2, "Disabled")
                EnableDisableControl(txtSalary3, "Disabled")
                EnableDisableControl(txtSalary4, "Disabled")
                EnableDisableControl(txtSalary5, "Disabled")
                EnableDisableControl(txtSalary6, "Disabled")
                EnableDisableControl(txtSalary7, "Disabled")
                EnableDisableControl(txtSalary8, "Disabled")
                EnableDisableControl(txtSalary9, "Disabled")
                EnableDisableControl(txtSalary10, "Disabled")
                EnableDisableControl(txtSalary11, "Disabled")
                EnableDisableControl(txtSalary12, "Disabled")
            Else
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtSalary12, "Enabled")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the six column totals from the twelve monthly boxes of each column, reading every
    ''' box through CheckNumericValue. Every monthly handler calls this as its last step, so the
    ''' totals follow each edit.
    ''' </summary>
    Public Sub AccomoOtherThanHotelSum()
        txtTotalSalary.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text)
        txtTotalRent.Text = CheckNumericValue(txtRent1.Text) + CheckNumericValue(txtRent2.Text) + CheckNumericValue(txtRent3.Text) + CheckNumericValue(txtRent4.Text) + CheckNumericValue(txtRent5.Text) + CheckNumericValue(txtRent6.Text) + CheckNumericValue(txtRent7.Text) + CheckNumericValue(txtRent8.Text) + CheckNumericValue(txtRent9.Text) + CheckNumericValue(txtRent10.Text) + CheckNumericValue(txtRent11.Text) + CheckNumericValue(txtRent12.Text)
        txtTotalCost.Text = CheckNumericValue(txtFurniture1.Text) + CheckNumericValue(txtFurniture2.Text) + CheckNumericValue(txtFurniture3.Text) + CheckNumericValue(txtFurniture4.Text) + CheckNumericValue(txtFurniture5.Text) + CheckNumericValue(txtFurniture6.Text) + CheckNumericValue(txtFurniture7.Text) + CheckNumericValue(txtFurniture8.Text) + CheckNumericValue(txtFurniture9.Text) + CheckNumericValue(txtFurniture10.Text) + CheckNumericValue(txtFurniture11.Text) + CheckNumericValue(txtFurniture12.Text)
        txtTotalHireCharges.Text = CheckNumericValue(txtHireCharge1.Text) + CheckNumericValue(txtHireCharge2.Text) + CheckNumericValue(txtHireCharge3.Text) + CheckNumericValue(txtHireCharge4.Text) + CheckNumericValue(txtHireCharge5.Text) + CheckNumericValue(txtHireCharge6.Text) + CheckNumericValue(txtHireCharge7.Text) + CheckNumericValue(txtHireCharge8.Text) + CheckNumericValue(txtHireCharge9.Text) + CheckNumericValue(txtHireCharge10.Text) + CheckNumericValue(txtHireCharge11.Text) + CheckNumericValue(txtHireCharge12.Text)
        txtTotalAmountRecovered.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text)
        txtTotalPerquisiteValue.Text = CheckNumericValue(txtPerquisiteValue1.Text) + CheckNumericValue(txtPerquisiteValue2.Text) + CheckNumericValue(txtPerquisiteValue3.Text) + CheckNumericValue(txtPerquisiteValue4.Text) + CheckNumericValue(txtPerquisiteValue5.Text) + CheckNumericValue(txtPerquisiteValue6.Text) + CheckNumericValue(txtPerquisiteValue7.Text) + CheckNumericValue(txtPerquisiteValue8.Text) + CheckNumericValue(txtPerquisiteValue9.Text) + CheckNumericValue(txtPerquisiteValue10.Text) + CheckNumericValue(txtPerquisiteValue11.Text) + CheckNumericValue(txtPerquisiteValue12.Text)
    End Sub

    ''' <summary>
    ''' Returns True only if every step, including the reload, finishes without an exception. On an
    ''' exception the message is shown and the result stays False, which save_grid_changes_and_exit
    ''' relies on to keep the form open. MonthID changes the reload filter only in financial year
    ''' 2023.
    ''' </summary>
    Public Function SaveData(Optional IsShowMessage As Boolean = True, Optional MonthID As Integer = 0) As Boolean
        SaveData = False
        Try
            If IsFormLoaded = True Then
                ' The WHERE 1=2 query returns no rows and only supplies the table shape used to
                ' write back the in-memory detail table. The detail table and summary are written
                ' only once the form is loaded.
                Call DataAccessLayer.ClsDLDataManager.SaveDT(AccomoOtherThanHotelPerquisiteDetails.DSPerquisiteAccomoOtherThanHotel.Tables("PerquisiteAccomodationOtherThanHotel"), "SELECT * FROM PerquisiteAccomodationOtherThanHotel WHERE 1=2", "")
                ' Both branches write the same columns and differ only in TaxablePerquisites.
                ' Before 2024, or when RdYes is unchecked, it is the monthly total; otherwise it
                ' is txtValOfPerquiste. Example: year 2024, RdYes checked, total 50000,
                ' txtValOfPerquiste 42000 gives TaxablePerquisites=42000.
                If gCurrentFinyear < 2024 Or RdYes.Checked = False Then
                    ' Convert.ToInt16 writes the radio state as 1 or 0. Val yields 0 for year text
                    ' with no leading number. Single quotes in the salary id are doubled so the
                    ' SQL literal stays closed.
                    DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteAccomodationOtherThanHotelSummary SET TaxablePerquisites=" & CheckNumericValue(txtTotalPerquisiteValue.Text) & ", IsPerquisiteComputed=1, IsYearly=0, InnerWhetherAccomPY=" & System.Convert.ToInt16(RdYes.Checked) & ", InnerFinYear=" & Val(ddlFirstFinYear.Text) & ", InnerValFirstFY=" & CheckNumericValue(txtValOfPerFirstFY.Text) & ", InnerIndxedValPerqFY=" & CheckNumericValue(txtIndValOfPerFirstFY.Text) & ", InnerValOfPerqsite=" & CheckNumericValue(txtValOfPerquiste.Text) & ", CostOfInflation=" & CheckNumericValue(txtCostOfInflation.Text) & " WHERE ParentRefId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'", True)
                Else
                    DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteAccomodationOtherThanHotelSummary SET TaxablePerquisites=" & CheckNumericValue(txtValOfPerquiste.Text) & ", IsPerquisiteComputed=1, IsYearly=0, InnerWhetherAccomPY=" & System.Convert.ToInt16(RdYes.Checked) & ", InnerFinYear=" & Val(ddlFirstFinYear.Text) & ", InnerValFirstFY=" & CheckNumericValue(txtValOfPerFirstFY.Text) & ", InnerIndxedValPerqFY=" & CheckNumericValue(txtIndValOfPerFirstFY.Text) & ", InnerValOfPerqsite=" & CheckNumericValue(txtValOfPerquiste.Text) & ", CostOfInflation=" & CheckNumericValue(txtCostOfInflation.Text) & " WHERE ParentRefId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'", True)
                End If
            End If
            Dim sFilterQuery As String
            sFilterQuery = ""
            ' The filter selects which ID rows are reloaded. Example: 2022 gives 0,1,2,3; 2023
            ' with MonthID 6 gives 0,4,5,6; 2023 with the default MonthID 0 gives 0,1,2,3; 2024
            ' with any MonthID gives 0,4,5,6.
            If gCurrentFinyear >= 2023 Then
                sFilterQuery = "ID IN(0,4,5,6)"
                If gCurrentFinyear = 2023 And MonthID >= 6 Then
                    sFilterQuery = "ID IN(0,4,5,6)"
                ElseIf gCurrentFinyear = 2023 And MonthID < 6 Then
                    sFilterQuery = "ID IN(0,1,2,3)"
                End If
            Else
                sFilterQuery = "ID IN(0,1,2,3)"
            End If
            ' Replaces the shared details object that the monthly handlers write into. This runs
            ' even when the form is not loaded, so the object is reloaded from the database on
            ' every call that reaches this line.
            AccomoOtherThanHotelPerquisiteDetails = New DataAccessLayer.ClsClientAccomoOtherThanHotelDetails2021(ParentRefID, IsYearly, My.Settings.gCurrentUserID, True, sFilterQuery)
            SaveData = True
            If IsShowMessage Then
                ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The result is ignored, and the form stays open whether or not the save worked.
        Call SaveData(True)
    End Sub

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' Closes only after a successful save. On failure the error has already been shown and the
        ' user's edits remain on screen.
        If SaveData(True) Then
            Me.Close()
        End If
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If (ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes) Then
            ' Deletes detail rows keyed by ParentRefID, keeping those whose PeriodTypeID is 0 or
            ' less. The summary update below locates its row by SalaryObject.Salaryid instead. The
            ' form then closes without calling SaveData, so in-memory details are not written
            ' back. Answering No changes nothing.
            Call DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteAccomodationOtherThanHotel WHERE PerquisiteAccomodationOtherThanHotelSummaryId='" & Replace(CStr(ParentRefID), "'", "''") & "' AND PeriodTypeID > 0", True)
            Call DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteAccomodationOtherThanHotelSummary SET ExpenseByEmployer=0,  AmountReceivedFromEmployee=0, TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0, InnerWhetherAccomPY=0, InnerFinYear='', InnerValFirstFY=0, InnerIndxedValPerqFY=0, InnerValOfPerqsite=0 WHERE ParentRefId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        ' Cancel still saves, without a success message. The form closes whether or not the save
        ' worked, though SaveData still shows any error first.
        Call SaveData(False)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each month has one handler covering its six boxes. Month 1 maps to array index 0. The
    ''' IsFormLoaded guard stops recomputation while the form is still filling the boxes.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, txtHireCharge1.TextChanged, txtRent1.TextChanged, txtFurniture1.TextChanged, txtPerquisiteValue1.TextChanged, txtAmoRec1.TextChanged
        If IsFormLoaded Then
            ' The name test keeps checkbox and city dropdown senders out of the text cleaning,
            ' since only text boxes carry numeric input.
            If sender.name.ToString.Contains("chkIsEmployer") = False And sender.name.ToString.Contains("chkIfFunished") = False And sender.name.ToString.Contains("ddCityPopulation") = False Then
                ' Lowercase letters and every non-word character but the decimal point are stripped before the value is
                ' normalised, so "1,200" becomes "1200".
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' CInt of a checked Boolean is -1 in Visual Basic, so these flags hold -1 or 0.
            ' SaveData, by contrast, writes 1 or 0 through Convert.ToInt16.
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(0) = CInt(chkIsEmployer1.Checked)
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(0) = CInt(chkIfFunished1.Checked)
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(0) = ddCityPopulation1.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(0) = CheckNumericValue(txtSalary1.Text) 'Monthly
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(0) = CheckNumericValue(txtRent1.Text) 'Monthly
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(0) = CheckNumericValue(txtFurniture1.Text) 'Monthly
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(0) = CheckNumericValue(txtHireCharge1.Text) 'Monthly
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(0) = CheckNumericValue(txtAmoRec1.Text) 'Monthly
            Dim ObjClsSalaryCalculation As New DataAccessLayer.ClsSalaryCalculation.Perquisites
            Dim objAccomodationOtherThanHotel As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel
            ' The Govt path ignores rent and city population. The NonGovt path also passes the
            ' current perquisite text, the employer-owned flag, the financial year and the 1-based
            ' month number. Any other EmployerType leaves the perquisite box as typed.
            If EmployerType = "Govt" Then
                objAccomodationOtherThanHotel = ObjClsSalaryCalculation.GovEmpCalculationY(CheckNumericValue(txtSalary1.Text), CheckNumericValue(txtFurniture1.Text), CheckNumericValue(txtHireCharge1.Text), CheckNumericValue(txtAmoRec1.Text), IsYearly)
                ' txtPerquisiteValue1 is one of the boxes this handler listens to, so this
                ' assignment can start the handler again, which recomputes from the same inputs.
                txtPerquisiteValue1.Text = objAccomodationOtherThanHotel.Perquisite
            ElseIf EmployerType = "NonGovt" Then
                objAccomodationOtherThanHotel = ObjClsSalaryCalculation.NonGovEmpCalculationY(CheckNumericValue(txtSalary1.Text), CheckNumericValue(txtRent1.Text), CheckNumericValue(ddCityPopulation1.SelectedIndex), CheckNumericValue(txtFurniture1.Text), CheckNumericValue(txtHireCharge1.Text), CheckNumericValue(txtAmoRec1.Text), CheckNumericValue(txtPerquisiteValue1.Text), IsYearly, CBool(chkIsEmployer1.Checked), gCurrentFinyear, 1)
                txtPerquisiteValue1.Text = objAccomodationOtherThanHotel.Perquisite
            End If
            ' The perquisite is stored after the calculation, so the array holds the computed
            ' value. When neither employer-type branch ran, it holds the typed value instead.
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(0) = CheckNumericValue(txtPerquisiteValue1.Text)
            Call AccomoOtherThanHotelSum()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the month-1 handler with array index 1 and month number 2. Any change to one monthly
    ''' handler has to be repeated in the others to keep the months consistent.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, txtHireCharge2.TextChanged, txtRent2.TextChanged, txtFurniture2.TextChanged, txtPerquisiteValue2.TextChanged, txtAmoRec2.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("chkIsEmployer") = False And sender.name.ToString.Contains("chkIfFunished") = False And sender.name.ToString.Contains("ddCityPopulation") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' As for month 1, CInt turns a checked box into -1 and an unchecked one into 0.
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(1) = CInt(chkIsEmployer2.Checked)
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(1) = CInt(chkIfFunished2.Checked)
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(1) = ddCityPopulation2.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(1) = CheckNumericValue(txtSalary2.Text) 'Monthly
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(1) = CheckNumericValue(txtRent2.Text) 'Monthly
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(1) = CheckNumericValue(txtFurniture2.Text) 'Monthly
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(1) = CheckNumericValue(txtHireCharge2.Text) 'Monthly
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(1) = CheckNumericValue(txtAmoRec2.Text) 'Monthly
            Dim ObjClsSalaryCalculation As New DataAccessLayer.ClsSalaryCalculation.Perquisites
            Dim objAccomodationOtherThanHotel As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel
            If EmployerType = "Govt" Then
                objAccomodationOtherThanHotel = ObjClsSalaryCalculation.GovEmpCalculationY(CheckNumericValue(txtSalary2.Text), CheckNumericValue(txtFurniture2.Text), CheckNumericValue(txtHireCharge2.Text), CheckNumericValue(txtAmoRec2.Text), IsYearly)
                txtPerquisiteValue2.Text = objAccomodationOtherThanHotel.Perquisite
            ElseIf EmployerType = "NonGovt" Then
                ' The month argument is 2 while the array slot is 1; the calculation uses 1-based
                ' months and the detail arrays use 0-based slots.
                objAccomodationOtherThanHotel = ObjClsSalaryCalculation.NonGovEmpCalculationY(CheckNumericValue(txtSalary2.Text), CheckNumericValue(txtRent2.Text), CheckNumericValue(ddCityPopulation2.SelectedIndex), CheckNumericValue(txtFurniture2.Text), CheckNumericValue(txtHireCharge2.Text), CheckNumericValue(txtAmoRec2.Text), CheckNumericValue(txtPerquisiteValue2.Text), IsYearly, CBool(chkIsEmployer2.Checked), gCurrentFinyear, 2)
                txtPerquisiteValue2.Text = objAccomodationOtherThanHotel.Perquisite
            End If
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(1) = CheckNumericValue(txtPerquisiteValue2.Text)
            ' Recomputing all totals here keeps them in step with month 2's new perquisite value
            ' as well as the edited box.
            Call AccomoOtherThanHotelSum()
        End If
    End Sub
End Class
