' Keeps fourteen rows of monthly servant-salary entries in step with the shared
' DomesticServantPerquisiteDetails arrays on this form. Each row has four boxes: a name box, a
' salary box, an amount-recovered box and a taxable-perquisite box. One handler serves all four
' boxes of its row, so a change to any of them rewrites that row's whole slot. Row n writes array
' index n - 1, so rows 1 to 14 fill indices 0 to 13. Each handler cleans the edited numeric text,
' rebuilds the taxable box from salary minus recovery, clears the row's computed flag and then
' calls DomesticServantSumFunc, but only once IsFormLoaded is True.
Imports System.Text.RegularExpressions
Imports Telerik.WinControls
Partial Public Class frmDomesticServantPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Monthly Salaries"
    ''' <summary>
    ''' Row 1 handler, writing index 0. The taxable box txtTP1 is wired here too, so text typed into
    ''' it is replaced on the same pass by the value derived from salary and recovery. When the
    ''' handler finishes, that box always shows the derived figure, not a user's own.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtTP1.TextChanged, txtAmoRec1.TextChanged, txtSalary1.TextChanged, NOP1.TextChanged
        ' While IsFormLoaded is not True the handler does nothing. Boxes filled during loading
        ' therefore leave the stored arrays as they are and do not call DomesticServantSumFunc.
        If IsFormLoaded = True Then
            ' Only the name box keeps free text, and any sender whose name contains "NOP" skips
            ' this step. For the other boxes, lowercase letters and every run of non-word
            ' characters but the point are stripped before CheckNumericValue, so uppercase letters, digits, points and
            ' underscores still reach it. sender is an Object, so Name and Text are resolved at
            ' run time. Writing the cleaned text back can raise TextChanged again for the same
            ' box.
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Every field of the row is read again from its own box, not only from the sender. The
            ' slot stays consistent whichever of the four boxes fired, and a numeric sender has
            ' already been cleaned by this point.
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(0) = CheckNumericValue(txtSalary1.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(0) = NOP1.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(0) = CheckNumericValue(txtAmoRec1.Text)
            ' The difference is taken from the box texts and passed through NonNegativeValue
            ' before display. For example, a salary of 5000 and a recovery of 1200 hand 3800 to
            ' NonNegativeValue. Assigning txtTP1.Text can raise TextChanged on txtTP1, which this
            ' same handler handles, so the handler may run again nested inside this call before
            ' the next line executes.
            txtTP1.Text = NonNegativeValue(CheckNumericValue(txtSalary1.Text) - CheckNumericValue(txtAmoRec1.Text))
            ' The stored taxable value is parsed back from the box text rather than taken from the
            ' difference. It therefore matches what the box shows after NonNegativeValue and the
            ' conversion to text.
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(0) = CheckNumericValue(txtTP1.Text)
            ' Any edit in the row clears this flag for index 0, even a change to the name alone.
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False
            ' Called last, after all five entries for index 0 are written, so any of this row's
            ' values it reads are already current. It runs on every change in any of the row's
            ' boxes, and again for the nested txtTP1 event.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 2 handler, writing index 1, with the same steps as row 1. A row's four controls appear
    ''' both in the Handles clause and in the body, so renaming a control means changing both
    ''' places.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtTP2.TextChanged, txtAmoRec2.TextChanged, txtSalary2.TextChanged, NOP2.TextChanged
        If IsFormLoaded = True Then
            ' Worked cases for the cleaning test. "-300" passes IsNumeric, but the minus is a
            ' non-word character, so the text becomes "300". "1e3" loses its lowercase e and
            ' becomes "13". "1E3" passes IsNumeric and matches neither pattern, so it is left as
            ' typed. "12a5" fails IsNumeric and becomes "125". "1,200" becomes "1200" because the
            ' comma matches.
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(1) = CheckNumericValue(txtSalary2.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(1) = NOP2.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(1) = CheckNumericValue(txtAmoRec2.Text)
            txtTP2.Text = NonNegativeValue(CheckNumericValue(txtSalary2.Text) - CheckNumericValue(txtAmoRec2.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(1) = CheckNumericValue(txtTP2.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 3 handler, writing index 2. The index literal appears in five assignments, and each must
    ''' equal the row number minus one. Otherwise this row's values land in another row's slot.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtTP3.TextChanged, txtAmoRec3.TextChanged, txtSalary3.TextChanged, NOP3.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(2) = CheckNumericValue(txtSalary3.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(2) = NOP3.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(2) = CheckNumericValue(txtAmoRec3.Text)
            txtTP3.Text = NonNegativeValue(CheckNumericValue(txtSalary3.Text) - CheckNumericValue(txtAmoRec3.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(2) = CheckNumericValue(txtTP3.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 4 handler, writing index 3. Only the "NOP" text in a control's name keeps NOP4 out of
    ''' the cleaning step. A name box renamed without it would have its free text stripped. A
    ''' numeric box renamed to contain it would skip the cleaning.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtTP4.TextChanged, txtAmoRec4.TextChanged, txtSalary4.TextChanged, NOP4.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(3) = CheckNumericValue(txtSalary4.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(3) = NOP4.Text
            ' The recovery is read from its own box even when the salary box fired, so both inputs
            ' feed every recomputation of txtTP4.
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(3) = CheckNumericValue(txtAmoRec4.Text)
            txtTP4.Text = NonNegativeValue(CheckNumericValue(txtSalary4.Text) - CheckNumericValue(txtAmoRec4.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(3) = CheckNumericValue(txtTP4.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 5 handler, writing index 4. The perquisite name is stored exactly as typed in NOP5, with
    ''' no cleaning or conversion.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtTP5.TextChanged, txtAmoRec5.TextChanged, txtSalary5.TextChanged, NOP5.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(4) = CheckNumericValue(txtSalary5.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(4) = NOP5.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(4) = CheckNumericValue(txtAmoRec5.Text)
            txtTP5.Text = NonNegativeValue(CheckNumericValue(txtSalary5.Text) - CheckNumericValue(txtAmoRec5.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(4) = CheckNumericValue(txtTP5.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 6 handler, writing index 5. Empty text fails IsNumeric, so clearing a numeric box still
    ''' sends it through the regex replace and CheckNumericValue, and the result is written back
    ''' into that box.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtTP6.TextChanged, txtAmoRec6.TextChanged, txtSalary6.TextChanged, NOP6.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(5) = CheckNumericValue(txtSalary6.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(5) = NOP6.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(5) = CheckNumericValue(txtAmoRec6.Text)
            txtTP6.Text = NonNegativeValue(CheckNumericValue(txtSalary6.Text) - CheckNumericValue(txtAmoRec6.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(5) = CheckNumericValue(txtTP6.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 7 handler, writing index 6. Editing txtAmoRec7 alone also changes txtTP7, because the
    ''' taxable box is rebuilt from both inputs on every run.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtTP7.TextChanged, txtAmoRec7.TextChanged, txtSalary7.TextChanged, NOP7.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(6) = CheckNumericValue(txtSalary7.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(6) = NOP7.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(6) = CheckNumericValue(txtAmoRec7.Text)
            txtTP7.Text = NonNegativeValue(CheckNumericValue(txtSalary7.Text) - CheckNumericValue(txtAmoRec7.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(6) = CheckNumericValue(txtTP7.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 8 handler, writing index 7. With a recovery larger than the salary, for example 6000
    ''' against 5000, the value handed to NonNegativeValue is -1000.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtTP8.TextChanged, txtAmoRec8.TextChanged, txtSalary8.TextChanged, NOP8.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(7) = CheckNumericValue(txtSalary8.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(7) = NOP8.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(7) = CheckNumericValue(txtAmoRec8.Text)
            ' Rebuilding txtTP8 here raises its TextChanged, and that nested run cleans txtTP8's
            ' text as well before the row is stored again.
            txtTP8.Text = NonNegativeValue(CheckNumericValue(txtSalary8.Text) - CheckNumericValue(txtAmoRec8.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(7) = CheckNumericValue(txtTP8.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 9 handler, writing index 8. Each of the five arrays needs at least 14 slots, because row
    ''' 14 writes index 13.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtTP9.TextChanged, txtAmoRec9.TextChanged, txtSalary9.TextChanged, NOP9.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(8) = CheckNumericValue(txtSalary9.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(8) = NOP9.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(8) = CheckNumericValue(txtAmoRec9.Text)
            txtTP9.Text = NonNegativeValue(CheckNumericValue(txtSalary9.Text) - CheckNumericValue(txtAmoRec9.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(8) = CheckNumericValue(txtTP9.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 10 handler, writing index 9. The cleaning line and the store sequence are identical to
    ''' the other rows, so a change to one row's logic has to be repeated in all fourteen handlers.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtTP10.TextChanged, txtAmoRec10.TextChanged, txtSalary10.TextChanged, NOP10.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(9) = CheckNumericValue(txtSalary10.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(9) = NOP10.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(9) = CheckNumericValue(txtAmoRec10.Text)
            txtTP10.Text = NonNegativeValue(CheckNumericValue(txtSalary10.Text) - CheckNumericValue(txtAmoRec10.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(9) = CheckNumericValue(txtTP10.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 11 handler, writing index 10. Setting the computed flag to False comes after the taxable
    ''' value is stored, so the sum routine sees the new value with the flag already cleared.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtTP11.TextChanged, txtAmoRec11.TextChanged, txtSalary11.TextChanged, NOP11.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(10) = CheckNumericValue(txtSalary11.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(10) = NOP11.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(10) = CheckNumericValue(txtAmoRec11.Text)
            txtTP11.Text = NonNegativeValue(CheckNumericValue(txtSalary11.Text) - CheckNumericValue(txtAmoRec11.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(10) = CheckNumericValue(txtTP11.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 12 handler, writing index 11. A keystroke in NOP12 skips cleaning but still recomputes
    ''' txtTP12 and calls DomesticServantSumFunc.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtTP12.TextChanged, txtAmoRec12.TextChanged, txtSalary12.TextChanged, NOP12.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(11) = CheckNumericValue(txtSalary12.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(11) = NOP12.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(11) = CheckNumericValue(txtAmoRec12.Text)
            txtTP12.Text = NonNegativeValue(CheckNumericValue(txtSalary12.Text) - CheckNumericValue(txtAmoRec12.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(11) = CheckNumericValue(txtTP12.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 13 handler, writing index 12. Its Handles clause lists the same four controls in a
    ''' different order. Order plays no part in which events reach the handler.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As Object, e As EventArgs) Handles txtSalary13.TextChanged, NOP13.TextChanged, txtAmoRec13.TextChanged, txtTP13.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(12) = CheckNumericValue(txtSalary13.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(12) = NOP13.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(12) = CheckNumericValue(txtAmoRec13.Text)
            ' Salary and recovery are parsed with CheckNumericValue each time, so text in
            ' txtSalary13 or txtAmoRec13 that was never cleaned, such as text present before
            ' IsFormLoaded became True, still goes through CheckNumericValue here.
            txtTP13.Text = NonNegativeValue(CheckNumericValue(txtSalary13.Text) - CheckNumericValue(txtAmoRec13.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(12) = CheckNumericValue(txtTP13.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 14 handler, the last row, writing index 13, the highest index any handler here uses.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As Object, e As EventArgs) Handles NOP14.TextChanged, txtSalary14.TextChanged, txtAmoRec14.TextChanged, txtTP14.TextChanged
        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(13) = CheckNumericValue(txtSalary14.Text)
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(13) = NOP14.Text
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(13) = CheckNumericValue(txtAmoRec14.Text)
            ' As in the other rows, assigning txtTP14.Text may re-enter this handler before index
            ' 13 gets its taxable value.
            txtTP14.Text = NonNegativeValue(CheckNumericValue(txtSalary14.Text) - CheckNumericValue(txtAmoRec14.Text))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(13) = CheckNumericValue(txtTP14.Text)
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False
            ' The totals are refreshed after the last row's slot is complete, as in every other
            ' row.
            DomesticServantSumFunc()
        End If
    End Sub
#End Region

End Class
