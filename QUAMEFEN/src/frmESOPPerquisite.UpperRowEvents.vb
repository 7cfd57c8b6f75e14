' Eleven TextChanged handlers keep eleven rows of five text boxes in step with the shared
' ESOPPerquisiteDetailss arrays, with row N writing slot N-1. Each handler first strips stray
' characters from the numeric box that changed. It then copies the row's price, name, fair-market
' value and share count into the arrays and asks PerquisiteCalculation.CalculateESOPPerqusite for
' the taxable amount, which it shows in the row's txtTP box. That amount is read back from the box
' into MonthlyPerquisiteValue and the row's computed flag is cleared. EsopSumFunc runs last, so it
' sees the row just written, and nothing happens until IsFormLoaded is true.
Imports System.Text.RegularExpressions
Imports QUAMEFEN.DataAccessLayer
Imports QUAMEFEN.DataAccessLayer.ClsSalaryCalculation
Imports Telerik.WinControls.UI

Partial Public Class frmESOPPerquisite
    Inherits RadForm

    ''' <summary>
    ''' Handles all five boxes of row 1, including the output box txtTP1, so a value typed into
    ''' txtTP1 is cleaned and then overwritten by the computed amount within the same call. Row 1
    ''' owns index 0 of every array.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, txtAmoRec1.TextChanged, NOP1.TextChanged, txtTP1.TextChanged, txtAmountSpent1.TextChanged

        ' Changes raised before IsFormLoaded becomes true are ignored completely, with no
        ' cleaning, no array writes and no recalculation.
        If Me.IsFormLoaded Then


            ' Name fields keep free text. Every other field has lowercase letters and non-word
            ' characters but the point removed by the pattern, then goes through CheckNumericValue. sender is
            ' Object, so .name and .Text are late-bound. Assigning Text raises TextChanged again,
            ' so this handler re-enters until the cleaned text equals what the box already holds.
            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Every field is re-read from its box on each call, not only the sender, so the row's
            ' slots reflect all five boxes together. The mapping is: txtSalary1 to the price per
            ' share given to the employee, txtAmoRec1 to the fair-market value and txtAmountSpent1
            ' to the share count.
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(0) = CheckNumericValue(txtSalary1.Text)
            ' The name is stored raw, without CheckNumericValue, matching the NOP exemption in the
            ' cleaning step.
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(0) = NOP1.Text
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(0) = CheckNumericValue(txtAmoRec1.Text)
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(0) = CheckNumericValue(txtAmountSpent1.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Arguments go in the order fair-market value, price given to the employee, share
            ' count, which is not the order the boxes are stored above. All three are numbers, so
            ' swapping two of them would change the result without any error.
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec1.Text), CheckNumericValue(txtSalary1.Text), CheckNumericValue(txtAmountSpent1.Text))
            ' Writing txtTP1 raises TextChanged for this same handler because txtTP1 is in its
            ' Handles list. The nested call reads unchanged inputs, so it produces the same amount
            ' and the same writes before control returns here.
            txtTP1.Text = objPerk.TaxableAmount
            ' MonthlyPerquisiteValue is taken from the box text through CheckNumericValue rather
            ' than from objPerk directly, so it holds whatever the displayed string converts back
            ' to.
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
            ' Any edit to the row marks its perquisite as not computed, including an edit made
            ' only to the name.
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(0) = False
            ' EsopSumFunc comes last so it reads slot 0 after all of this row's fields and the new
            ' value have been stored.
            EsopSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 2 owns index 1 and follows the same flow as row 1, with txtTP2 again serving as both an
    ''' event source and the output.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, txtAmoRec2.TextChanged, NOP2.TextChanged, txtTP2.TextChanged, txtAmountSpent2.TextChanged

        If Me.IsFormLoaded Then


            ' Whatever IsNumeric says, a comma or minus sign matches the pattern, so "1,250.50"
            ' goes to CheckNumericValue as "1250.50" and "-40" goes as "40". Uppercase letters and
            ' underscores are word characters, so "12E" passes the pattern untouched and reaches
            ' CheckNumericValue only because IsNumeric rejects it.
            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(1) = CheckNumericValue(txtSalary2.Text)
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(1) = NOP2.Text
            ' Rows 2 to 11 store the share count before the fair-market value, the reverse of row
            ' 1. The assignments are independent, so the order has no effect.
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(1) = CheckNumericValue(txtAmountSpent2.Text)
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(1) = CheckNumericValue(txtAmoRec2.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The three arguments are read again from the boxes, not from the array slots just
            ' written, so any change to CheckNumericValue affects the stored slots and the
            ' calculation alike.
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec2.Text), CheckNumericValue(txtSalary2.Text), CheckNumericValue(txtAmountSpent2.Text))
            ' The string form of TaxableAmount is both what the user sees and what is read back
            ' into MonthlyPerquisiteValue.
            txtTP2.Text = objPerk.TaxableAmount
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(1) = False
            EsopSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 3 maps to index 2 of each array.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtSalary3.TextChanged, txtAmoRec3.TextChanged, NOP3.TextChanged, txtTP3.TextChanged, txtAmountSpent3.TextChanged

        If Me.IsFormLoaded Then


            ' The test looks at sender.name, so only the row's NOP box escapes cleaning. An edit
            ' to txtTP3 is cleaned and then replaced by the computed amount a few steps later.
            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(2) = CheckNumericValue(txtSalary3.Text)
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(2) = NOP3.Text
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(2) = CheckNumericValue(txtAmountSpent3.Text)
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(2) = CheckNumericValue(txtAmoRec3.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Every row passes the same three inputs in the same order, so a change to this
            ' method's parameters needs the same edit in all eleven handlers.
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec3.Text), CheckNumericValue(txtSalary3.Text), CheckNumericValue(txtAmountSpent3.Text))
            txtTP3.Text = objPerk.TaxableAmount
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(2) = False
            EsopSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 4 writes index 3.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtSalary4.TextChanged, txtAmoRec4.TextChanged, NOP4.TextChanged, txtTP4.TextChanged, txtAmountSpent4.TextChanged

        If Me.IsFormLoaded Then


            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(3) = CheckNumericValue(txtSalary4.Text)
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(3) = NOP4.Text
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(3) = CheckNumericValue(txtAmountSpent4.Text)
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(3) = CheckNumericValue(txtAmoRec4.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec4.Text), CheckNumericValue(txtSalary4.Text), CheckNumericValue(txtAmountSpent4.Text))
            txtTP4.Text = objPerk.TaxableAmount

            ' Slot 3 of MonthlyPerquisiteValue comes from the text of txtTP4, not from objPerk, as
            ' in every other row.
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(3) = False
            EsopSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 5 writes index 4.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtSalary5.TextChanged, txtAmoRec5.TextChanged, NOP5.TextChanged, txtTP5.TextChanged, txtAmountSpent5.TextChanged

        If Me.IsFormLoaded Then


            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(4) = CheckNumericValue(txtSalary5.Text)
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(4) = NOP5.Text
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(4) = CheckNumericValue(txtAmountSpent5.Text)
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(4) = CheckNumericValue(txtAmoRec5.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' When the boxes are empty or non-numeric, the calculation receives whatever
            ' CheckNumericValue returns for them, because this handler adds no check of its own.
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec5.Text), CheckNumericValue(txtSalary5.Text), CheckNumericValue(txtAmountSpent5.Text))
            txtTP5.Text = objPerk.TaxableAmount
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(4) = False

            ' When writing txtTP5 changes its text, one edit runs EsopSumFunc twice: once in the
            ' nested call and once here.
            EsopSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 6 writes index 5.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtSalary6.TextChanged, txtAmoRec6.TextChanged, NOP6.TextChanged, txtTP6.TextChanged, txtAmountSpent6.TextChanged

        If Me.IsFormLoaded Then


            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(5) = CheckNumericValue(txtSalary6.Text)
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(5) = NOP6.Text
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(5) = CheckNumericValue(txtAmountSpent6.Text)
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(5) = CheckNumericValue(txtAmoRec6.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec6.Text), CheckNumericValue(txtSalary6.Text), CheckNumericValue(txtAmountSpent6.Text))
            txtTP6.Text = objPerk.TaxableAmount
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(5) = False

            EsopSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 7 writes index 6.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtSalary7.TextChanged, txtAmoRec7.TextChanged, NOP7.TextChanged, txtTP7.TextChanged, txtAmountSpent7.TextChanged

        If Me.IsFormLoaded Then


            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(6) = CheckNumericValue(txtSalary7.Text)
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(6) = NOP7.Text
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(6) = CheckNumericValue(txtAmountSpent7.Text)
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(6) = CheckNumericValue(txtAmoRec7.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec7.Text), CheckNumericValue(txtSalary7.Text), CheckNumericValue(txtAmountSpent7.Text))
            ' As in each row, the displayed taxable amount replaces whatever was typed into
            ' txtTP7, so that box does not keep a hand-entered value after any edit in the row.
            txtTP7.Text = objPerk.TaxableAmount
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(6) = False
            EsopSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 8 writes index 7.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtSalary8.TextChanged, txtAmoRec8.TextChanged, NOP8.TextChanged, txtTP8.TextChanged, txtAmountSpent8.TextChanged

        If Me.IsFormLoaded Then


            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(7) = CheckNumericValue(txtSalary8.Text)
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(7) = NOP8.Text
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(7) = CheckNumericValue(txtAmountSpent8.Text)
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(7) = CheckNumericValue(txtAmoRec8.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec8.Text), CheckNumericValue(txtSalary8.Text), CheckNumericValue(txtAmountSpent8.Text))
            txtTP8.Text = objPerk.TaxableAmount
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(7) = False
            EsopSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 9 writes index 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtSalary9.TextChanged, txtAmoRec9.TextChanged, NOP9.TextChanged, txtTP9.TextChanged, txtAmountSpent9.TextChanged

        If Me.IsFormLoaded Then


            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(8) = CheckNumericValue(txtSalary9.Text)
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(8) = NOP9.Text
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(8) = CheckNumericValue(txtAmountSpent9.Text)
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(8) = CheckNumericValue(txtAmoRec9.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec9.Text), CheckNumericValue(txtSalary9.Text), CheckNumericValue(txtAmountSpent9.Text))
            txtTP9.Text = objPerk.TaxableAmount
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(8) = False
            EsopSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 10 writes index 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtSalary10.TextChanged, txtAmoRec10.TextChanged, NOP10.TextChanged, txtTP10.TextChanged, txtAmountSpent10.TextChanged

        If Me.IsFormLoaded Then


            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(9) = CheckNumericValue(txtSalary10.Text)
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(9) = NOP10.Text
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(9) = CheckNumericValue(txtAmountSpent10.Text)
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(9) = CheckNumericValue(txtAmoRec10.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec10.Text), CheckNumericValue(txtSalary10.Text), CheckNumericValue(txtAmountSpent10.Text))
            txtTP10.Text = objPerk.TaxableAmount
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(9) = False
            EsopSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 11 writes index 10, the highest slot these handlers use, so each ESOPPerquisiteDetailss
    ''' array written here needs at least eleven elements.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtSalary11.TextChanged, txtAmoRec11.TextChanged, NOP11.TextChanged, txtTP11.TextChanged, txtAmountSpent11.TextChanged

        If Me.IsFormLoaded Then


            ' Assigning the cleaned text back to sender re-raises this handler for that box before
            ' the rest of this pass runs. The outer pass then repeats the same writes with the
            ' already cleaned text.
            If sender.name.ToString.Contains("NOP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ESOPPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(10) = CheckNumericValue(txtSalary11.Text)
            ESOPPerquisiteDetailss.MonthlyPerquisiteName(10) = NOP11.Text
            ESOPPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(10) = CheckNumericValue(txtAmountSpent11.Text)
            ESOPPerquisiteDetailss.MonthlyFairMarketValuePerShare(10) = CheckNumericValue(txtAmoRec11.Text)
            'calculation
            Dim objPerk As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            objPerk = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec11.Text), CheckNumericValue(txtSalary11.Text), CheckNumericValue(txtAmountSpent11.Text))
            txtTP11.Text = objPerk.TaxableAmount
            ESOPPerquisiteDetailss.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
            ' The flag is cleared after the value is stored, so slot 10 holds a fresh value while
            ' being marked not computed.
            ESOPPerquisiteDetailss.MonthlyIsPerquisiteComputed(10) = False
            EsopSumFunc()
        End If
    End Sub

End Class
