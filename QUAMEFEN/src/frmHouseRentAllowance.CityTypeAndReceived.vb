' Keeps the house-rent-allowance rows of the form in step with each other and with
' ClientAllowanceHRDetails. The city-type handlers for rows 9 to 12 decide which amount boxes can
' be edited, and they zero those boxes when no city is chosen. The text handlers for rows 0 to 3
' clean typed amounts, compute the exempt and taxable HRA, and copy the row into
' ClientAllowanceHRDetails. Row 0 is held in the Yearly* members, while every later row goes into
' arrays at index row minus one. Option Compare Text makes the "Metro", "Others" and "Select"
' tests ignore case, and both kinds of handler store data only once IsFormLoaded is True.
Option Compare Text
Imports DataAccessLayer
Imports ValreLixet
Imports eTDS.Support.SupportFunctions
Partial Public Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sets up row 9 from its city type. "Metro" and "Others" unlock the HRA-received and rent-paid
    ''' boxes, and any other text, including "Select", locks them. The two named branches do
    ''' identical work, so a city type added to the list without a branch of its own falls into the
    ''' locked case.
    ''' </summary>
    Private Sub ddlistCitytypes9_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes9.SelectedIndexChanged
        If ddlistCitytypes9.Text = "Metro" Then
            EnableDisableControl(txtHraReceived9, "Enabled")
            EnableDisableControl(txtRentPaid9, "Enabled")
        ElseIf ddlistCitytypes9.Text = "Others" Then
            EnableDisableControl(txtHraReceived9, "Enabled")
            EnableDisableControl(txtRentPaid9, "Enabled")
        Else
            EnableDisableControl(txtHraReceived9, "Disabled")
            EnableDisableControl(txtRentPaid9, "Disabled")
        End If

        ' In auto mode the three salary parts are always locked, because chkAuto decides them.
        ' Only a "Select" row also has its rent and HRA reset; a chosen city keeps its amounts.
        If chkAuto.Checked = True Then
            If ddlistCitytypes9.Text = "Select" Then
                ' The Integer 0 becomes the text "0" by implicit conversion. Changing Text raises
                ' the box's TextChanged event, so any handler bound to that box runs at once.
                txtRentPaid9.Text = 0
                txtHraReceived9.Text = 0
            End If
            EnableDisableControl(txtBasicSalary9, "Disabled")
            EnableDisableControl(txtDearnessAllowance9, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver9, "Disabled")
            ' Returning here skips the IsFormLoaded block at the end, so in auto mode this handler
            ' does not write the selected index into ClientAllowanceHRDetails.
            Exit Sub
        Else
            ' In manual mode a chosen city unlocks basic salary, dearness allowance and commission
            ' for typing.
            If ddlistCitytypes9.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary9, "Enabled")
                EnableDisableControl(txtDearnessAllowance9, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver9, "Enabled")
            Else
                ' With no city chosen in manual mode, all five amounts are set to 0 before the
                ' salary boxes are locked, so no figures are left behind boxes the user can no
                ' longer edit.
                txtHraReceived9.Text = 0
                txtRentPaid9.Text = 0
                txtBasicSalary9.Text = 0
                txtDearnessAllowance9.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver9.Text = 0
                EnableDisableControl(txtBasicSalary9, "Disabled")
                EnableDisableControl(txtDearnessAllowance9, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver9, "Disabled")
            End If
        End If
        If IsFormLoaded = True Then
            ' Row 9 maps to slot 8. This matches the text handlers, where row 1 uses slot 0 and
            ' row 0 uses the Yearly* members. The index is stored only after load, so selections
            ' made while IsFormLoaded is not True are not recorded.
            ClientAllowanceHRDetails.ddlistCitytypes(8) = ddlistCitytypes9.SelectedIndex
        End If
    End Sub
    ''' <summary>
    ''' Same rules as row 9, applied to row 10's boxes.
    ''' </summary>
    Private Sub ddlistCitytypes10_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes10.SelectedIndexChanged
        If ddlistCitytypes10.Text = "Metro" Then
            EnableDisableControl(txtHraReceived10, "Enabled")
            EnableDisableControl(txtRentPaid10, "Enabled")
        ElseIf ddlistCitytypes10.Text = "Others" Then
            EnableDisableControl(txtHraReceived10, "Enabled")
            EnableDisableControl(txtRentPaid10, "Enabled")
        Else
            EnableDisableControl(txtHraReceived10, "Disabled")
            EnableDisableControl(txtRentPaid10, "Disabled")
        End If

        ' As in row 9, auto mode locks the salary parts and exits before the index is stored.
        If chkAuto.Checked = True Then
            If ddlistCitytypes10.Text = "Select" Then
                txtRentPaid10.Text = 0
                txtHraReceived10.Text = 0
            End If
            EnableDisableControl(txtBasicSalary10, "Disabled")
            EnableDisableControl(txtDearnessAllowance10, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver10, "Disabled")
            Exit Sub
        Else
            If ddlistCitytypes10.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary10, "Enabled")
                EnableDisableControl(txtDearnessAllowance10, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver10, "Enabled")
            Else
                txtHraReceived10.Text = 0
                txtRentPaid10.Text = 0
                txtBasicSalary10.Text = 0
                txtDearnessAllowance10.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver10.Text = 0
                EnableDisableControl(txtBasicSalary10, "Disabled")
                EnableDisableControl(txtDearnessAllowance10, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver10, "Disabled")
            End If
        End If
        If IsFormLoaded = True Then
            ' Row 10 is stored in slot 9, keeping the row-minus-one mapping.
            ClientAllowanceHRDetails.ddlistCitytypes(9) = ddlistCitytypes10.SelectedIndex
        End If
    End Sub
    ''' <summary>
    ''' Same rules as row 9, applied to row 11's boxes.
    ''' </summary>
    Private Sub ddlistCitytypes11_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes11.SelectedIndexChanged
        If ddlistCitytypes11.Text = "Metro" Then
            EnableDisableControl(txtHraReceived11, "Enabled")
            EnableDisableControl(txtRentPaid11, "Enabled")
        ElseIf ddlistCitytypes11.Text = "Others" Then
            EnableDisableControl(txtHraReceived11, "Enabled")
            EnableDisableControl(txtRentPaid11, "Enabled")
        Else
            EnableDisableControl(txtHraReceived11, "Disabled")
            EnableDisableControl(txtRentPaid11, "Disabled")
        End If

        If chkAuto.Checked = True Then
            If ddlistCitytypes11.Text = "Select" Then
                txtRentPaid11.Text = 0
                txtHraReceived11.Text = 0
            End If
            EnableDisableControl(txtBasicSalary11, "Disabled")
            EnableDisableControl(txtDearnessAllowance11, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver11, "Disabled")
            ' Exiting here leaves slot 10 unchanged in auto mode.
            Exit Sub
        Else
            If ddlistCitytypes11.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary11, "Enabled")
                EnableDisableControl(txtDearnessAllowance11, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver11, "Enabled")
            Else
                txtHraReceived11.Text = 0
                txtRentPaid11.Text = 0
                txtBasicSalary11.Text = 0
                txtDearnessAllowance11.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver11.Text = 0
                EnableDisableControl(txtBasicSalary11, "Disabled")
                EnableDisableControl(txtDearnessAllowance11, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver11, "Disabled")
            End If
        End If
        If IsFormLoaded = True Then
            ' Row 11 is stored in slot 10.
            ClientAllowanceHRDetails.ddlistCitytypes(10) = ddlistCitytypes11.SelectedIndex
        End If
    End Sub
    ''' <summary>
    ''' Same rules as row 9, applied to row 12's boxes.
    ''' </summary>
    Private Sub ddlistCitytypes12_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes12.SelectedIndexChanged
        If ddlistCitytypes12.Text = "Metro" Then
            EnableDisableControl(txtHraReceived12, "Enabled")
            EnableDisableControl(txtRentPaid12, "Enabled")
        ElseIf ddlistCitytypes12.Text = "Others" Then
            EnableDisableControl(txtHraReceived12, "Enabled")
            EnableDisableControl(txtRentPaid12, "Enabled")
        Else
            EnableDisableControl(txtHraReceived12, "Disabled")
            EnableDisableControl(txtRentPaid12, "Disabled")
        End If

        If chkAuto.Checked = True Then
            If ddlistCitytypes12.Text = "Select" Then
                txtRentPaid12.Text = 0
                txtHraReceived12.Text = 0
            End If
            EnableDisableControl(txtBasicSalary12, "Disabled")
            EnableDisableControl(txtDearnessAllowance12, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver12, "Disabled")
            Exit Sub
        Else
            If ddlistCitytypes12.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary12, "Enabled")
                EnableDisableControl(txtDearnessAllowance12, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver12, "Enabled")
            Else
                ' All five row-12 amounts return to 0 when manual mode has no city selected.
                txtHraReceived12.Text = 0
                txtRentPaid12.Text = 0
                txtBasicSalary12.Text = 0
                txtDearnessAllowance12.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver12.Text = 0
                EnableDisableControl(txtBasicSalary12, "Disabled")
                EnableDisableControl(txtDearnessAllowance12, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver12, "Disabled")
            End If
        End If
        If IsFormLoaded = True Then
            ' Row 12 is stored in slot 11.
            ClientAllowanceHRDetails.ddlistCitytypes(11) = ddlistCitytypes12.SelectedIndex
        End If
    End Sub
    ''' <summary>
    ''' Recomputes row 0 whenever any of its seven boxes changes, including the exempt and taxable
    ''' result boxes that it writes itself.
    ''' </summary>
    Private Sub txtHraReceived0_TextChanged(sender As Object, e As EventArgs) Handles txtHraReceived0.TextChanged, txtTaxHRA0.TextChanged,
        txtRentPaid0.TextChanged, txtExmpHRA0.TextChanged, txtBasicSalary0.TextChanged, txtDearnessAllowance0.TextChanged, txtCommissionAsFixedPercentageOfTurnOver0.TextChanged
        ' Before IsFormLoaded is True, text changes leave both the boxes and
        ' ClientAllowanceHRDetails untouched.
        If IsFormLoaded = True Then
            ' sender is late-bound here, so .name and .Text are resolved at run time against
            ' whichever box raised the event.
            If sender.name.ToString.Contains("ddlistCitytypes") Then

            Else
                ' Strips lowercase letters and every non-word character but the point, then CheckNumericValue
                ' parses what is left; for example "12,500" becomes "12500". Option Compare Text
                ' does not reach Regex, so "[a-z]" matches lowercase only. When cleaning changes
                ' the text, this assignment raises TextChanged again and re-enters this handler.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim AllowanceObj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HraCalc As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            Dim PayroolMonth As Double
            ' The base passed to the calculation is the sum of the three salary parts. For
            ' example, basic 30000, DA 5000 and commission 1000 give 36000.
            PayroolMonth = CheckNumericValue(txtBasicSalary0.Text) + CheckNumericValue(txtDearnessAllowance0.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver0.Text)
            ' The city type is passed as its SelectedIndex, not its text, together with the
            ' current financial year and the regime115BAC flag. Both the exempt and the taxable
            ' part come back in one HRAValues.
            HraCalc = AllowanceObj.HouseRentAllowance(PayroolMonth, CheckNumericValue(txtHraReceived0.Text), CheckNumericValue(txtRentPaid0.Text), ddlistCitytypes0.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ' Each stored figure is parsed again from its box through CheckNumericValue, so
            ' ClientAllowanceHRDetails holds what the row shows.
            ClientAllowanceHRDetails.YearlyHRAReceived = CheckNumericValue(txtHraReceived0.Text)
            ClientAllowanceHRDetails.YearlyRentPaid = CheckNumericValue(txtRentPaid0.Text)
            ClientAllowanceHRDetails.YearlyBasicSalary = CheckNumericValue(txtBasicSalary0.Text)
            ClientAllowanceHRDetails.YearlyDearnessAllowance = CheckNumericValue(txtDearnessAllowance0.Text)
            ClientAllowanceHRDetails.YearlyCommissionAsFixedPercentageOfTurnOver = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver0.Text)
            ClientAllowanceHRDetails.YearlyddlistCitytypes = ddlistCitytypes0.SelectedIndex
            ' Both result boxes are in this handler's Handles list, so writing them can raise
            ' TextChanged and run this handler again before the next line. The nested run reads
            ' the same inputs, so the stored values end up the same.
            txtExmpHRA0.Text = HraCalc.ExemptedAllowance
            txtTaxHRA0.Text = HraCalc.TaxableAllowance
            ' Exempt and taxable are read back from the boxes after being written, so the stored
            ' value is the displayed text run through CheckNumericValue.
            ClientAllowanceHRDetails.YearlyExemptedAllowance = CheckNumericValue(txtExmpHRA0.Text)
            ClientAllowanceHRDetails.YearlyTaxableAllowance = CheckNumericValue(txtTaxHRA0.Text)
            ' Both objects are created fresh on every call, so nothing carries over between
            ' recalculations.
            AllowanceObj = Nothing
            HraCalc = Nothing
            ' Called last, after this row's boxes and stored values are updated.
            SumAllFields()
        End If
    End Sub
    ''' <summary>
    ''' Same calculation as row 0 for row 1. The only difference is that results go into slot 0 of
    ''' each ClientAllowanceHRDetails array instead of the Yearly* members.
    ''' </summary>
    Private Sub txtHraReceived1_TextChanged(sender As Object, e As EventArgs) Handles txtHraReceived1.TextChanged, txtTaxHRA1.TextChanged,
        txtRentPaid1.TextChanged, txtExmpHRA1.TextChanged, txtDearnessAllowance1.TextChanged, txtBasicSalary1.TextChanged, txtCommissionAsFixedPercentageOfTurnOver1.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlistCitytypes") Then

            Else
                ' A leading minus is not a word character, so "-500" passes IsNumeric but still
                ' matches the pattern and is cleaned to "500". Negative amounts therefore cannot
                ' be kept in these boxes.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim AllowanceObj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HraCalc As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            Dim PayroolMonth As Double
            ' Base is basic plus DA plus commission; for example, 20000 + 0 + 0 gives 20000.
            PayroolMonth = CheckNumericValue(txtBasicSalary1.Text) + CheckNumericValue(txtDearnessAllowance1.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver1.Text)
            HraCalc = AllowanceObj.HouseRentAllowance(PayroolMonth, CheckNumericValue(txtHraReceived1.Text), CheckNumericValue(txtRentPaid1.Text), ddlistCitytypes1.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ' Row 1 is written to index 0 of every array, and this must stay aligned with
            ' ddlistCitytypes(0).
            ClientAllowanceHRDetails.txtHraReceived(0) = CheckNumericValue(txtHraReceived1.Text)
            ClientAllowanceHRDetails.txtRentPaid(0) = CheckNumericValue(txtRentPaid1.Text)
            ClientAllowanceHRDetails.txtBasicSalary(0) = CheckNumericValue(txtBasicSalary1.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(0) = CheckNumericValue(txtDearnessAllowance1.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(0) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver1.Text)
            ClientAllowanceHRDetails.ddlistCitytypes(0) = ddlistCitytypes1.SelectedIndex
            ' Writing these boxes can re-enter this handler, as described for row 0.
            txtExmpHRA1.Text = HraCalc.ExemptedAllowance
            txtTaxHRA1.Text = HraCalc.TaxableAllowance
            ClientAllowanceHRDetails.txtExmpHRA(0) = CheckNumericValue(txtExmpHRA1.Text)
            ClientAllowanceHRDetails.txtTaxHRA(0) = CheckNumericValue(txtTaxHRA1.Text)
            AllowanceObj = Nothing
            HraCalc = Nothing
            SumAllFields()
        End If
    End Sub
    ''' <summary>
    ''' Same calculation for row 2, stored at index 1.
    ''' </summary>
    Private Sub txtHraReceived2_TextChanged(sender As Object, e As EventArgs) Handles txtHraReceived2.TextChanged, txtTaxHRA2.TextChanged,
       txtRentPaid2.TextChanged, txtExmpHRA2.TextChanged, txtCommissionAsFixedPercentageOfTurnOver2.TextChanged, txtDearnessAllowance2.TextChanged, txtBasicSalary2.TextChanged

        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlistCitytypes") Then

            Else
                ' The strip pattern is case-sensitive, so uppercase letters are word characters
                ' and survive it. For example, "12K" stays "12K", and its value is left to
                ' CheckNumericValue.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim AllowanceObj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HraCalc As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            Dim PayroolMonth As Double
            PayroolMonth = CheckNumericValue(txtBasicSalary2.Text) + CheckNumericValue(txtDearnessAllowance2.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver2.Text)
            ' City type 2's SelectedIndex drives the metro or other treatment inside
            ' HouseRentAllowance.
            HraCalc = AllowanceObj.HouseRentAllowance(PayroolMonth, CheckNumericValue(txtHraReceived2.Text), CheckNumericValue(txtRentPaid2.Text), ddlistCitytypes2.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ClientAllowanceHRDetails.txtHraReceived(1) = CheckNumericValue(txtHraReceived2.Text)
            ClientAllowanceHRDetails.txtRentPaid(1) = CheckNumericValue(txtRentPaid2.Text)
            ClientAllowanceHRDetails.txtBasicSalary(1) = CheckNumericValue(txtBasicSalary2.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(1) = CheckNumericValue(txtDearnessAllowance2.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(1) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver2.Text)
            ' The city index is stored here as well as in the dropdown handler, so a text edit
            ' also refreshes ddlistCitytypes(1).
            ClientAllowanceHRDetails.ddlistCitytypes(1) = ddlistCitytypes2.SelectedIndex
            txtExmpHRA2.Text = HraCalc.ExemptedAllowance
            txtTaxHRA2.Text = HraCalc.TaxableAllowance
            ClientAllowanceHRDetails.txtExmpHRA(1) = CheckNumericValue(txtExmpHRA2.Text)
            ClientAllowanceHRDetails.txtTaxHRA(1) = CheckNumericValue(txtTaxHRA2.Text)
            AllowanceObj = Nothing
            HraCalc = Nothing
            SumAllFields()
        End If
    End Sub
    ''' <summary>
    ''' Same calculation for row 3, stored at index 2.
    ''' </summary>
    Private Sub txtHraReceived3_TextChanged(sender As Object, e As EventArgs) Handles txtHraReceived3.TextChanged, txtTaxHRA3.TextChanged,
        txtRentPaid3.TextChanged, txtExmpHRA3.TextChanged, txtBasicSalary3.TextChanged, txtDearnessAllowance3.TextChanged, txtCommissionAsFixedPercentageOfTurnOver3.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlistCitytypes") Then

            Else
                ' Cleaning that changes the text re-raises TextChanged, so the calculation below
                ' may run twice for a single keystroke.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim AllowanceObj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HraCalc As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            Dim PayroolMonth As Double
            PayroolMonth = CheckNumericValue(txtBasicSalary3.Text) + CheckNumericValue(txtDearnessAllowance3.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver3.Text)
            HraCalc = AllowanceObj.HouseRentAllowance(PayroolMonth, CheckNumericValue(txtHraReceived3.Text), CheckNumericValue(txtRentPaid3.Text), ddlistCitytypes3.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ClientAllowanceHRDetails.txtHraReceived(2) = CheckNumericValue(txtHraReceived3.Text)
            ClientAllowanceHRDetails.txtRentPaid(2) = CheckNumericValue(txtRentPaid3.Text)
            ClientAllowanceHRDetails.txtBasicSalary(2) = CheckNumericValue(txtBasicSalary3.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(2) = CheckNumericValue(txtDearnessAllowance3.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(2) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver3.Text)
            ' Row 3's city index goes to slot 2, next to its amounts.
            ClientAllowanceHRDetails.ddlistCitytypes(2) = ddlistCitytypes3.SelectedIndex
            txtExmpHRA3.Text = HraCalc.ExemptedAllowance
            txtTaxHRA3.Text = HraCalc.TaxableAllowance
            ClientAllowanceHRDetails.txtExmpHRA(2) = CheckNumericValue(txtExmpHRA3.Text)
            ClientAllowanceHRDetails.txtTaxHRA(2) = CheckNumericValue(txtTaxHRA3.Text)
            AllowanceObj = Nothing
            HraCalc = Nothing
            ' Sums are refreshed only after row 3's stored values are current.
            SumAllFields()
        End If
    End Sub
End Class
