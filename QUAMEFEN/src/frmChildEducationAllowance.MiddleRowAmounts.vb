' Recomputes one month of children's education allowance whenever the amount typed for any of
' months 11 to 20 changes. Once IsFormLoaded is true, each handler cleans the typed text and
' stores the amount and the child count from the matching list at index N-1 of the
' ChildrenEducationAllowanceDetails2021 arrays. It then asks
' AllowancesCalculation.ChildrenEducationAllowance for the exempt and taxable split and shows the
' split in the month's txtEA and txtTA boxes. Those figures are read back into the same arrays,
' the month's computed flag is cleared, and OtherSumFunc refreshes the totals. Index 19 is the
' highest one written, so every array needs at least twenty slots.
Imports System.Text.RegularExpressions
Imports DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation

Partial Public Class frmChildEducationAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles edits to the month-11 amount. Months 11 to 20 each have a copy of these steps that
    ''' differs only in control suffix and array index, so a change to one must be made in all ten.
    ''' </summary>
    Private Sub txtAllowanceReceived11_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived11.TextChanged

        ' Nothing runs until IsFormLoaded is true, so text set before then leaves the stored
        ' arrays and totals untouched.
        If IsFormLoaded Then
            ' sender is typed Object, so Name and Text are resolved by late binding at run time.
            ' For the box in the Handles clause the name never contains ddlNoOfChildren, so the
            ' cleaning check below is reached on every edit after load.
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                ' The pattern drops lowercase letters and every run of non-word characters but the point, which
                ' includes commas and spaces; "1,250.75" becomes "1250.75".
                ' Writing the result back raises TextChanged again when the text changes, so the
                ' rest of this body runs again inside that nested call.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Month 11 lives at index 10: the arrays are zero-based and each box number is one
            ' more than its index.
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(10) = CheckNumericValue(txtAllowanceReceived11.Text)
            ' The selected position is taken as the number of children, so the list order must
            ' match the count. No selection gives -1, which is stored and passed on unchanged.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(10) = CDbl(ddlNoOfChildren11.SelectedIndex)
            ' A fresh calculator is built on every edit, so nothing from an earlier month carries
            ' over.
            Dim objAllowancesCalculation As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            ' Only the ExemptedAllowance and TaxableAllowance of the object returned by the call
            ' below are read.
            Dim HRAValue As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The split also depends on gCurrentFinyear and SalaryObject.regime115BAC, so changing
            ' either leaves this month's figures as they were until this handler runs again.
            HRAValue = objAllowancesCalculation.ChildrenEducationAllowance(ddlNoOfChildren11.SelectedIndex, CheckNumericValue(txtAllowanceReceived11.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA11.Text = HRAValue.ExemptedAllowance
            txtTA11.Text = HRAValue.TaxableAllowance
            ' The stored figures are read back from the text boxes rather than from HRAValue, so
            ' they are whatever the boxes show after CheckNumericValue; the boxes must be filled
            ' first.
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(10) = CheckNumericValue(txtEA11.Text)
            ' Amount, count, exempt and taxable all use index 10, so the four arrays stay aligned
            ' by month.
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(10) = CheckNumericValue(txtTA11.Text)
            ' Every edit here clears the computed flag for this month.
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(10) = False
            ' Totals are summed last so they take in this month's new exempt and taxable figures.
            OtherSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 11, for month 12 at array index 11.
    ''' </summary>
    Private Sub txtAllowanceReceived12_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived12.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                ' Worked case: typing "12.5kg" makes IsNumeric false, so the text becomes
                ' CheckNumericValue("12.5"). When that differs from the box, the assignment raises
                ' this handler again. The nested run finds clean text, stores and totals. This
                ' outer run then stores and totals once more from the same text.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(11) = CheckNumericValue(txtAllowanceReceived12.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(11) = CDbl(ddlNoOfChildren12.SelectedIndex)
            Dim objAllowancesCalculation As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Both arguments are read again from the controls, not from the arrays just written,
            ' so they match the stored values because they come from the same controls a moment
            ' earlier.
            HRAValue = objAllowancesCalculation.ChildrenEducationAllowance(ddlNoOfChildren12.SelectedIndex, CheckNumericValue(txtAllowanceReceived12.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA12.Text = HRAValue.ExemptedAllowance
            txtTA12.Text = HRAValue.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(11) = CheckNumericValue(txtEA12.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(11) = CheckNumericValue(txtTA12.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(11) = False
            ' TextChanged fires on each change to the text, so typing "1500" runs this whole
            ' chain, including OtherSumFunc, four times: for "1", "15", "150" and "1500".
            OtherSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 11, for month 13 at array index 12.
    ''' </summary>
    Private Sub txtAllowanceReceived13_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived13.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                ' OrElse evaluates the pattern only for text that IsNumeric accepts. That is how
                ' text such as " 450", which can pass IsNumeric, still has its space matched and
                ' removed to give "450".
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(12) = CheckNumericValue(txtAllowanceReceived13.Text)
            ' CDbl turns the Integer position into a Double before storing, so position 2 is
            ' stored as 2.0.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(12) = CDbl(ddlNoOfChildren13.SelectedIndex)
            Dim objAllowancesCalculation As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The count argument is SelectedIndex itself, passed without conversion, so it is the
            ' same number just stored in MonthlyNumberOfChildren(12).
            HRAValue = objAllowancesCalculation.ChildrenEducationAllowance(ddlNoOfChildren13.SelectedIndex, CheckNumericValue(txtAllowanceReceived13.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA13.Text = HRAValue.ExemptedAllowance
            txtTA13.Text = HRAValue.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(12) = CheckNumericValue(txtEA13.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(12) = CheckNumericValue(txtTA13.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(12) = False
            ' Totals are refreshed only after index 12's flag is cleared, so OtherSumFunc runs
            ' with this month fully written.
            OtherSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Same steps as month 11, for month 14 at array index 13.
    ''' </summary>
    Private Sub txtAllowanceReceived14_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived14.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                ' Text that is already numeric and has no characters the pattern matches is left
                ' exactly as typed. Only a cleaned amount is written back to the box.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If


            ' Month 14 uses index 13. In every handler here the index is the box suffix minus one.
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(13) = CheckNumericValue(txtAllowanceReceived14.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(13) = CDbl(ddlNoOfChildren14.SelectedIndex)
            Dim objAllowancesCalculation As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' gCurrentFinyear is read when the call is made, so the same amount gets the split for
            ' whichever year is current when this line runs.
            HRAValue = objAllowancesCalculation.ChildrenEducationAllowance(ddlNoOfChildren14.SelectedIndex, CheckNumericValue(txtAllowanceReceived14.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA14.Text = HRAValue.ExemptedAllowance
            txtTA14.Text = HRAValue.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(13) = CheckNumericValue(txtEA14.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(13) = CheckNumericValue(txtTA14.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(13) = False
            OtherSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 11, for month 15 at array index 14.
    ''' </summary>
    Private Sub txtAllowanceReceived15_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived15.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' If cleaning raised a nested run, that run has already written index 14; this write
            ' stores the same box text again.
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(14) = CheckNumericValue(txtAllowanceReceived15.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(14) = CDbl(ddlNoOfChildren15.SelectedIndex)
            Dim objAllowancesCalculation As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' SalaryObject.regime115BAC is read at call time and passed through unchanged, just as
            ' the year is.
            HRAValue = objAllowancesCalculation.ChildrenEducationAllowance(ddlNoOfChildren15.SelectedIndex, CheckNumericValue(txtAllowanceReceived15.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA15.Text = HRAValue.ExemptedAllowance
            txtTA15.Text = HRAValue.TaxableAllowance

            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(14) = CheckNumericValue(txtEA15.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(14) = CheckNumericValue(txtTA15.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(14) = False
            OtherSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 11, for month 16 at array index 15.
    ''' </summary>
    Private Sub txtAllowanceReceived16_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived16.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                ' Digits and the point are never removed by this pattern, so an amount such as
                ' "12.50" survives the replace unchanged.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(15) = CheckNumericValue(txtAllowanceReceived16.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(15) = CDbl(ddlNoOfChildren16.SelectedIndex)
            Dim objAllowancesCalculation As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The list and the box are read directly, so a count changed in ddlNoOfChildren16
            ' after the last amount edit reaches this month's figures only when this handler next
            ' runs.
            HRAValue = objAllowancesCalculation.ChildrenEducationAllowance(ddlNoOfChildren16.SelectedIndex, CheckNumericValue(txtAllowanceReceived16.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA16.Text = HRAValue.ExemptedAllowance
            txtTA16.Text = HRAValue.TaxableAllowance

            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(15) = CheckNumericValue(txtEA16.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(15) = CheckNumericValue(txtTA16.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(15) = False
            OtherSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 11, for month 17 at array index 16.
    ''' </summary>
    Private Sub txtAllowanceReceived17_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived17.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 16 is written before the calculator is built, so the month's amount and count
            ' are already stored even if the call below throws.
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(16) = CheckNumericValue(txtAllowanceReceived17.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(16) = CDbl(ddlNoOfChildren17.SelectedIndex)
            Dim objAllowancesCalculation As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            HRAValue = objAllowancesCalculation.ChildrenEducationAllowance(ddlNoOfChildren17.SelectedIndex, CheckNumericValue(txtAllowanceReceived17.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            ' If the call throws, txtEA17 and txtTA17 keep their earlier figures, and indexes 16
            ' of the exempt and taxable arrays keep their old values.
            txtEA17.Text = HRAValue.ExemptedAllowance
            txtTA17.Text = HRAValue.TaxableAllowance

            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(16) = CheckNumericValue(txtEA17.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(16) = CheckNumericValue(txtTA17.Text)
            ' A nested run from cleaning also clears this flag; clearing it twice still leaves it
            ' False.
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(16) = False
            OtherSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 11, for month 18 at array index 17.
    ''' </summary>
    Private Sub txtAllowanceReceived18_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived18.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Month 18 sits at index 17 of every array written below.
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(17) = CheckNumericValue(txtAllowanceReceived18.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(17) = CDbl(ddlNoOfChildren18.SelectedIndex)
            Dim objAllowancesCalculation As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            HRAValue = objAllowancesCalculation.ChildrenEducationAllowance(ddlNoOfChildren18.SelectedIndex, CheckNumericValue(txtAllowanceReceived18.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA18.Text = HRAValue.ExemptedAllowance
            txtTA18.Text = HRAValue.TaxableAllowance

            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(17) = CheckNumericValue(txtEA18.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(17) = CheckNumericValue(txtTA18.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(17) = False
            ' Each handler calls OtherSumFunc once per run, so an edit that is cleaned and
            ' re-enters the handler calls it twice.
            OtherSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 11, for month 19 at array index 18.
    ''' </summary>
    Private Sub txtAllowanceReceived19_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived19.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(18) = CheckNumericValue(txtAllowanceReceived19.Text)
            ' The amount and count for month 19 both land at index 18 before the call, keeping the
            ' stored inputs in step with the inputs passed below.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(18) = CDbl(ddlNoOfChildren19.SelectedIndex)
            Dim objAllowancesCalculation As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            HRAValue = objAllowancesCalculation.ChildrenEducationAllowance(ddlNoOfChildren19.SelectedIndex, CheckNumericValue(txtAllowanceReceived19.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA19.Text = HRAValue.ExemptedAllowance
            ' The taxable box is filled right after the exempt box, so both read-backs below see
            ' the result of this call.
            txtTA19.Text = HRAValue.TaxableAllowance

            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(18) = CheckNumericValue(txtEA19.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(18) = CheckNumericValue(txtTA19.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(18) = False
            OtherSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 11, for month 20 at array index 19, the last month handled here.
    ''' </summary>
    Private Sub txtAllowanceReceived20_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived20.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 19 is the highest written by these handlers; a shorter array throws
            ' IndexOutOfRangeException here on the first edit after load.
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(19) = CheckNumericValue(txtAllowanceReceived20.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(19) = CDbl(ddlNoOfChildren20.SelectedIndex)
            Dim objAllowancesCalculation As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' As in every month here, the third argument is False.
            HRAValue = objAllowancesCalculation.ChildrenEducationAllowance(ddlNoOfChildren20.SelectedIndex, CheckNumericValue(txtAllowanceReceived20.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA20.Text = HRAValue.ExemptedAllowance
            txtTA20.Text = HRAValue.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(19) = CheckNumericValue(txtEA20.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(19) = CheckNumericValue(txtTA20.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(19) = False
            ' OtherSumFunc is the last step, so the totals take in month 20 only after its exempt,
            ' taxable and flag values are in place.
            OtherSumFunc()
        End If
    End Sub


End Class
