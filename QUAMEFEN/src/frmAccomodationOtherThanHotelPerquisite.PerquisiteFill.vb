' Loads a saved accommodation perquisite record into the form. It builds a details object from
' ParentRefID and the current user, then copies that object's twelve monthly entries into the
' twelve numbered rows of controls. After each row is filled, that row's two checkbox handlers are
' run directly so the dependent controls match the loaded state. It then fills the single yearly
' section and recomputes the RFA enabling and the overall sum. A form-level flag stays True for
' the whole fill, so any handler that reads it during these assignments sees True.
Imports Telerik.WinControls
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports System.Data.OleDb
Imports Telerik.WinControls.UI

Partial Public Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills every control on the form from stored data. sender and e are only forwarded to the
    ''' checkbox handlers, so those handlers run with the same arguments the fill received.
    ''' </summary>
    Public Sub AccomoOtherThanHotelPerquisiteFill(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional IsYear As Boolean = False)
        ' The flag is raised before any control is touched. Every handler triggered by the
        ' assignments below, including the ones called directly, therefore runs while it is True.
        IfCheckedAllPerfomed = True
        ' A new details object is built on each call and replaces whatever the form held before,
        ' so a second call reloads from storage instead of reusing earlier values. It receives
        ' ParentRefID, the current user id from My.Settings, two False flags and an empty string.
        ' Every monthly array below is read from this one instance.
        AccomoOtherThanHotelPerquisiteDetails = New ClsClientAccomoOtherThanHotelDetails2021(ParentRefID, False, My.Settings.gCurrentUserID, False, "")
        ' Each row uses the array index one below its control suffix: row 1 reads index 0 and row
        ' 12 reads index 11, so every monthly array must hold at least twelve entries. If(...,
        ' True, False) turns the stored value into a plain Boolean for Checked.
        chkIsEmployer1.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(0), True, False)
        chkIfFunished1.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(0), True, False)
        ' The stored city population id is used directly as the list position. It lands on the
        ' intended item only when the ids follow the order of the dropdown's items; for example,
        ' an id of 2 selects the third item.
        ddCityPopulation1.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(0)
        ' Numeric values reach Text through implicit conversion, so a stored 25000 shows as
        ' "25000" with no formatting applied.
        txtSalary1.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(0)
        txtRent1.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(0)
        txtFurniture1.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(0)
        txtHireCharge1.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(0)
        txtAmoRec1.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(0)
        ' The perquisite value is shown as it was saved and is not recalculated here; only the
        ' overall sum at the end of the method is recomputed.
        txtPerquisiteValue1.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(0)
        ' Both handlers are called directly once the row's values are in place. Assigning Checked
        ' raises CheckStateChanged only when the state actually changes. Without these calls, a
        ' row whose box already had the loaded state would keep whatever dependent control state
        ' it had before.
        chkIsEmployer1_CheckStateChanged(sender, e)
        chkIfFunished1_CheckStateChanged(sender, e)
        ' Row 2 repeats row 1's order with index 1: checkboxes, dropdown, six text fields, then
        ' both handlers. A change to one row's sequence has to be made in all twelve rows to keep
        ' them consistent.
        chkIsEmployer2.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(1), True, False)
        chkIfFunished2.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(1), True, False)
        ddCityPopulation2.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(1)
        txtSalary2.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(1)
        txtRent2.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(1)
        txtFurniture2.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(1)
        txtHireCharge2.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(1)
        txtAmoRec2.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(1)
        txtPerquisiteValue2.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(1)
        chkIsEmployer2_CheckStateChanged(sender, e)
        chkIfFunished2_CheckStateChanged(sender, e)
        ' Row 3 reads index 2, following the same pattern.
        chkIsEmployer3.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(2), True, False)
        chkIfFunished3.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(2), True, False)
        ddCityPopulation3.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(2)
        txtSalary3.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(2)
        txtRent3.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(2)
        txtFurniture3.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(2)
        txtHireCharge3.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(2)
        txtAmoRec3.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(2)
        txtPerquisiteValue3.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(2)
        chkIsEmployer3_CheckStateChanged(sender, e)
        chkIfFunished3_CheckStateChanged(sender, e)
        chkIsEmployer4.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(3), True, False)
        chkIfFunished4.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(3), True, False)
        ddCityPopulation4.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(3)
        txtSalary4.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(3)
        txtRent4.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(3)
        txtFurniture4.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(3)
        txtHireCharge4.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(3)
        txtAmoRec4.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(3)
        txtPerquisiteValue4.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(3)
        chkIsEmployer4_CheckStateChanged(sender, e)
        chkIfFunished4_CheckStateChanged(sender, e)
        ' Row 5 reads index 4. Each row's handlers run before the next row is filled, so while
        ' they run, later rows still show whatever they held before this call.
        chkIsEmployer5.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(4), True, False)
        chkIfFunished5.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(4), True, False)
        ddCityPopulation5.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(4)
        txtSalary5.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(4)
        txtRent5.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(4)
        txtFurniture5.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(4)
        txtHireCharge5.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(4)
        txtAmoRec5.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(4)
        txtPerquisiteValue5.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(4)
        chkIsEmployer5_CheckStateChanged(sender, e)
        chkIfFunished5_CheckStateChanged(sender, e)
        chkIsEmployer6.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(5), True, False)
        chkIfFunished6.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(5), True, False)
        ddCityPopulation6.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(5)
        txtSalary6.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(5)
        txtRent6.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(5)
        txtFurniture6.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(5)
        txtHireCharge6.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(5)
        txtAmoRec6.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(5)
        txtPerquisiteValue6.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(5)
        chkIsEmployer6_CheckStateChanged(sender, e)
        chkIfFunished6_CheckStateChanged(sender, e)
        ' Row 7 reads index 6; the handler calls again follow the six text fields.
        chkIsEmployer7.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(6), True, False)
        chkIfFunished7.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(6), True, False)
        ddCityPopulation7.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(6)
        txtSalary7.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(6)
        txtRent7.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(6)
        txtFurniture7.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(6)
        txtHireCharge7.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(6)
        txtAmoRec7.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(6)
        txtPerquisiteValue7.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(6)
        chkIsEmployer7_CheckStateChanged(sender, e)
        chkIfFunished7_CheckStateChanged(sender, e)
        chkIsEmployer8.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(7), True, False)
        chkIfFunished8.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(7), True, False)
        ddCityPopulation8.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(7)
        txtSalary8.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(7)
        txtRent8.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(7)
        txtFurniture8.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(7)
        txtHireCharge8.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(7)
        txtAmoRec8.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(7)
        txtPerquisiteValue8.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(7)
        chkIsEmployer8_CheckStateChanged(sender, e)
        chkIfFunished8_CheckStateChanged(sender, e)
        chkIsEmployer9.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(8), True, False)
        chkIfFunished9.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(8), True, False)
        ddCityPopulation9.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(8)
        txtSalary9.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(8)
        txtRent9.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(8)
        txtFurniture9.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(8)
        txtHireCharge9.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(8)
        txtAmoRec9.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(8)
        txtPerquisiteValue9.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(8)
        chkIsEmployer9_CheckStateChanged(sender, e)
        chkIfFunished9_CheckStateChanged(sender, e)


        ' Rows 10 to 12 use two-digit control suffixes but keep the one-below mapping, so
        ' chkIsEmployer10 reads index 9.
        chkIsEmployer10.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(9), True, False)
        chkIfFunished10.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(9), True, False)
        ddCityPopulation10.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(9)
        txtSalary10.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(9)
        txtRent10.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(9)
        txtFurniture10.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(9)
        txtHireCharge10.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(9)
        txtAmoRec10.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(9)
        txtPerquisiteValue10.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(9)
        chkIsEmployer10_CheckStateChanged(sender, e)
        chkIfFunished10_CheckStateChanged(sender, e)


        chkIsEmployer11.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(10), True, False)
        chkIfFunished11.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(10), True, False)
        ddCityPopulation11.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(10)
        txtSalary11.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(10)
        txtRent11.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(10)
        txtFurniture11.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(10)
        txtHireCharge11.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(10)
        txtAmoRec11.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(10)
        txtPerquisiteValue11.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(10)
        chkIsEmployer11_CheckStateChanged(sender, e)
        chkIfFunished11_CheckStateChanged(sender, e)


        ' Row 12 reads index 11, the last monthly entry; no monthly array is read past index 11.
        chkIsEmployer12.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(11), True, False)
        chkIfFunished12.Checked = If(AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(11), True, False)
        ddCityPopulation12.SelectedIndex = AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(11)
        txtSalary12.Text = AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(11)
        txtRent12.Text = AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(11)
        txtFurniture12.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(11)
        txtHireCharge12.Text = AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(11)
        txtAmoRec12.Text = AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(11)
        txtPerquisiteValue12.Text = AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(11)
        chkIsEmployer12_CheckStateChanged(sender, e)
        chkIfFunished12_CheckStateChanged(sender, e)
        ' The remaining fields are single values for the whole record, each taken from index 0 of
        ' its array rather than per month.
        chkIsRFAAuto.Checked = AccomoOtherThanHotelPerquisiteDetails.IsRFAAuto(0)
        ' RdYes is set before the year-based fields are filled, and the check below uses it to
        ' decide whether those fields keep their loaded values.
        RdYes.Checked = AccomoOtherThanHotelPerquisiteDetails.InnerWhetherAccomPY(0)
        ddlFirstFinYear.Text = AccomoOtherThanHotelPerquisiteDetails.InnerFinYear(0)
        txtValOfPerFirstFY.Text = AccomoOtherThanHotelPerquisiteDetails.InnerValFirstFY(0)
        txtIndValOfPerFirstFY.Text = AccomoOtherThanHotelPerquisiteDetails.InnerIndxedValPerqFY(0)
        txtValOfPerquiste.Text = AccomoOtherThanHotelPerquisiteDetails.InnerValOfPerqsite(0)
        txtCostOfInflation.Text = AccomoOtherThanHotelPerquisiteDetails.CostOfInflation(0)
        ' When the stored answer is not Yes, the five year-based fields loaded just above are
        ' blanked so earlier saved values do not show. chkIsRFAAuto and the monthly rows keep
        ' their loaded values.
        If RdYes.Checked = False Then
            ddlFirstFinYear.Text = ""
            txtValOfPerFirstFY.Text = ""
            txtIndValOfPerFirstFY.Text = ""
            txtValOfPerquiste.Text = ""
            txtCostOfInflation.Text = ""
        End If
        ' This runs only after chkIsRFAAuto and every row are loaded, so the enable state it sets
        ' reflects the stored data rather than the previous contents.
        EnableDisableIsAutoRFA()
        ' The sum is computed last, after all twelve rows and the yearly section are filled, so it
        ' never runs on a mix of new and old row values.
        AccomoOtherThanHotelSum()

        ' IsDataPresent is read on the class itself, not on the instance built above; the reset
        ' button is enabled only when it is True.
        If ClsClientAccomoOtherThanHotelDetails2021.IsDataPresent Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
        ' The flag is lowered only here at the very end. It therefore stays True through the
        ' direct handler calls, the RFA logic and the sum above.
        IfCheckedAllPerfomed = False
    End Sub


End Class
