' Recalculates one row of the credit card perquisite table, rows 12 to 22, whenever any of that
' row's five boxes changes. Each handler is wired to one row's name, official-use, employer-spent,
' recovered and taxable boxes. It cleans the typed text, copies the row into the shared
' CreditCardPerquisiteDetails arrays at the row number minus one, and gets the taxable amount from
' PerquisiteCalculation. It then writes that amount back into the row's txtTP box, stores it, and
' calls CreditCardSumFunc. Nothing happens until IsFormLoaded is set, so filling the boxes while
' the form loads stores and calculates nothing.
Imports System.Text.RegularExpressions
Imports DataAccessLayer.ClsSalaryCalculation.Perquisites

Partial Public Class frmCreditCardPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 12 maps to array index 11, and each later handler keeps that offset of one. All five
    ''' boxes of the row share this handler, so sender is the only way to tell which box was edited.
    ''' sender is used late-bound, through its name and Text.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtTP12.TextChanged, txtAmoRec12.TextChanged, txtSalary12.TextChanged, NOP12.TextChanged, txtAmountSpent12.TextChanged
        ' While IsFormLoaded is False, text set on these boxes is ignored, and the arrays keep
        ' whatever was put there by other code.
        If IsFormLoaded Then
            ' The name field keeps free text, and the computed txtTP12 its value as written (its
            ' E-13 would lose the minus and loop). Every other field loses lowercase letters and all
            ' non-word characters but the dot, minus included, so "1,250.50" becomes "1250.50" and
            ' "-300" becomes "300". Uppercase letters and underscores are not removed by this
            ' pattern and are left to CheckNumericValue. This runs before any field is read, so
            ' the values stored below come from the cleaned text. Assigning sender.Text re-enters
            ' this handler for the same row.
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' The box named txtSalary12 feeds MonthlyAmountSpentForOfficialUse, not a salary
            ' value, and its text is passed through CheckNumericValue before it is stored.
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(11) = CheckNumericValue(txtSalary12.Text)
            ' The perquisite name is stored exactly as typed, without CheckNumericValue, because
            ' it is the one free-text field in the row.
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(11) = NOP12.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(11) = CheckNumericValue(txtAmountSpent12.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)
            ' The PerquisiteResults created here is replaced by the result of the next call at
            ' once, so only that returned object is read.
            Dim calculatedCreditCardPerq As New PerquisiteResults
            ' The arguments go in the order employer-spent, official-use, recovered, which is not
            ' the order of the stores above. Swapping them would feed the wrong amounts into the
            ' calculation. They are read again from the boxes, not from the arrays.
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent12.Text), CheckNumericValue(txtSalary12.Text), CheckNumericValue(txtAmoRec12.Text))
            ' txtTP12 is in this handler's Handles list, so when this assignment changes its text,
            ' the handler runs again for row 12. It skips the cleanup step because the sender's
            ' name contains txtTP, and it recomputes from the same three inputs.
            txtTP12.Text = calculatedCreditCardPerq.TaxableAmount
            ' The stored value is parsed back from the text just written, so the array holds what
            ' the box shows, not the PerquisiteResults value itself.
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            ' The flag is cleared on every edit of the row, including a change to the name alone.
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False
            ' The sum routine runs only after all five stores for this row, so it sees the row in
            ' its final state for this edit.
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Handles row 13 at array index 12, with the same steps and order as row 12.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As Object, e As EventArgs) Handles txtSalary13.TextChanged, NOP13.TextChanged, txtAmoRec13.TextChanged, txtTP13.TextChanged, txtAmountSpent13.TextChanged
        If IsFormLoaded Then
            ' Because of OrElse, the pattern test alone is enough to trigger cleaning. For
            ' example, "2,000" is cleaned to "2000" whatever IsNumeric returns. Text such as
            ' "1.2.3" has nothing the pattern removes, so it stays as it is and CheckNumericValue
            ' decides what it becomes.
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(12) = CheckNumericValue(txtSalary13.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(12) = NOP13.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(12) = CheckNumericValue(txtAmountSpent13.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12) = CheckNumericValue(txtAmoRec13.Text)
            Dim calculatedCreditCardPerq As New PerquisiteResults
            ' The result depends only on the three numbers passed here. The name box takes no
            ' part, so editing NOP13 yields the same taxable amount.
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent13.Text), CheckNumericValue(txtSalary13.Text), CheckNumericValue(txtAmoRec13.Text))
            txtTP13.Text = calculatedCreditCardPerq.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(12) = CheckNumericValue(txtTP13.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False
            ' Called once per pass through this handler, so a single keystroke can reach it twice
            ' when the txtTP13 write re-enters.
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Handles row 14 at array index 13.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As Object, e As EventArgs) Handles NOP14.TextChanged, txtSalary14.TextChanged, txtAmoRec14.TextChanged, txtTP14.TextChanged, txtAmountSpent14.TextChanged
        If IsFormLoaded Then
            ' The NOP and txtTP exclusions use Contains on the control name, a substring test. Any
            ' box on this row whose name holds either text is left uncleaned.
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(13) = CheckNumericValue(txtSalary14.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(13) = NOP14.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(13) = CheckNumericValue(txtAmountSpent14.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13) = CheckNumericValue(txtAmoRec14.Text)
            Dim calculatedCreditCardPerq As New PerquisiteResults
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent14.Text), CheckNumericValue(txtSalary14.Text), CheckNumericValue(txtAmoRec14.Text))
            ' The write to txtTP14 must come before the store below, which reads the text back.
            txtTP14.Text = calculatedCreditCardPerq.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(13) = CheckNumericValue(txtTP14.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Handles row 15 at array index 14.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(sender As Object, e As EventArgs) Handles NOP15.TextChanged, txtSalary15.TextChanged, txtAmoRec15.TextChanged, txtTP15.TextChanged, txtAmountSpent15.TextChanged
        If IsFormLoaded Then
            ' Cleaning "7a5" removes the lowercase letter and gives "75". The result is then
            ' passed through CheckNumericValue before it is assigned back to the box.
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(14) = CheckNumericValue(txtSalary15.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(14) = NOP15.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(14) = CheckNumericValue(txtAmountSpent15.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14) = CheckNumericValue(txtAmoRec15.Text)
            Dim calculatedCreditCardPerq As New PerquisiteResults
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent15.Text), CheckNumericValue(txtSalary15.Text), CheckNumericValue(txtAmoRec15.Text))
            ' After this write, the handler's second pass stores the same taxable amount again, so
            ' the array value does not change between the two passes.
            txtTP15.Text = calculatedCreditCardPerq.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Handles row 16 at array index 15.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(sender As Object, e As EventArgs) Handles NOP16.TextChanged, txtSalary16.TextChanged, txtAmoRec16.TextChanged, txtTP16.TextChanged, txtAmountSpent16.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(15) = CheckNumericValue(txtSalary16.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(15) = NOP16.Text
            ' Each stored amount goes through CheckNumericValue, so the arrays get that function's
            ' result even for an empty box.
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(15) = CheckNumericValue(txtAmountSpent16.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15) = CheckNumericValue(txtAmoRec16.Text)
            Dim calculatedCreditCardPerq As New PerquisiteResults
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent16.Text), CheckNumericValue(txtSalary16.Text), CheckNumericValue(txtAmoRec16.Text))
            ' txtTP16 is both the output of this calculation and one of the controls that trigger
            ' it.
            txtTP16.Text = calculatedCreditCardPerq.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Handles row 17 at array index 16.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(sender As Object, e As EventArgs) Handles NOP17.TextChanged, txtSalary17.TextChanged, txtAmoRec17.TextChanged, txtTP17.TextChanged, txtAmountSpent17.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(16) = CheckNumericValue(txtSalary17.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(16) = NOP17.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(16) = CheckNumericValue(txtAmountSpent17.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16) = CheckNumericValue(txtAmoRec17.Text)
            Dim calculatedCreditCardPerq As New PerquisiteResults
            ' The three boxes are read after any cleaning above has been assigned back. An edit
            ' that was just cleaned therefore reaches the calculation in its cleaned form.
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent17.Text), CheckNumericValue(txtSalary17.Text), CheckNumericValue(txtAmoRec17.Text))
            txtTP17.Text = calculatedCreditCardPerq.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Handles row 18 at array index 17.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(sender As Object, e As EventArgs) Handles NOP18.TextChanged, txtSalary18.TextChanged, txtAmoRec18.TextChanged, txtTP18.TextChanged, txtAmountSpent18.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(17) = CheckNumericValue(txtSalary18.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(17) = NOP18.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(17) = CheckNumericValue(txtAmountSpent18.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17) = CheckNumericValue(txtAmoRec18.Text)
            Dim calculatedCreditCardPerq As New PerquisiteResults
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent18.Text), CheckNumericValue(txtSalary18.Text), CheckNumericValue(txtAmoRec18.Text))
            ' The taxable amount is shown in txtTP18 before it is stored, which keeps the box and
            ' MonthlyPerquisiteValue(17) in step.
            txtTP18.Text = calculatedCreditCardPerq.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Handles row 19 at array index 18. Its Handles list is in a different order, which has no
    ''' effect on the result.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(sender As Object, e As EventArgs) Handles txtTP19.TextChanged, txtAmoRec19.TextChanged, txtSalary19.TextChanged, NOP19.TextChanged, txtAmountSpent19.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(18) = CheckNumericValue(txtSalary19.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(18) = NOP19.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(18) = CheckNumericValue(txtAmountSpent19.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18) = CheckNumericValue(txtAmoRec19.Text)
            Dim calculatedCreditCardPerq As New PerquisiteResults
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent19.Text), CheckNumericValue(txtSalary19.Text), CheckNumericValue(txtAmoRec19.Text))
            ' As in the other rows, changing this text re-enters the handler for row 19 only.
            txtTP19.Text = calculatedCreditCardPerq.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Handles row 20 at array index 19.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(sender As Object, e As EventArgs) Handles txtTP20.TextChanged, txtAmoRec20.TextChanged, txtSalary20.TextChanged, NOP20.TextChanged, txtAmountSpent20.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' A change to the index here must be matched in all six array writes below, or the
            ' row's values will be split across two slots.
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(19) = CheckNumericValue(txtSalary20.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(19) = NOP20.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(19) = CheckNumericValue(txtAmountSpent20.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19) = CheckNumericValue(txtAmoRec20.Text)
            Dim calculatedCreditCardPerq As New PerquisiteResults
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent20.Text), CheckNumericValue(txtSalary20.Text), CheckNumericValue(txtAmoRec20.Text))
            txtTP20.Text = calculatedCreditCardPerq.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Handles row 21 at array index 20.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(sender As Object, e As EventArgs) Handles txtTP21.TextChanged, txtAmoRec21.TextChanged, txtSalary21.TextChanged, NOP21.TextChanged, txtAmountSpent21.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(20) = CheckNumericValue(txtSalary21.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(20) = NOP21.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(20) = CheckNumericValue(txtAmountSpent21.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20) = CheckNumericValue(txtAmoRec21.Text)
            Dim calculatedCreditCardPerq As New PerquisiteResults
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent21.Text), CheckNumericValue(txtSalary21.Text), CheckNumericValue(txtAmoRec21.Text))
            txtTP21.Text = calculatedCreditCardPerq.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            ' As in the other rows, the flag is set to False, never True.
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Handles row 22, the last row in this set, at array index 21. The row-12 offset carried
    ''' through gives 22 − 1 = 21.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(sender As Object, e As EventArgs) Handles txtSalary22.TextChanged, txtTP22.TextChanged, txtAmoRec22.TextChanged, NOP22.TextChanged, txtAmountSpent22.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString().Contains("NOP") AndAlso Not sender.name.ToString().Contains("txtTP") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(21) = CheckNumericValue(txtSalary22.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(21) = NOP22.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(21) = CheckNumericValue(txtAmountSpent22.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21) = CheckNumericValue(txtAmoRec22.Text)
            Dim calculatedCreditCardPerq As New PerquisiteResults
            calculatedCreditCardPerq = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent22.Text), CheckNumericValue(txtSalary22.Text), CheckNumericValue(txtAmoRec22.Text))
            ' The write to txtTP22 re-enters this same handler, and no other, as in each earlier
            ' row.
            txtTP22.Text = calculatedCreditCardPerq.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False
            ' The total is refreshed last, after the row-22 values are all stored.
            CreditCardSumFunc()
        End If
    End Sub

End Class
