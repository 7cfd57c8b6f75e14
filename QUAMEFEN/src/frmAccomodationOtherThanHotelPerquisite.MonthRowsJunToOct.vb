' Recomputes the accommodation perquisite for rows 3 to 7 of the monthly grid, one TextChanged
' handler per row, with each row's controls numbered 3 to 7 and mapped to array index 2 to 6. Each
' handler cleans the edited text, copies the row's checkboxes, drop-down index and amounts into
' the shared AccomoOtherThanHotelPerquisiteDetails arrays, then asks the Perquisites calculator
' for the row's value. The calculator used depends on EmployerType. The result is written to the
' row's perquisite box and array, and AccomoOtherThanHotelSum runs last. Option Compare Text makes
' the EmployerType comparisons below case-insensitive.
Option Compare Text

Imports System.Text.RegularExpressions

Partial Public Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "New Added Features of AY 2021-22"
#End Region

    ''' <summary>
    ''' Handles the six text boxes of row 3 and writes to slot 2 of every monthly array. It reads
    ''' all of the row's boxes again, so editing any one of them refreshes the whole row.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary3.TextChanged, _
                                                       txtAmoRec3.TextChanged, _
                                                       txtHireCharge3.TextChanged, _
                                                       txtFurniture3.TextChanged, _
                                                       txtRent3.TextChanged, _
                                                       txtPerquisiteValue3.TextChanged

        ' Nothing runs until IsFormLoaded is set, so text assigned while the form is being filled
        ' does not store values or call the calculator.
        If IsFormLoaded Then
            ' Cleaning is skipped only when the sender's name contains one of these three
            ' substrings. The handled controls are found through late binding on sender.name, so a
            ' sender must expose a Name member.
            If Not sender.name.ToString.Contains("chkIsEmployer") And Not sender.name.ToString.Contains("chkIfFunished") And Not sender.name.ToString.Contains("ddCityPopulation") Then
                ' The pattern removes lowercase letters and every run of non-word characters but the point, so
                ' separators and signs are dropped before CheckNumericValue sees
                ' the text: "1,250.50" becomes "1250.50" and "-400" becomes "400". If the text
                ' changes, assigning it back raises TextChanged again and re-enters this handler.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Row 3 maps to index 2: the array slot is always one less than the control suffix.
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(2) = chkIsEmployer3.Checked
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(2) = chkIfFunished3.Checked
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(2) = ddCityPopulation3.SelectedIndex
            ' Each amount is read again from its box through CheckNumericValue rather than from
            ' sender. The saved value is therefore the cleaned text even when a different box of
            ' the row raised the event.
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(2) = CheckNumericValue(txtSalary3.Text)
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(2) = CheckNumericValue(txtRent3.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(2) = CheckNumericValue(txtFurniture3.Text)
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(2) = CheckNumericValue(txtHireCharge3.Text)
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(2) = CheckNumericValue(txtAmoRec3.Text)
            ' A new calculator and result object are built on every keystroke. In both branches
            ' the result object is replaced by the calculator's return value.
            Dim ClsSalaryCalculation As New DataAccessLayer.ClsSalaryCalculation.Perquisites()
            Dim ClsPerquisites As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel()
            ' With Option Compare Text, "govt" or "GOVT" also takes this branch. Any value other
            ' than Govt or NonGovt skips calculation, and the perquisite box keeps its current
            ' text.
            If EmployerType = "Govt" Then
                ' The government calculation takes salary, furniture cost, hire charge, amount
                ' recovered and the IsYearly flag. Rent and city population play no part in this
                ' branch.
                ClsPerquisites = ClsSalaryCalculation.GovEmpCalculationY(CheckNumericValue(txtSalary3.Text), _
                                                               CheckNumericValue(txtFurniture3.Text), _
                                                               CheckNumericValue(txtHireCharge3.Text), _
                                                               CheckNumericValue(txtAmoRec3.Text), _
                                                               IsYearly)
                ' txtPerquisiteValue3 is in this handler's Handles list, so this assignment raises
                ' TextChanged and runs the handler again for the same row.
                txtPerquisiteValue3.Text = ClsPerquisites.Perquisite
            ElseIf EmployerType = "NonGovt" Then
                ' Unlike the government path, this call also passes the perquisite box's current
                ' value as an input. It also passes rent, the drop-down index, the employer-owned
                ' flag, gCurrentFinyear and the row number 3.
                ClsPerquisites = ClsSalaryCalculation.NonGovEmpCalculationY(CheckNumericValue(txtSalary3.Text), _
                                                                            CheckNumericValue(txtRent3.Text), _
                                                                            CheckNumericValue(ddCityPopulation3.SelectedIndex), _
                                                                            CheckNumericValue(txtFurniture3.Text), _
                                                                            CheckNumericValue(txtHireCharge3.Text), _
                                                                            CheckNumericValue(txtAmoRec3.Text), _
                                                                            CheckNumericValue(txtPerquisiteValue3.Text), _
                                                                            IsYearly, _
                                                                            CInt(chkIsEmployer3.Checked), _
                                                                            gCurrentFinyear, _
                                                                            3)
                txtPerquisiteValue3.Text = ClsPerquisites.Perquisite
            End If
            ' The perquisite is saved after the write-back so the array matches what the box
            ' shows. When neither branch ran, the value saved is whatever the user typed there.
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(2) = CheckNumericValue(txtPerquisiteValue3.Text)

            ' Called only after every index-2 slot is updated, so it sees this row's latest
            ' amounts.
            AccomoOtherThanHotelSum()
        End If

    End Sub
    ''' <summary>
    ''' Same flow as the row 3 handler, for row 4 (index 3). Row number 4 is passed to the
    ''' non-government calculation.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary4.TextChanged, _
                                                 txtAmoRec4.TextChanged, _
                                                 txtHireCharge4.TextChanged, _
                                                 txtFurniture4.TextChanged, _
                                                 txtRent4.TextChanged, _
                                                 txtPerquisiteValue4.TextChanged

        ' Rows are independent: an edit here changes only index 3 and leaves the other rows' slots
        ' untouched.
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("chkIsEmployer") And Not sender.name.ToString.Contains("chkIfFunished") And Not sender.name.ToString.Contains("ddCityPopulation") Then
                ' Example: "12a,3" fails IsNumeric, the pattern strips "a" and ",", and "123" goes
                ' to CheckNumericValue.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' The checkbox states are copied on every text change, although the handler is not
            ' wired to the checkboxes themselves.
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(3) = chkIsEmployer4.Checked
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(3) = chkIfFunished4.Checked
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(3) = ddCityPopulation4.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(3) = CheckNumericValue(txtSalary4.Text)
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(3) = CheckNumericValue(txtRent4.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(3) = CheckNumericValue(txtFurniture4.Text)
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(3) = CheckNumericValue(txtHireCharge4.Text)
            ' All five amounts are stored before the calculation, so the arrays hold this row's
            ' inputs even if the employer type matches neither branch.
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(3) = CheckNumericValue(txtAmoRec4.Text)
            Dim ClsSalaryCalculation As New DataAccessLayer.ClsSalaryCalculation.Perquisites()
            Dim ClsPerquisites As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel()
            If EmployerType = "Govt" Then
                ' Both calls re-run CheckNumericValue on the box text instead of using the slots
                ' just filled. The two agree only as long as the text is unchanged in between.
                ClsPerquisites = ClsSalaryCalculation.GovEmpCalculationY(CheckNumericValue(txtSalary4.Text), CheckNumericValue(txtFurniture4.Text), _
                                               CheckNumericValue(txtHireCharge4.Text), CheckNumericValue(txtAmoRec4.Text), IsYearly)
                txtPerquisiteValue4.Text = ClsPerquisites.Perquisite

            ElseIf EmployerType = "NonGovt" Then
                ' CInt on a Boolean in Visual Basic gives -1 for True and 0 for False. A checked
                ' chkIsEmployer4 therefore sends -1, not 1.
                ClsPerquisites = ClsSalaryCalculation.NonGovEmpCalculationY(CheckNumericValue(txtSalary4.Text), _
                                                                                CheckNumericValue(txtRent4.Text), _
                                                                            CheckNumericValue(ddCityPopulation4.SelectedIndex), _
                                                                                CheckNumericValue(txtFurniture4.Text), _
                                                                                CheckNumericValue(txtHireCharge4.Text), _
                                                                                CheckNumericValue(txtAmoRec4.Text), _
                                                                                CheckNumericValue(txtPerquisiteValue4.Text), _
                                                                                                IsYearly, CInt(chkIsEmployer4.Checked), gCurrentFinyear, 4)
                ' Writing the result re-enters this handler through
                ' txtPerquisiteValue4.TextChanged, and that pass reads this value back as the
                ' perquisite input.
                txtPerquisiteValue4.Text = ClsPerquisites.Perquisite
            End If
            ' Index 3 of PerquisiteValueMonthly holds row 4's displayed perquisite after any
            ' recalculation.
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(3) = CheckNumericValue(txtPerquisiteValue4.Text)
            ' Runs on every pass, including the re-entrant pass set off by the perquisite
            ' write-back.
            AccomoOtherThanHotelSum()
        End If
    End Sub

    ''' <summary>
    ''' Row 5 version of the handler. It writes slot 4 and passes 5 as the row number.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary5.TextChanged, _
                                                  txtAmoRec5.TextChanged, _
                                                  txtHireCharge5.TextChanged, _
                                                  txtFurniture5.TextChanged, _
                                                  txtRent5.TextChanged, _
                                                  txtPerquisiteValue5.TextChanged
        ' With the form not yet loaded, the edit is neither cleaned nor stored.
        If IsFormLoaded Then
            ' And rather than AndAlso evaluates all three Contains checks on every event.
            If Not sender.name.ToString.Contains("chkIsEmployer") And Not sender.name.ToString.Contains("chkIfFunished") And Not sender.name.ToString.Contains("ddCityPopulation") Then
                ' Example: "4 500" matches the pattern because of the space and becomes "4500";
                ' "4500" itself is numeric with no match and is left alone.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(4) = chkIsEmployer5.Checked
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(4) = chkIfFunished5.Checked
            ' Only the drop-down's SelectedIndex is kept, not its text, so the position of each
            ' entry in ddCityPopulation5 carries the meaning.
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(4) = ddCityPopulation5.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(4) = CheckNumericValue(txtSalary5.Text)
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(4) = CheckNumericValue(txtRent5.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(4) = CheckNumericValue(txtFurniture5.Text)
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(4) = CheckNumericValue(txtHireCharge5.Text)
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(4) = CheckNumericValue(txtAmoRec5.Text)
            Dim ClsSalaryCalculation As New DataAccessLayer.ClsSalaryCalculation.Perquisites()
            ' The result type is nested in Perquisites, and its Perquisite member supplies the
            ' text shown in the box.
            Dim ClsPerquisites As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel()
            If EmployerType = "Govt" Then
                ClsPerquisites = ClsSalaryCalculation.GovEmpCalculationY(CheckNumericValue(txtSalary5.Text), CheckNumericValue(txtFurniture5.Text), _
                                               CheckNumericValue(txtHireCharge5.Text), CheckNumericValue(txtAmoRec5.Text), IsYearly)
                txtPerquisiteValue5.Text = ClsPerquisites.Perquisite

            ElseIf EmployerType = "NonGovt" Then
                ' The SelectedIndex integer goes through CheckNumericValue like the text amounts
                ' before it reaches the non-government calculation.
                ClsPerquisites = ClsSalaryCalculation.NonGovEmpCalculationY(CheckNumericValue(txtSalary5.Text), _
                                                                                CheckNumericValue(txtRent5.Text), _
                                                                             CheckNumericValue(ddCityPopulation5.SelectedIndex), _
                                                                                CheckNumericValue(txtFurniture5.Text), _
                                                                                CheckNumericValue(txtHireCharge5.Text), _
                                                                                CheckNumericValue(txtAmoRec5.Text), _
                                                                                CheckNumericValue(txtPerquisiteValue5.Text), _
                                                                                IsYearly, _
                                                                                CInt(chkIsEmployer5.Checked), _
                                                                                 gCurrentFinyear, 5)
                ' The returned Perquisite is converted to String implicitly on assignment.
                txtPerquisiteValue5.Text = ClsPerquisites.Perquisite
            End If
            ' Read back from the box after assignment, so whatever CheckNumericValue makes of the
            ' displayed text is what gets stored.
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(4) = CheckNumericValue(txtPerquisiteValue5.Text)
            AccomoOtherThanHotelSum()
        End If
    End Sub
    ''' <summary>
    ''' Row 6 handler, writing slot 5 and passing 6 as the row number.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary6.TextChanged, _
                                   txtAmoRec6.TextChanged, _
                                   txtHireCharge6.TextChanged, _
                                   txtFurniture6.TextChanged, _
                                   txtRent6.TextChanged, _
                                   txtPerquisiteValue6.TextChanged
        If IsFormLoaded Then
            ' The three substrings name the row's checkbox and drop-down controls. None of those
            ' controls is in this handler's Handles list.
            If Not sender.name.ToString.Contains("chkIsEmployer") And Not sender.name.ToString.Contains("chkIfFunished") And Not sender.name.ToString.Contains("ddCityPopulation") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(5) = chkIsEmployer6.Checked
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(5) = chkIfFunished6.Checked
            ' Stored before the calculation so slot 5 reflects the drop-down even when
            ' EmployerType is Govt and the index goes unused.
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(5) = ddCityPopulation6.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(5) = CheckNumericValue(txtSalary6.Text)
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(5) = CheckNumericValue(txtRent6.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(5) = CheckNumericValue(txtFurniture6.Text)
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(5) = CheckNumericValue(txtHireCharge6.Text)
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(5) = CheckNumericValue(txtAmoRec6.Text)
            ' Both locals are scoped to this call, so no calculation state carries from one row or
            ' keystroke to the next.
            Dim ClsSalaryCalculation As New DataAccessLayer.ClsSalaryCalculation.Perquisites()
            Dim ClsPerquisites As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel()
            ' EmployerType is read fresh on each event. Changing it takes effect for a row only
            ' when one of that row's boxes next changes.
            If EmployerType = "Govt" Then
                ClsPerquisites = ClsSalaryCalculation.GovEmpCalculationY(CheckNumericValue(txtSalary6.Text), CheckNumericValue(txtFurniture6.Text), _
                                                   CheckNumericValue(txtHireCharge6.Text), CheckNumericValue(txtAmoRec6.Text), IsYearly)
                txtPerquisiteValue6.Text = ClsPerquisites.Perquisite
            ElseIf EmployerType = "NonGovt" Then
                ' The row number 6 and gCurrentFinyear are passed through unchanged. Any per-row
                ' or per-year rule lives inside the calculator.
                ClsPerquisites = ClsSalaryCalculation.NonGovEmpCalculationY(CheckNumericValue(txtSalary6.Text), CheckNumericValue(txtRent6.Text), _
                                                                                CheckNumericValue(ddCityPopulation6.SelectedIndex), _
                                                                                CheckNumericValue(txtFurniture6.Text), _
                                                                                CheckNumericValue(txtHireCharge6.Text), _
                                                                                CheckNumericValue(txtAmoRec6.Text), _
                                                                                CheckNumericValue(txtPerquisiteValue6.Text), IsYearly, _
                                                                                CInt(chkIsEmployer6.Checked), gCurrentFinyear, 6)
                txtPerquisiteValue6.Text = ClsPerquisites.Perquisite
            End If
            ' Slot 5 gets the final displayed perquisite, whether calculated or typed.
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(5) = CheckNumericValue(txtPerquisiteValue6.Text)
            AccomoOtherThanHotelSum()
        End If
    End Sub

    ''' <summary>
    ''' Last handler in this group: row 7, slot 6, row number 7 for the non-government call.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary7.TextChanged, _
                                       txtAmoRec7.TextChanged, _
                                       txtHireCharge7.TextChanged, _
                                       txtFurniture7.TextChanged, _
                                       txtRent7.TextChanged, _
                                       txtPerquisiteValue7.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("chkIsEmployer") And Not sender.name.ToString.Contains("chkIfFunished") And Not sender.name.ToString.Contains("ddCityPopulation") Then
                ' If the cleaned text differs, assigning it back re-enters this handler before the
                ' stores below run. The outer pass then repeats the same stores with the cleaned
                ' text.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationOwnedByEmployerMonthly(6) = chkIsEmployer7.Checked
            AccomoOtherThanHotelPerquisiteDetails.IsAccomodationFurnishedMonthly(6) = chkIfFunished7.Checked
            ' Row 7's drop-down index goes to CityPopulationIdMonthly(6), again one below the
            ' control suffix.
            AccomoOtherThanHotelPerquisiteDetails.CityPopulationIdMonthly(6) = ddCityPopulation7.SelectedIndex
            AccomoOtherThanHotelPerquisiteDetails.SalaryMonthly(6) = CheckNumericValue(txtSalary7.Text)
            AccomoOtherThanHotelPerquisiteDetails.RentOfAccomodationOrLicenceFeeMonthly(6) = CheckNumericValue(txtRent7.Text)
            AccomoOtherThanHotelPerquisiteDetails.CostOfFurnitureMonthly(6) = CheckNumericValue(txtFurniture7.Text)
            AccomoOtherThanHotelPerquisiteDetails.HireChargeOfFurnitureMonthly(6) = CheckNumericValue(txtHireCharge7.Text)
            AccomoOtherThanHotelPerquisiteDetails.AmountRecoveredMonthly(6) = CheckNumericValue(txtAmoRec7.Text)
            Dim ClsSalaryCalculation As New DataAccessLayer.ClsSalaryCalculation.Perquisites()
            Dim ClsPerquisites As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteAccomodationOtherThanHotel()
            ' Only the exact words Govt and NonGovt, in any case, select a calculation. Every
            ' other value leaves row 7's perquisite as typed.
            If EmployerType = "Govt" Then
                ClsPerquisites = ClsSalaryCalculation.GovEmpCalculationY(CheckNumericValue(txtSalary7.Text), CheckNumericValue(txtFurniture7.Text), _
                                                  CheckNumericValue(txtHireCharge7.Text), CheckNumericValue(txtAmoRec7.Text), IsYearly)
                txtPerquisiteValue7.Text = ClsPerquisites.Perquisite
            ElseIf EmployerType = "NonGovt" Then
                ' The argument order here must match the calculator's signature: salary, rent,
                ' city index, furniture, hire charge, recovered, current perquisite, IsYearly,
                ' owned flag, year, row.
                ClsPerquisites = ClsSalaryCalculation.NonGovEmpCalculationY(CheckNumericValue(txtSalary7.Text), CheckNumericValue(txtRent7.Text), _
                                                                                CheckNumericValue(ddCityPopulation7.SelectedIndex), _
                                                                            CheckNumericValue(txtFurniture7.Text), _
                                                                            CheckNumericValue(txtHireCharge7.Text), _
                                                                            CheckNumericValue(txtAmoRec7.Text), _
                                                                            CheckNumericValue(txtPerquisiteValue7.Text), _
                                                                            IsYearly, _
                                                                            CInt(chkIsEmployer7.Checked), _
                                                                            gCurrentFinyear, _
                                                                            7)
                txtPerquisiteValue7.Text = ClsPerquisites.Perquisite
            End If
            ' Slot 6 must be set before the sum call so the total includes row 7's new perquisite.
            AccomoOtherThanHotelPerquisiteDetails.PerquisiteValueMonthly(6) = CheckNumericValue(txtPerquisiteValue7.Text)
            ' As in every handler, the sum runs last, after all of this row's slots are written.
            AccomoOtherThanHotelSum()
        End If
    End Sub


End Class
