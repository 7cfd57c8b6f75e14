' Recalculates the house rent allowance split for salary rows 4 through 11 of the form whenever
' one of that row's text boxes changes. Each row has its own handler. It cleans the edited text,
' then adds basic salary, dearness allowance and commission into one band salary. It passes that
' sum to HouseRentAllowance with HRA received, rent paid, the row's city type index,
' gCurrentFinyear and SalaryObject.regime115BAC. The row's inputs and the returned exempt and
' taxable amounts go into the ClientAllowanceHRDetails arrays at the zero-based slot one below the
' row number, and SumAllFields runs last. Nothing happens until IsFormLoaded is True.
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports GenricClass
Imports Telerik.WinControls
Partial Public Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 4 handler, writing to slot 3. txtExmpHRA4 and txtTaxHRA4 are in the Handles list along
    ''' with the input boxes, so typing into a result box also reruns the calculation. The rerun
    ''' then overwrites that box with the computed figure, so hand edits to exempt or taxable HRA do
    ''' not stay.
    ''' </summary>
    Private Sub txtHraReceived4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHraReceived4.TextChanged, txtCommissionAsFixedPercentageOfTurnOver4.TextChanged, _
                           txtDearnessAllowance4.TextChanged, txtBasicSalary4.TextChanged, txtTaxHRA4.TextChanged, txtRentPaid4.TextChanged, txtExmpHRA4.TextChanged
        ' While IsFormLoaded is False, every change passes through with no cleanup, calculation or
        ' storage in ClientAllowanceHRDetails, including text set by code.
        If IsFormLoaded = True Then

            ' sender is typed Object, so Name and Text are resolved by late binding at run time.
            ' The name test leaves cleanup to controls whose name lacks ddlistCitytypes.
            If sender.name.ToString.Contains("ddlistCitytypes") = False Then
                ' The pattern removes lowercase letters and every run of non-word characters but the point,
                ' including spaces, commas and minus signs, so "12,000"
                ' becomes "12000". Uppercase letters and underscores are kept and left to
                ' CheckNumericValue. Writing Text back raises this handler again for the same
                ' box.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim tt As New ClsSalaryCalculation.AllowancesCalculation
            Dim tt1 As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Band salary is the plain sum of three boxes, each read through CheckNumericValue.
            ' For example, basic 30000, dearness allowance 5000 and commission 1000 give 36000,
            ' and HouseRentAllowance receives that sum rather than basic salary alone.
            Dim BandSalary As Double = CheckNumericValue(txtBasicSalary4.Text) + CheckNumericValue(txtDearnessAllowance4.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver4.Text)
            ' The city type goes in as the raw SelectedIndex of ddlistCitytypes4, so the order of
            ' that list's items is part of the contract with HouseRentAllowance. An empty
            ' selection passes -1.
            tt1 = tt.HouseRentAllowance(BandSalary, CheckNumericValue(txtHraReceived4.Text), CheckNumericValue(txtRentPaid4.Text), ddlistCitytypes4.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ' Each value is reread from its box after the cleanup above, so the stored figure
            ' matches what the box shows at this moment.
            ClientAllowanceHRDetails.txtHraReceived(3) = CheckNumericValue(txtHraReceived4.Text)
            ClientAllowanceHRDetails.txtRentPaid(3) = CheckNumericValue(txtRentPaid4.Text)
            ClientAllowanceHRDetails.txtBasicSalary(3) = CheckNumericValue(txtBasicSalary4.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(3) = CheckNumericValue(txtDearnessAllowance4.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(3) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver4.Text)
            ClientAllowanceHRDetails.ddlistCitytypes(3) = ddlistCitytypes4.SelectedIndex
            ' Assigning the results to Text converts them to strings. Both boxes are in this
            ' handler's Handles list, so a changed value raises the handler again for that box,
            ' and the nested run reads the same inputs as this one.
            txtExmpHRA4.Text = tt1.ExemptedAllowance
            txtTaxHRA4.Text = tt1.TaxableAllowance
            ' The results are stored by reading the boxes back rather than from tt1, so the arrays
            ' hold the same text-to-number conversion that the user sees.
            ClientAllowanceHRDetails.txtExmpHRA(3) = CheckNumericValue(txtExmpHRA4.Text)
            ClientAllowanceHRDetails.txtTaxHRA(3) = CheckNumericValue(txtTaxHRA4.Text)
            tt = Nothing
            tt1 = Nothing
            ' SumAllFields is called only after this row's inputs and both results are in place,
            ' so it runs on the finished row.
            SumAllFields()
        End If
    End Sub

    ''' <summary>
    ''' Row 5 handler, with the same steps as row 4 but wired to the boxes ending in 5 and to slot
    ''' 4. A change to the shared logic has to be repeated in every row's handler to keep the rows
    ''' consistent.
    ''' </summary>
    Private Sub txtHraReceived5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHraReceived5.TextChanged, txtCommissionAsFixedPercentageOfTurnOver5.TextChanged, _
                           txtDearnessAllowance5.TextChanged, txtBasicSalary5.TextChanged, txtTaxHRA5.TextChanged, txtRentPaid5.TextChanged, txtExmpHRA5.TextChanged
        If IsFormLoaded = True Then

            If sender.name.ToString.Contains("ddlistCitytypes") = False Then
                ' Cleanup runs when IsNumeric rejects the text or the pattern finds a lowercase
                ' letter or symbol. For example, "1e5" contains the lowercase e, so whatever
                ' IsNumeric says, it is cleaned to "15"; "2500.75" matches nothing and is left as
                ' typed.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim tt As New ClsSalaryCalculation.AllowancesCalculation
            Dim tt1 As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The cleanup above strips the minus sign from a box edited after load, so -3000 typed
            ' as basic salary is summed here as 3000.
            Dim BandSalary As Double = CheckNumericValue(txtBasicSalary5.Text) + CheckNumericValue(txtDearnessAllowance5.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver5.Text)
            tt1 = tt.HouseRentAllowance(BandSalary, CheckNumericValue(txtHraReceived5.Text), CheckNumericValue(txtRentPaid5.Text), ddlistCitytypes5.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ' These stores run on every change to any row 5 box, so after each run slot 4 mirrors
            ' all six row inputs, not only the one edited.
            ClientAllowanceHRDetails.txtHraReceived(4) = CheckNumericValue(txtHraReceived5.Text)
            ClientAllowanceHRDetails.txtRentPaid(4) = CheckNumericValue(txtRentPaid5.Text)
            ClientAllowanceHRDetails.txtBasicSalary(4) = CheckNumericValue(txtBasicSalary5.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(4) = CheckNumericValue(txtDearnessAllowance5.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(4) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver5.Text)
            ClientAllowanceHRDetails.ddlistCitytypes(4) = ddlistCitytypes5.SelectedIndex
            ' The results overwrite txtExmpHRA5 and txtTaxHRA5 on every run, so these boxes act as
            ' outputs even though they accept typing.
            txtExmpHRA5.Text = tt1.ExemptedAllowance
            txtTaxHRA5.Text = tt1.TaxableAllowance
            ClientAllowanceHRDetails.txtExmpHRA(4) = CheckNumericValue(txtExmpHRA5.Text)
            ClientAllowanceHRDetails.txtTaxHRA(4) = CheckNumericValue(txtTaxHRA5.Text)
            tt = Nothing
            tt1 = Nothing
            ' Totals are refreshed once per handler run, and nested runs raised by the result
            ' writes above call SumAllFields again.
            SumAllFields()
        End If
    End Sub

    ''' <summary>
    ''' Row 6 handler, storing into slot 5 of each ClientAllowanceHRDetails array.
    ''' </summary>
    Private Sub txtHraReceived6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHraReceived6.TextChanged, txtCommissionAsFixedPercentageOfTurnOver6.TextChanged, _
                           txtDearnessAllowance6.TextChanged, txtBasicSalary6.TextChanged, txtTaxHRA6.TextChanged, txtRentPaid6.TextChanged, txtExmpHRA6.TextChanged
        If IsFormLoaded = True Then

            If sender.name.ToString.Contains("ddlistCitytypes") = False Then
                ' Commas and spaces count as runs of non-word characters and are removed, so
                ' "1,20,000" becomes "120000" before CheckNumericValue sees it.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim tt As New ClsSalaryCalculation.AllowancesCalculation
            Dim tt1 As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' With basic 25000, dearness allowance 2500 and commission 500, the band salary for
            ' row 6 is 28000.
            Dim BandSalary As Double = CheckNumericValue(txtBasicSalary6.Text) + CheckNumericValue(txtDearnessAllowance6.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver6.Text)
            ' gCurrentFinyear and SalaryObject.regime115BAC are read on every call, so the split
            ' is computed for the year and regime flag in force at the moment of the change, not
            ' when the row was first filled.
            tt1 = tt.HouseRentAllowance(BandSalary, CheckNumericValue(txtHraReceived6.Text), CheckNumericValue(txtRentPaid6.Text), ddlistCitytypes6.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ClientAllowanceHRDetails.txtHraReceived(5) = CheckNumericValue(txtHraReceived6.Text)
            ClientAllowanceHRDetails.txtRentPaid(5) = CheckNumericValue(txtRentPaid6.Text)
            ClientAllowanceHRDetails.txtBasicSalary(5) = CheckNumericValue(txtBasicSalary6.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(5) = CheckNumericValue(txtDearnessAllowance6.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(5) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver6.Text)
            ClientAllowanceHRDetails.ddlistCitytypes(5) = ddlistCitytypes6.SelectedIndex
            ' The exempt value is written before the taxable one. A nested run raised by the first
            ' write recalculates the whole row before the taxable box here is set.
            txtExmpHRA6.Text = tt1.ExemptedAllowance
            txtTaxHRA6.Text = tt1.TaxableAllowance
            ClientAllowanceHRDetails.txtExmpHRA(5) = CheckNumericValue(txtExmpHRA6.Text)
            ClientAllowanceHRDetails.txtTaxHRA(5) = CheckNumericValue(txtTaxHRA6.Text)
            tt = Nothing
            tt1 = Nothing
            ' Called last, after slot 5 holds both the inputs and the computed split for row 6.
            SumAllFields()
        End If
    End Sub

    ''' <summary>
    ''' Row 7 handler, storing into slot 6.
    ''' </summary>
    Private Sub txtHraReceived7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHraReceived7.TextChanged, txtCommissionAsFixedPercentageOfTurnOver7.TextChanged, _
                          txtDearnessAllowance7.TextChanged, txtBasicSalary7.TextChanged, txtTaxHRA7.TextChanged, txtRentPaid7.TextChanged, txtExmpHRA7.TextChanged
        If IsFormLoaded = True Then

            If sender.name.ToString.Contains("ddlistCitytypes") = False Then
                ' Only the box that raised the event is cleaned. The other row 7 boxes are read
                ' through CheckNumericValue as they stand.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim tt As New ClsSalaryCalculation.AllowancesCalculation
            Dim tt1 As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Each part is converted on its own, so a box that CheckNumericValue cannot read adds
            ' whatever that function returns for it instead of stopping the sum.
            Dim BandSalary As Double = CheckNumericValue(txtBasicSalary7.Text) + CheckNumericValue(txtDearnessAllowance7.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver7.Text)
            tt1 = tt.HouseRentAllowance(BandSalary, CheckNumericValue(txtHraReceived7.Text), CheckNumericValue(txtRentPaid7.Text), ddlistCitytypes7.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ClientAllowanceHRDetails.txtHraReceived(6) = CheckNumericValue(txtHraReceived7.Text)
            ClientAllowanceHRDetails.txtRentPaid(6) = CheckNumericValue(txtRentPaid7.Text)
            ClientAllowanceHRDetails.txtBasicSalary(6) = CheckNumericValue(txtBasicSalary7.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(6) = CheckNumericValue(txtDearnessAllowance7.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(6) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver7.Text)
            ' The city type index is stored with the amounts, so the slot records which list entry
            ' the split was computed with.
            ClientAllowanceHRDetails.ddlistCitytypes(6) = ddlistCitytypes7.SelectedIndex
            txtExmpHRA7.Text = tt1.ExemptedAllowance
            txtTaxHRA7.Text = tt1.TaxableAllowance
            ClientAllowanceHRDetails.txtExmpHRA(6) = CheckNumericValue(txtExmpHRA7.Text)
            ClientAllowanceHRDetails.txtTaxHRA(6) = CheckNumericValue(txtTaxHRA7.Text)
            tt = Nothing
            tt1 = Nothing
            ' Runs once the row 7 slot is complete, so the totals reflect this edit.
            SumAllFields()
        End If
    End Sub

    ''' <summary>
    ''' Row 8 handler, storing into slot 7.
    ''' </summary>
    Private Sub txtHraReceived8_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHraReceived8.TextChanged, txtCommissionAsFixedPercentageOfTurnOver8.TextChanged, _
                          txtDearnessAllowance8.TextChanged, txtBasicSalary8.TextChanged, txtTaxHRA8.TextChanged, txtRentPaid8.TextChanged, txtExmpHRA8.TextChanged
        If IsFormLoaded = True Then

            If sender.name.ToString.Contains("ddlistCitytypes") = False Then
                ' A stray trailing space, as in "800 ", matches the non-word pattern and is
                ' dropped, leaving "800".
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim tt As New ClsSalaryCalculation.AllowancesCalculation
            Dim tt1 As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            Dim BandSalary As Double = CheckNumericValue(txtBasicSalary8.Text) + CheckNumericValue(txtDearnessAllowance8.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver8.Text)
            ' The same HouseRentAllowance call as the other rows, fed from the row 8 boxes and
            ' ddlistCitytypes8.
            tt1 = tt.HouseRentAllowance(BandSalary, CheckNumericValue(txtHraReceived8.Text), CheckNumericValue(txtRentPaid8.Text), ddlistCitytypes8.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ClientAllowanceHRDetails.txtHraReceived(7) = CheckNumericValue(txtHraReceived8.Text)
            ClientAllowanceHRDetails.txtRentPaid(7) = CheckNumericValue(txtRentPaid8.Text)
            ClientAllowanceHRDetails.txtBasicSalary(7) = CheckNumericValue(txtBasicSalary8.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(7) = CheckNumericValue(txtDearnessAllowance8.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(7) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver8.Text)
            ' Slot 7 gets the row 8 city type index, which is the same raw SelectedIndex passed to
            ' the calculation above.
            ClientAllowanceHRDetails.ddlistCitytypes(7) = ddlistCitytypes8.SelectedIndex
            txtExmpHRA8.Text = tt1.ExemptedAllowance
            txtTaxHRA8.Text = tt1.TaxableAllowance
            ClientAllowanceHRDetails.txtExmpHRA(7) = CheckNumericValue(txtExmpHRA8.Text)
            ClientAllowanceHRDetails.txtTaxHRA(7) = CheckNumericValue(txtTaxHRA8.Text)
            tt = Nothing
            tt1 = Nothing
            ' Totals are refreshed after slot 7 is written.
            SumAllFields()
        End If
    End Sub

    ''' <summary>
    ''' Row 9 handler, storing into slot 8.
    ''' </summary>
    Private Sub txtHraReceived9_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHraReceived9.TextChanged, txtCommissionAsFixedPercentageOfTurnOver9.TextChanged, _
                         txtDearnessAllowance9.TextChanged, txtBasicSalary9.TextChanged, txtTaxHRA9.TextChanged, txtRentPaid9.TextChanged, txtExmpHRA9.TextChanged
        If IsFormLoaded = True Then

            If sender.name.ToString.Contains("ddlistCitytypes") = False Then
                ' An entry made only of symbols, such as "--", is cleaned to an empty string, and
                ' the result then depends on what CheckNumericValue returns for empty text.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim tt As New ClsSalaryCalculation.AllowancesCalculation
            Dim tt1 As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' For example, basic 18000 and dearness allowance 1800 with a commission box holding 0
            ' give a band salary of 19800.
            Dim BandSalary As Double = CheckNumericValue(txtBasicSalary9.Text) + CheckNumericValue(txtDearnessAllowance9.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver9.Text)
            tt1 = tt.HouseRentAllowance(BandSalary, CheckNumericValue(txtHraReceived9.Text), CheckNumericValue(txtRentPaid9.Text), ddlistCitytypes9.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ClientAllowanceHRDetails.txtHraReceived(8) = CheckNumericValue(txtHraReceived9.Text)
            ClientAllowanceHRDetails.txtRentPaid(8) = CheckNumericValue(txtRentPaid9.Text)
            ClientAllowanceHRDetails.txtBasicSalary(8) = CheckNumericValue(txtBasicSalary9.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(8) = CheckNumericValue(txtDearnessAllowance9.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(8) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver9.Text)
            ' The city type index is stored in slot 8 alongside the amounts for row 9.
            ClientAllowanceHRDetails.ddlistCitytypes(8) = ddlistCitytypes9.SelectedIndex
            txtExmpHRA9.Text = tt1.ExemptedAllowance
            txtTaxHRA9.Text = tt1.TaxableAllowance
            ClientAllowanceHRDetails.txtExmpHRA(8) = CheckNumericValue(txtExmpHRA9.Text)
            ClientAllowanceHRDetails.txtTaxHRA(8) = CheckNumericValue(txtTaxHRA9.Text)
            tt = Nothing
            tt1 = Nothing
            ' Called after slot 8 is complete.
            SumAllFields()
        End If
    End Sub

    ''' <summary>
    ''' Row 10 handler, storing into slot 9.
    ''' </summary>
    Private Sub txtHraReceived10_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHraReceived10.TextChanged, txtCommissionAsFixedPercentageOfTurnOver10.TextChanged, _
                           txtDearnessAllowance10.TextChanged, txtBasicSalary10.TextChanged, txtTaxHRA10.TextChanged, txtRentPaid10.TextChanged, txtExmpHRA10.TextChanged
        If IsFormLoaded = True Then

            If sender.name.ToString.Contains("ddlistCitytypes") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim tt As New ClsSalaryCalculation.AllowancesCalculation
            Dim tt1 As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Band salary for row 10 is built from the three boxes ending in 10 only; no other
            ' row's values enter this sum.
            Dim BandSalary As Double = CheckNumericValue(txtBasicSalary10.Text) + CheckNumericValue(txtDearnessAllowance10.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver10.Text)
            tt1 = tt.HouseRentAllowance(BandSalary, CheckNumericValue(txtHraReceived10.Text), CheckNumericValue(txtRentPaid10.Text), ddlistCitytypes10.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ClientAllowanceHRDetails.txtHraReceived(9) = CheckNumericValue(txtHraReceived10.Text)
            ClientAllowanceHRDetails.txtRentPaid(9) = CheckNumericValue(txtRentPaid10.Text)
            ClientAllowanceHRDetails.txtBasicSalary(9) = CheckNumericValue(txtBasicSalary10.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(9) = CheckNumericValue(txtDearnessAllowance10.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(9) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver10.Text)
            ' Slot 9 holds the row 10 city type index.
            ClientAllowanceHRDetails.ddlistCitytypes(9) = ddlistCitytypes10.SelectedIndex
            txtExmpHRA10.Text = tt1.ExemptedAllowance
            txtTaxHRA10.Text = tt1.TaxableAllowance
            ClientAllowanceHRDetails.txtExmpHRA(9) = CheckNumericValue(txtExmpHRA10.Text)
            ClientAllowanceHRDetails.txtTaxHRA(9) = CheckNumericValue(txtTaxHRA10.Text)
            tt = Nothing
            tt1 = Nothing
            ' Totals are refreshed after slot 9 is written.
            SumAllFields()
        End If
    End Sub

    ''' <summary>
    ''' Row 11 handler, storing into slot 10.
    ''' </summary>
    Private Sub txtHraReceived11_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHraReceived11.TextChanged, txtCommissionAsFixedPercentageOfTurnOver11.TextChanged, _
                           txtDearnessAllowance11.TextChanged, txtBasicSalary11.TextChanged, txtTaxHRA11.TextChanged, txtRentPaid11.TextChanged, txtExmpHRA11.TextChanged
        If IsFormLoaded = True Then

            If sender.name.ToString.Contains("ddlistCitytypes") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Dim tt As New ClsSalaryCalculation.AllowancesCalculation
            Dim tt1 As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            Dim BandSalary As Double = CheckNumericValue(txtBasicSalary11.Text) + CheckNumericValue(txtDearnessAllowance11.Text) + CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver11.Text)
            ' Row 11 passes ddlistCitytypes11.SelectedIndex along with the shared year and regime
            ' values, exactly as the other rows do.
            tt1 = tt.HouseRentAllowance(BandSalary, CheckNumericValue(txtHraReceived11.Text), CheckNumericValue(txtRentPaid11.Text), ddlistCitytypes11.SelectedIndex, gCurrentFinyear, SalaryObject.regime115BAC)
            ClientAllowanceHRDetails.txtHraReceived(10) = CheckNumericValue(txtHraReceived11.Text)
            ClientAllowanceHRDetails.txtRentPaid(10) = CheckNumericValue(txtRentPaid11.Text)
            ClientAllowanceHRDetails.txtBasicSalary(10) = CheckNumericValue(txtBasicSalary11.Text)
            ClientAllowanceHRDetails.txtDearnessAllowance(10) = CheckNumericValue(txtDearnessAllowance11.Text)
            ClientAllowanceHRDetails.txtCommissionAsFixedPercentageOfTurnOver(10) = CheckNumericValue(txtCommissionAsFixedPercentageOfTurnOver11.Text)
            ' Slot 10 is the highest slot written here, so each ClientAllowanceHRDetails array
            ' needs at least 11 elements for row 11 to store without an IndexOutOfRangeException.
            ClientAllowanceHRDetails.ddlistCitytypes(10) = ddlistCitytypes11.SelectedIndex
            txtExmpHRA11.Text = tt1.ExemptedAllowance
            txtTaxHRA11.Text = tt1.TaxableAllowance
            ClientAllowanceHRDetails.txtExmpHRA(10) = CheckNumericValue(txtExmpHRA11.Text)
            ClientAllowanceHRDetails.txtTaxHRA(10) = CheckNumericValue(txtTaxHRA11.Text)
            tt = Nothing
            tt1 = Nothing
            ' Runs last for row 11, once slot 10 holds both the inputs and the exempt and taxable
            ' results.
            SumAllFields()
        End If
    End Sub

End Class
