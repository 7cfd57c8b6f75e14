' Keeps eleven rows of credit card perquisite inputs in step with the shared
' CreditCardPerquisiteDetails arrays, with one TextChanged handler per row. Each handler listens
' to all five boxes of its row. It strips stray characters from the numeric boxes, copies the
' row's texts into the arrays at index row minus one, and asks
' PerquisiteCalculation.CalculateCreditCardPerquisite for the taxable amount. That amount is shown
' in the row's txtTP box and read back from that box into MonthlyPerquisiteValue, and
' CreditCardSumFunc runs last. Until IsFormLoaded is True every handler does nothing, so text set
' while the form fills its boxes reaches neither the arrays nor the calculation.
Imports DataAccessLayer
Imports System.Math
Imports System.Text.RegularExpressions
Imports Telerik.WinControls
Imports DataAccessLayer.ClsSalaryCalculation.Perquisites

Partial Public Class frmCreditCardPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 1 handler. A change in any of its five boxes reruns the whole row, so editing only the
    ''' name box still recalculates and calls CreditCardSumFunc. This row writes only index 0 of
    ''' each array, so rows never overwrite each other's entries.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary1.TextChanged, NOP1.TextChanged, txtTP1.TextChanged, txtAmountSpent1.TextChanged, txtAmoRec1.TextChanged
        ' The handler only reads IsFormLoaded. Text written while it is False is neither cleaned
        ' nor stored.
        If IsFormLoaded = True Then
            ' Name boxes (NOP) keep free text, and the computed txtTP1 its value as written (its E-13
            ' would lose the minus and loop). Every other box in the row is stripped to digits
            ' before anything is stored.
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                ' The pattern drops lowercase letters and every non-word character but the point, so "1,250.75"
                ' becomes "1250.75" before CheckNumericValue sees it. Uppercase letters and
                ' underscores are word characters and stay. Writing sender.Text raises TextChanged
                ' again when the text changed, and that second pass finds nothing left to strip.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(0) = CheckNumericValue(txtSalary1.Text)
            ' The name is stored exactly as typed, without CheckNumericValue, because NOP boxes
            ' skip the stripping above.
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(0) = NOP1.Text
            ' All four array writes finish before the calculation, so their order among themselves
            ' does not matter. The next rows write the two amounts the other way round with the
            ' same effect.
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(0) = CheckNumericValue(txtAmountSpent1.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            ' Arguments go in the order amount spent, txtSalary1, amount recovered, which is not
            ' the order the arrays were filled in. Swapping two of them changes the taxable amount
            ' and raises no error.
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent1.Text), CheckNumericValue(txtSalary1.Text), CheckNumericValue(txtAmoRec1.Text))
            ' Writing txtTP1 raises this same handler again through its Handles list. That nested
            ' pass skips stripping, recomputes the same result and writes the same text, so the
            ' chain stops there.
            txtTP1.Text = result.TaxableAmount

            ' The stored value is parsed back from the box text through CheckNumericValue rather
            ' than taken from result. It therefore matches what the user sees.
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
            ' Every edit in the row clears this flag for index 0, even an edit to the name only.
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False
            ' Called last so it sees this row's updated arrays, including the new
            ' MonthlyPerquisiteValue.
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 2 handler, with the same flow as row 1 on index 1 of every array.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary2.TextChanged, NOP2.TextChanged, txtTP2.TextChanged, txtAmountSpent2.TextChanged, txtAmoRec2.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                ' Example: typing "12a" fails IsNumeric and matches the pattern, so the "a" is
                ' removed and "12" goes to CheckNumericValue before being written back.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(1) = CheckNumericValue(txtSalary2.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(1) = NOP2.Text
            ' The employer amount is written before the recovered amount here, the reverse of row
            ' 1. Both are stored before the calculation reads the boxes, so the result is the
            ' same.
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(1) = CheckNumericValue(txtAmountSpent2.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            ' Values are read from the boxes again rather than from the array entries just
            ' written, so the two are converted separately by CheckNumericValue.
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent2.Text), CheckNumericValue(txtSalary2.Text), CheckNumericValue(txtAmoRec2.Text))
            ' Raises this handler once more through txtTP2's entry in the Handles list. That pass
            ' recomputes and stores the same figures.
            txtTP2.Text = result.TaxableAmount

            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 3 handler, writing index 2 of each array.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary3.TextChanged, NOP3.TextChanged, txtTP3.TextChanged, txtAmountSpent3.TextChanged, txtAmoRec3.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                ' Example: "500" is numeric and has no lowercase letter or stray symbol, so the
                ' box is left as typed and no extra TextChanged is raised.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(2) = CheckNumericValue(txtSalary3.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(2) = NOP3.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(2) = CheckNumericValue(txtAmountSpent3.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent3.Text), CheckNumericValue(txtSalary3.Text), CheckNumericValue(txtAmoRec3.Text))
            ' The nested pass this assignment triggers also calls CreditCardSumFunc, so the sum
            ' runs twice per edit while the taxable amount changes.
            txtTP3.Text = result.TaxableAmount

            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False
            ' Runs after MonthlyPerquisiteValue(2) is stored, so the sum includes this row's new
            ' value.
            CreditCardSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 4 handler, writing index 3 of each array.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary4.TextChanged, NOP4.TextChanged, txtTP4.TextChanged, txtAmountSpent4.TextChanged, txtAmoRec4.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                ' Example: a box cleared to empty text fails IsNumeric. Replace returns an empty
                ' string, and whatever CheckNumericValue returns for it is written back into the
                ' box.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(3) = CheckNumericValue(txtSalary4.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(3) = NOP4.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(3) = CheckNumericValue(txtAmountSpent4.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent4.Text), CheckNumericValue(txtSalary4.Text), CheckNumericValue(txtAmoRec4.Text))
            ' The txtTP box is excluded from stripping above, so the calculated text is written
            ' and kept as returned.
            txtTP4.Text = result.TaxableAmount

            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            ' Cleared on each edit after the value is stored, for index 3 only.
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 5 handler, writing index 4 of each array.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary5.TextChanged, NOP5.TextChanged, txtTP5.TextChanged, txtAmountSpent5.TextChanged, txtAmoRec5.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                ' Example: "12A" fails IsNumeric, but Replace leaves it as "12A" because an
                ' uppercase letter is a word character. CheckNumericValue therefore receives
                ' "12A".
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(4) = CheckNumericValue(txtSalary5.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(4) = NOP5.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(4) = CheckNumericValue(txtAmountSpent5.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            ' Argument order is amount spent, txtSalary5, amount recovered, matching every other
            ' row.
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent5.Text), CheckNumericValue(txtSalary5.Text), CheckNumericValue(txtAmoRec5.Text))
            txtTP5.Text = result.TaxableAmount

            ' Read back from txtTP5 after the assignment above, including any change the nested
            ' TextChanged pass made.
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False
            CreditCardSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Row 6 handler, writing index 5 of each array.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary6.TextChanged, NOP6.TextChanged, txtTP6.TextChanged, txtAmountSpent6.TextChanged, txtAmoRec6.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                ' Only boxes whose names contain neither "NOP" nor "txtTP" are cleaned:
                ' txtSalary6, txtAmountSpent6 and txtAmoRec6.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(5) = CheckNumericValue(txtSalary6.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(5) = NOP6.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(5) = CheckNumericValue(txtAmountSpent6.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            ' The three inputs are converted again here from the box texts, after any cleaning
            ' above has already rewritten the sender.
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent6.Text), CheckNumericValue(txtSalary6.Text), CheckNumericValue(txtAmoRec6.Text))
            txtTP6.Text = result.TaxableAmount

            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False
            ' Called on every pass, including the nested one raised by writing txtTP6.
            CreditCardSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 7 handler, writing index 6 of each array.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary7.TextChanged, NOP7.TextChanged, txtTP7.TextChanged, txtAmountSpent7.TextChanged, txtAmoRec7.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(6) = CheckNumericValue(txtSalary7.Text)
            ' Editing only the name still stores it and reruns the calculation and the sum for
            ' this row.
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(6) = NOP7.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(6) = CheckNumericValue(txtAmountSpent7.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent7.Text), CheckNumericValue(txtSalary7.Text), CheckNumericValue(txtAmoRec7.Text))
            ' Writing the taxable amount re-enters this handler with txtTP7 as sender, which skips
            ' the cleaning block.
            txtTP7.Text = result.TaxableAmount

            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False
            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 8 handler, writing index 7 of each array.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary8.TextChanged, NOP8.TextChanged, txtTP8.TextChanged, txtAmountSpent8.TextChanged, txtAmoRec8.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(7) = CheckNumericValue(txtSalary8.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(7) = NOP8.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(7) = CheckNumericValue(txtAmountSpent8.Text)
            ' The recovered amount is stored before the calculation runs, so the array already
            ' holds it when CreditCardSumFunc runs.
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent8.Text), CheckNumericValue(txtSalary8.Text), CheckNumericValue(txtAmoRec8.Text))
            txtTP8.Text = result.TaxableAmount

            ' Taken from the box text rather than from result, so a value the box shows and the
            ' stored value cannot differ.
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False
            CreditCardSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 9 handler, writing index 8 of each array.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary9.TextChanged, NOP9.TextChanged, txtTP9.TextChanged, txtAmountSpent9.TextChanged, txtAmoRec9.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(8) = CheckNumericValue(txtSalary9.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(8) = NOP9.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(8) = CheckNumericValue(txtAmountSpent9.Text)
            ' Each amount passes through CheckNumericValue before it is stored, after the cleaning
            ' above has removed lowercase letters and symbols other than the point.
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent9.Text), CheckNumericValue(txtSalary9.Text), CheckNumericValue(txtAmoRec9.Text))
            txtTP9.Text = result.TaxableAmount

            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
            ' Cleared for index 8 on every edit in this row, whatever box changed.
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False
            CreditCardSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 10 handler, writing index 9 of each array.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary10.TextChanged, NOP10.TextChanged, txtTP10.TextChanged, txtAmountSpent10.TextChanged, txtAmoRec10.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(9) = CheckNumericValue(txtSalary10.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(9) = NOP10.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(9) = CheckNumericValue(txtAmountSpent10.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent10.Text), CheckNumericValue(txtSalary10.Text), CheckNumericValue(txtAmoRec10.Text))
            ' The assignment re-enters this handler once. The second pass finds the same inputs,
            ' produces the same text and so raises nothing further.
            txtTP10.Text = result.TaxableAmount

            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False
            ' Runs after all index 9 entries, including the perquisite value, are updated.
            CreditCardSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 11 handler and the last row, writing index 10. Every array in
    ''' CreditCardPerquisiteDetails must hold at least eleven entries, or these writes fail.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary11.TextChanged, NOP11.TextChanged, txtTP11.TextChanged, txtAmountSpent11.TextChanged, txtAmoRec11.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                ' Same cleaning as the other rows: the sender's text is rewritten only when it is
                ' not numeric or contains a character the pattern removes.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '-----(Objects)-----
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(10) = CheckNumericValue(txtSalary11.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(10) = NOP11.Text
            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(10) = CheckNumericValue(txtAmountSpent11.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)
            '--(Calculation)--
            Dim result = New PerquisiteResults
            ' Same argument order as the other rows: amount spent, then txtSalary11, then amount
            ' recovered.
            result = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent11.Text), CheckNumericValue(txtSalary11.Text), CheckNumericValue(txtAmoRec11.Text))
            txtTP11.Text = result.TaxableAmount

            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False
            ' Last step for the final row, run once the index 10 entries are stored.
            CreditCardSumFunc()
        End If
    End Sub

End Class
