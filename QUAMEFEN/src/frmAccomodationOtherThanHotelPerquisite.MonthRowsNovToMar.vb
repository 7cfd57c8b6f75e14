' Recalculates and stores the accommodation perquisite for rows 8 to 12 of the form's monthly
' grid, and handles the owned-by-employer checkbox for rows 1 to 3. Each row handler cleans the
' edited box, copies the row's inputs into the shared AccomoOtherThanHotelPerquisiteDetails arrays
' at slot row minus one, runs the Govt or NonGovt calculation, writes the result into the row's
' perquisite box and then calls AccomoOtherThanHotelSum. The checkbox handlers switch the rent and
' city controls, rerun the matching row handler, and then save the month through UpdateSalaryData.
' The row handlers and UpdateSalaryData do nothing until IsFormLoaded is True. Option Compare Text
' makes the EmployerType string tests case-insensitive.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports System.Math
Imports System.Text.RegularExpressions

Partial Public Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shared TextChanged handler for all six text boxes of row 8. It is also the single
    ''' recalculation path for the row, so every input edit and every write of a computed perquisite
    ''' value comes through here. Row 8 maps to array slot 7 and is passed to the NonGovt
    ''' calculation as 8.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtSalary8.TextChanged, txtHireCharge8.TextChanged, txtFurniture8.TextChanged, txtRent8.TextChanged, txtAmoRec8.TextChanged, txtPerquisiteValue8.TextChanged
        If IsFormLoaded = True Then
            ' The sender may be a checkbox or the city dropdown when another handler calls this
            ' method directly. The name test skips text cleaning in that case, because those
            ' controls have no numeric text to clean.
            If sender.name.ToString.Contains("chkIsEmployer") = False And sender.name.ToString.Contains("chkIfFunished") = False And sender.name.ToString.Contains("ddCityPopulation") = False Then
                ' Removes lowercase letters and any run of characters that are neither word
                ' characters nor a dot, then normalises the result through CheckNumericValue. For
                ' example, "1,200" matches because of the comma and becomes "1200". Uppercase
                ' letters are not removed by this pattern, because Option Compare Text does not
                ' affect Regex.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Every input of the row, including the checkbox and dropdown state, is copied into
            ' the shared arrays on each edit. This keeps slot 7 in step with the controls,
            ' whichever of them changed.
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(7) = chkIsEmployer8.Checked
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(7) = chkIfFunished8.Checked
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(7) = ddCityPopulation8.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(7) = CheckNumericValue(txtSalary8.Text)
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(7) = CheckNumericValue(txtRent8.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(7) = CheckNumericValue(txtFurniture8.Text)
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(7) = CheckNumericValue(txtHireCharge8.Text)
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(7) = CheckNumericValue(txtAmoRec8.Text)
            ' A new calculator and result object are created on each call, so no calculation state
            ' carries over between rows or edits.
            Dim objCal As New ClsSalaryCalculation.Perquisites
            Dim objPerquisiteAccomodationOtherThanHotel As New ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel
            ' EmployerType values other than "Govt" or "NonGovt" skip both branches. The
            ' perquisite box then keeps its current text, and that text is what gets stored below.
            If EmployerType = "Govt" Then
                ' The Govt calculation ignores rent, city population and the owned-by-employer
                ' flag. It uses only salary, furniture cost, hire charge, amount recovered and
                ' IsYearly.
                objPerquisiteAccomodationOtherThanHotel = objCal.GovEmpCalculationY(CheckNumericValue(txtSalary8.Text), CheckNumericValue(txtFurniture8.Text), CheckNumericValue(txtHireCharge8.Text), CheckNumericValue(txtAmoRec8.Text), IsYearly)
                ' The perquisite box is itself one of the handled controls. When this write
                ' changes its text, the handler runs again for the same row.
                txtPerquisiteValue8.Text = objPerquisiteAccomodationOtherThanHotel.Perquisite
            ElseIf EmployerType = "NonGovt" Then
                ' The NonGovt calculation also receives the perquisite value currently shown, the
                ' current financial year and the one-based row number 8. The city index is passed
                ' through CheckNumericValue like the text inputs.
                objPerquisiteAccomodationOtherThanHotel = objCal.NonGovEmpCalculationY(CheckNumericValue(txtSalary8.Text), CheckNumericValue(txtRent8.Text), CheckNumericValue(ddCityPopulation8.SelectedIndex), CheckNumericValue(txtFurniture8.Text), CheckNumericValue(txtHireCharge8.Text), CheckNumericValue(txtAmoRec8.Text), CheckNumericValue(txtPerquisiteValue8.Text), IsYearly, chkIsEmployer8.Checked, gCurrentFinyear, 8)
                txtPerquisiteValue8.Text = objPerquisiteAccomodationOtherThanHotel.Perquisite
            End If
            ' The stored perquisite is read back from the text box instead of from the result
            ' object. This keeps the array equal to what is displayed, including when neither
            ' employer branch ran.
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(7) = CheckNumericValue(txtPerquisiteValue8.Text)
            ' The sum is recalculated only after slot 7 is fully updated, so the total sees this
            ' row's new values.
            AccomoOtherThanHotelSum()
        End If
    End Sub
    'THIS SUB CALCULTE AND SUM THE 'ACCOMODATION OTHER THAN HOTEL'
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtSalary9.TextChanged, txtHireCharge9.TextChanged, txtFurniture9.TextChanged, txtRent9.TextChanged, txtAmoRec9.TextChanged, txtPerquisiteValue9.TextChanged
        ' Same steps as row 8, for row 9: array slot 8, row number 9.
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("chkIsEmployer") = False And sender.name.ToString.Contains("chkIfFunished") = False And sender.name.ToString.Contains("ddCityPopulation") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(8) = chkIsEmployer9.Checked
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(8) = chkIfFunished9.Checked
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(8) = ddCityPopulation9.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(8) = CheckNumericValue(txtSalary9.Text)
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(8) = CheckNumericValue(txtRent9.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(8) = CheckNumericValue(txtFurniture9.Text)
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(8) = CheckNumericValue(txtHireCharge9.Text)
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(8) = CheckNumericValue(txtAmoRec9.Text)
            Dim objCal As New ClsSalaryCalculation.Perquisites
            Dim objPerquisiteAccomodationOtherThanHotel As New ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel
            If EmployerType = "Govt" Then
                objPerquisiteAccomodationOtherThanHotel = objCal.GovEmpCalculationY(CheckNumericValue(txtSalary9.Text), CheckNumericValue(txtFurniture9.Text), CheckNumericValue(txtHireCharge9.Text), CheckNumericValue(txtAmoRec9.Text), IsYearly)
                txtPerquisiteValue9.Text = objPerquisiteAccomodationOtherThanHotel.Perquisite
            ElseIf EmployerType = "NonGovt" Then
                ' The trailing 9 is the one-based row number, one more than the array index used
                ' in this handler.
                objPerquisiteAccomodationOtherThanHotel = objCal.NonGovEmpCalculationY(CheckNumericValue(txtSalary9.Text), CheckNumericValue(txtRent9.Text), CheckNumericValue(ddCityPopulation9.SelectedIndex), CheckNumericValue(txtFurniture9.Text), CheckNumericValue(txtHireCharge9.Text), CheckNumericValue(txtAmoRec9.Text), CheckNumericValue(txtPerquisiteValue9.Text), IsYearly, chkIsEmployer9.Checked, gCurrentFinyear, 9)
                txtPerquisiteValue9.Text = objPerquisiteAccomodationOtherThanHotel.Perquisite
            End If
            ' Slot 8 receives whatever the perquisite box shows after the branch above has run.
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(8) = CheckNumericValue(txtPerquisiteValue9.Text)
            AccomoOtherThanHotelSum()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 10, using array slot 9 and row number 10. Any change to how rows are
    ''' processed must be copied into each of these per-row handlers.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtSalary10.TextChanged, txtHireCharge10.TextChanged, txtFurniture10.TextChanged, txtRent10.TextChanged, txtAmoRec10.TextChanged, txtPerquisiteValue10.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("chkIsEmployer") = False And sender.name.ToString.Contains("chkIfFunished") = False And sender.name.ToString.Contains("ddCityPopulation") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(9) = chkIsEmployer10.Checked
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(9) = chkIfFunished10.Checked
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(9) = ddCityPopulation10.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(9) = CheckNumericValue(txtSalary10.Text)
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(9) = CheckNumericValue(txtRent10.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(9) = CheckNumericValue(txtFurniture10.Text)
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(9) = CheckNumericValue(txtHireCharge10.Text)
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(9) = CheckNumericValue(txtAmoRec10.Text)
            Dim objCal As New ClsSalaryCalculation.Perquisites
            Dim objPerquisiteAccomodationOtherThanHotel As New ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel
            If EmployerType = "Govt" Then
                objPerquisiteAccomodationOtherThanHotel = objCal.GovEmpCalculationY(CheckNumericValue(txtSalary10.Text), CheckNumericValue(txtFurniture10.Text), CheckNumericValue(txtHireCharge10.Text), CheckNumericValue(txtAmoRec10.Text), IsYearly)
                txtPerquisiteValue10.Text = objPerquisiteAccomodationOtherThanHotel.Perquisite
            ElseIf EmployerType = "NonGovt" Then
                ' The row number 10 passed here must stay in step with the slot 9 used for the
                ' arrays.
                objPerquisiteAccomodationOtherThanHotel = objCal.NonGovEmpCalculationY(CheckNumericValue(txtSalary10.Text), CheckNumericValue(txtRent10.Text), CheckNumericValue(ddCityPopulation10.SelectedIndex), CheckNumericValue(txtFurniture10.Text), CheckNumericValue(txtHireCharge10.Text), CheckNumericValue(txtAmoRec10.Text), CheckNumericValue(txtPerquisiteValue10.Text), IsYearly, chkIsEmployer10.Checked, gCurrentFinyear, 10)
                txtPerquisiteValue10.Text = objPerquisiteAccomodationOtherThanHotel.Perquisite
            End If
            ' The value is stored before the sum, as in the other rows, so AccomoOtherThanHotelSum
            ' reads the updated slot.
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(9) = CheckNumericValue(txtPerquisiteValue10.Text)
            AccomoOtherThanHotelSum()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 11, using array slot 10 and row number 11. The order of controls in the
    ''' Handles list has no effect on behaviour.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec11.TextChanged, txtSalary11.TextChanged, txtHireCharge11.TextChanged, txtFurniture11.TextChanged, txtRent11.TextChanged, txtPerquisiteValue11.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("chkIsEmployer") = False And sender.name.ToString.Contains("chkIfFunished") = False And sender.name.ToString.Contains("ddCityPopulation") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(10) = chkIsEmployer11.Checked
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(10) = chkIfFunished11.Checked
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(10) = ddCityPopulation11.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(10) = CheckNumericValue(txtSalary11.Text)
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(10) = CheckNumericValue(txtRent11.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(10) = CheckNumericValue(txtFurniture11.Text)
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(10) = CheckNumericValue(txtHireCharge11.Text)
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(10) = CheckNumericValue(txtAmoRec11.Text)
            Dim objCal As New ClsSalaryCalculation.Perquisites
            Dim objPerquisiteAccomodationOtherThanHotel As New ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel
            If EmployerType = "Govt" Then
                objPerquisiteAccomodationOtherThanHotel = objCal.GovEmpCalculationY(CheckNumericValue(txtSalary11.Text), CheckNumericValue(txtFurniture11.Text), CheckNumericValue(txtHireCharge11.Text), CheckNumericValue(txtAmoRec11.Text), IsYearly)
                txtPerquisiteValue11.Text = objPerquisiteAccomodationOtherThanHotel.Perquisite
            ElseIf EmployerType = "NonGovt" Then
                ' Row number 11 is passed, while the arrays in this handler use slot 10.
                objPerquisiteAccomodationOtherThanHotel = objCal.NonGovEmpCalculationY(CheckNumericValue(txtSalary11.Text), CheckNumericValue(txtRent11.Text), CheckNumericValue(ddCityPopulation11.SelectedIndex), CheckNumericValue(txtFurniture11.Text), CheckNumericValue(txtHireCharge11.Text), CheckNumericValue(txtAmoRec11.Text), CheckNumericValue(txtPerquisiteValue11.Text), IsYearly, chkIsEmployer11.Checked, gCurrentFinyear, 11)
                txtPerquisiteValue11.Text = objPerquisiteAccomodationOtherThanHotel.Perquisite
            End If
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(10) = CheckNumericValue(txtPerquisiteValue11.Text)
            AccomoOtherThanHotelSum()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 12, the last row, using array slot 11 and row number 12.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtSalary12.TextChanged, txtRent12.TextChanged, txtHireCharge12.TextChanged, txtFurniture12.TextChanged, txtAmoRec12.TextChanged, txtPerquisiteValue12.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("chkIsEmployer") = False And sender.name.ToString.Contains("chkIfFunished") = False And sender.name.ToString.Contains("ddCityPopulation") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(11) = chkIsEmployer12.Checked
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(11) = chkIfFunished12.Checked
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(11) = ddCityPopulation12.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(11) = CheckNumericValue(txtSalary12.Text)
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(11) = CheckNumericValue(txtRent12.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(11) = CheckNumericValue(txtFurniture12.Text)
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(11) = CheckNumericValue(txtHireCharge12.Text)
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(11) = CheckNumericValue(txtAmoRec12.Text)
            Dim objCal As New ClsSalaryCalculation.Perquisites
            Dim objPerquisiteAccomodationOtherThanHotel As New ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel
            If EmployerType = "Govt" Then
                objPerquisiteAccomodationOtherThanHotel = objCal.GovEmpCalculationY(CheckNumericValue(txtSalary12.Text), CheckNumericValue(txtFurniture12.Text), CheckNumericValue(txtHireCharge12.Text), CheckNumericValue(txtAmoRec12.Text), IsYearly)
                txtPerquisiteValue12.Text = objPerquisiteAccomodationOtherThanHotel.Perquisite
            ElseIf EmployerType = "NonGovt" Then
                ' Row number 12 is passed to the NonGovt calculation, alongside the slot-11
                ' inputs.
                objPerquisiteAccomodationOtherThanHotel = objCal.NonGovEmpCalculationY(CheckNumericValue(txtSalary12.Text), CheckNumericValue(txtRent12.Text), CheckNumericValue(ddCityPopulation12.SelectedIndex), CheckNumericValue(txtFurniture12.Text), CheckNumericValue(txtHireCharge12.Text), CheckNumericValue(txtAmoRec12.Text), CheckNumericValue(txtPerquisiteValue12.Text), IsYearly, chkIsEmployer12.Checked, gCurrentFinyear, 12)
                txtPerquisiteValue12.Text = objPerquisiteAccomodationOtherThanHotel.Perquisite
            End If
            ' Slot 11 is the last slot written by these handlers.
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(11) = CheckNumericValue(txtPerquisiteValue12.Text)
            AccomoOtherThanHotelSum()
        End If
    End Sub
    ''' <summary>
    ''' Saves the given month and then requests its taxable allowances. MonthID is the one-based row
    ''' number, as passed by the checkbox handlers.
    ''' </summary>
    Public Sub UpdateSalaryData(ByVal MonthID As Integer)
        ' Does nothing before the form has loaded, or when EmployerType is "Govt". Any other
        ' EmployerType value, including an empty one, lets the save run.
        If IsFormLoaded = True And EmployerType <> "Govt" Then
            ' The save runs before the allowance lookup, so the lookup is issued only after this
            ' month's data has been written.
            SaveData(False, MonthID)
            ClsDLDataManager.GetTaxableAllowances(SalaryObject.Salaryid, MonthID)
        End If
    End Sub
    ''' <summary>
    ''' Toggles whether row 1's accommodation is owned by the employer. Owned rows use the city
    ''' population dropdown and a zero rent. Other rows use typed rent and the first city entry.
    ''' </summary>
    Private Sub chkIsEmployer1_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer1.CheckStateChanged
        ' The form is disabled during the update only when IfCheckedAllPerfomed is False. This
        ' stops the user from editing while a single checkbox change recalculates and saves.
        If IfCheckedAllPerfomed = False Then Me.Enabled = False
        If chkIsEmployer1.Checked Then
            ' Setting rent to "0" can itself fire row 1's TextChanged handler. The explicit call
            ' below still recalculates with the new checkbox state.
            txtRent1.Text = "0"
            ddCityPopulation1.Enabled = True
            EnableDisableControl(txtRent1, "Disabled")
            ' The checkbox is passed as the sender, so the row handler's name test skips text
            ' cleaning and goes straight to storing and recalculating.
            txtSalary1_TextChanged(sender, e)
        Else
            ' The city index is reset to 0 before the dropdown is disabled. A row that is not
            ' employer-owned then stores index 0 rather than a stale city choice.
            ddCityPopulation1.SelectedIndex = 0
            ddCityPopulation1.Enabled = False
            EnableDisableControl(txtRent1, "Enabled")
            txtSalary1_TextChanged(sender, e)
        End If
        ' The save runs after the recalculation, so it sees row 1's updated arrays.
        UpdateSalaryData(1)
        ' Re-enabled on every path, including when it was never disabled above.
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Same behaviour for row 2: owned rows get zero rent and an active city dropdown.
    ''' </summary>
    Private Sub chkIsEmployer2_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer2.CheckStateChanged
        If IfCheckedAllPerfomed = False Then Me.Enabled = False
        If chkIsEmployer2.Checked Then
            txtRent2.Text = "0"
            ddCityPopulation2.Enabled = True
            EnableDisableControl(txtRent2, "Disabled")
            ' Recalculates row 2 with the checkbox as sender, which skips text cleaning.
            txtSalary2_TextChanged(sender, e)
        Else
            ddCityPopulation2.SelectedIndex = 0
            ddCityPopulation2.Enabled = False
            EnableDisableControl(txtRent2, "Enabled")
            txtSalary2_TextChanged(sender, e)
        End If
        ' Saves month 2, matching this row's one-based number.
        UpdateSalaryData(2)
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Same behaviour for row 3, the last checkbox handler here.
    ''' </summary>
    Private Sub chkIsEmployer3_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer3.CheckStateChanged
        If IfCheckedAllPerfomed = False Then Me.Enabled = False
        If chkIsEmployer3.Checked Then
            txtRent3.Text = "0"
            ddCityPopulation3.Enabled = True
            EnableDisableControl(txtRent3, "Disabled")
            txtSalary3_TextChanged(sender, e)
        Else
            ' Unchecking returns the city to index 0, so the NonGovt calculation receives 0 for
            ' this row.
            ddCityPopulation3.SelectedIndex = 0
            ddCityPopulation3.Enabled = False
            EnableDisableControl(txtRent3, "Enabled")
            txtSalary3_TextChanged(sender, e)
        End If
        ' Saves month 3 after row 3 has been recalculated.
        UpdateSalaryData(3)
        Me.Enabled = True
    End Sub
End Class
