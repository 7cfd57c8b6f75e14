' Keeps fourteen rows of allowance entry boxes in step with the shared
' OtherTaxableAllowanceDetails monthly arrays and with the form's running total. Each row has a
' name box (NOA), a received box and an exempt box (txtEA), and all three are wired to one
' TextChanged handler for that row. Row N writes to array index N-1. Once IsFormLoaded is True, a
' handler cleans the edited amount text, stores the name and both amounts, writes received minus
' exempt into the row's txtTA box, clears the row's computed flag, and calls OtherTaxableSumFunc
' last. Each handler rereads all three boxes, so editing any one of them refreshes the whole row.
Partial Class frmOtherTaxableAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 1 handler. sender is typed as Object, so sender.name and sender.Text below are
    ''' late-bound calls, which resolve only when Option Strict is Off.
    ''' </summary>
    Private Sub txtAllowanceReceived1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA1.TextChanged, txtAllowanceReceived1.TextChanged, NOA1.TextChanged
        ' Setting box text while the form fills raises this event too. The guard keeps those early
        ' events from overwriting the shared arrays or recomputing the total before loading is
        ' done.
        If Me.IsFormLoaded = True Then
            ' The name boxes (NOA) are stored exactly as typed. Amount boxes are cleaned first.
            ' The pattern is case-sensitive, so it removes lowercase letters only, and [^\w.] also
            ' removes ',' and '-' along with spaces and symbols, but keeps '.'. Uppercase letters and '_'
            ' are left for CheckNumericValue to deal with. For example, "1,500 php" is reduced to
            ' "1500" before CheckNumericValue sees it.
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' If the cleaning step changed sender.Text, that assignment raised TextChanged again,
            ' so this handler ran once more, nested, with the cleaned text. The stores below then
            ' repeat with the same values. Amounts are read from the boxes, not from sender, so a
            ' name-only edit also refreshes them.
            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(0) = CheckNumericValue(Me.txtAllowanceReceived1.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(0) = Me.NOA1.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(0) = CheckNumericValue(Me.txtEA1.Text)
            ' Example: received "5000" and exempt "1200" give 3800, which passes through
            ' NonNegativeValue into txtTA1. txtTA1 is not in this handler's Handles list, so
            ' writing it does not re-enter the handler.
            Me.txtTA1.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived1.Text) - CheckNumericValue(Me.txtEA1.Text))
            ' The taxable value is read back from the box text, so the stored amount matches
            ' exactly what the row displays after NonNegativeValue and formatting.
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(0) = CheckNumericValue(Me.txtTA1.Text)
            ' Any edit to the row clears this flag, including a change to the name alone.
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(0) = False

            ' Runs only after all five arrays for this index are updated, so the total sees the
            ' row's new values.
            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 2 repeats row 1's steps against array index 1.
    ''' </summary>
    Private Sub txtAllowanceReceived2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA2.TextChanged, txtAllowanceReceived2.TextChanged, NOA2.TextChanged
        If Me.IsFormLoaded = True Then
            ' Because '-' is stripped, typing "-250" in an amount box leaves "250", so a negative
            ' amount cannot be entered here.
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(1) = CheckNumericValue(Me.txtAllowanceReceived2.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(1) = Me.NOA2.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(1) = CheckNumericValue(Me.txtEA2.Text)
            ' Example: received "800" and exempt "800" give 0 in txtTA2. Exempt larger than
            ' received gives a negative difference, which goes to NonNegativeValue before display.
            Me.txtTA2.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived2.Text) - CheckNumericValue(Me.txtEA2.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(1) = CheckNumericValue(Me.txtTA2.Text)
            ' Cleared before the total is recomputed.
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(1) = False

            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 3, array index 2. Same cleaning, stores and total refresh as row 1.
    ''' </summary>
    Private Sub txtAllowanceReceived3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA3.TextChanged, txtAllowanceReceived3.TextChanged, NOA3.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' All three boxes are reread whichever one raised the event, so the stored name and
            ' amounts stay paired for this row.
            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(2) = CheckNumericValue(Me.txtAllowanceReceived3.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(2) = Me.NOA3.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(2) = CheckNumericValue(Me.txtEA3.Text)
            Me.txtTA3.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived3.Text) - CheckNumericValue(Me.txtEA3.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(2) = CheckNumericValue(Me.txtTA3.Text)
            ' Any edit to row 3 clears its computed flag.
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(2) = False

            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 4, array index 3.
    ''' </summary>
    Private Sub txtAllowanceReceived4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA4.TextChanged, txtAllowanceReceived4.TextChanged, NOA4.TextChanged
        If Me.IsFormLoaded = True Then
            ' A text such as "1500PHP" fails IsNumeric but has nothing the pattern removes, so it
            ' reaches CheckNumericValue unchanged.
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(3) = CheckNumericValue(Me.txtAllowanceReceived4.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(3) = Me.NOA4.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(3) = CheckNumericValue(Me.txtEA4.Text)
            ' Taxable for row 4 is received minus exempt, derived from the boxes and never typed
            ' by the user.
            Me.txtTA4.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived4.Text) - CheckNumericValue(Me.txtEA4.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(3) = CheckNumericValue(Me.txtTA4.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(3) = False

            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 5, array index 4. Same sequence as the rows above.
    ''' </summary>
    Private Sub txtAllowanceReceived5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA5.TextChanged, txtAllowanceReceived5.TextChanged, NOA5.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(4) = CheckNumericValue(Me.txtAllowanceReceived5.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(4) = Me.NOA5.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(4) = CheckNumericValue(Me.txtEA5.Text)
            Me.txtTA5.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived5.Text) - CheckNumericValue(Me.txtEA5.Text))
            ' The stored taxable value comes from txtTA5's text, not from the subtraction result
            ' directly.
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(4) = CheckNumericValue(Me.txtTA5.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(4) = False

            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 6, array index 5.
    ''' </summary>
    Private Sub txtAllowanceReceived6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA6.TextChanged, txtAllowanceReceived6.TextChanged, NOA6.TextChanged
        If Me.IsFormLoaded = True Then
            ' Name boxes skip cleaning entirely because their sender name contains "NOA". Only
            ' txtAllowanceReceived6 and txtEA6 are sanitised.
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(5) = CheckNumericValue(Me.txtAllowanceReceived6.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(5) = Me.NOA6.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(5) = CheckNumericValue(Me.txtEA6.Text)
            Me.txtTA6.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived6.Text) - CheckNumericValue(Me.txtEA6.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(5) = CheckNumericValue(Me.txtTA6.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(5) = False

            ' The total is recomputed on every keystroke in any of the three row 6 boxes.
            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 7, array index 6.
    ''' </summary>
    Private Sub txtAllowanceReceived7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA7.TextChanged, txtAllowanceReceived7.TextChanged, NOA7.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(6) = CheckNumericValue(Me.txtAllowanceReceived7.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(6) = Me.NOA7.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(6) = CheckNumericValue(Me.txtEA7.Text)
            ' Example: received "1000.50" and exempt "0" give 1000.5 for the display box.
            Me.txtTA7.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived7.Text) - CheckNumericValue(Me.txtEA7.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(6) = CheckNumericValue(Me.txtTA7.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(6) = False

            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 8, array index 7.
    ''' </summary>
    Private Sub txtAllowanceReceived8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA8.TextChanged, txtAllowanceReceived8.TextChanged, NOA8.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' Index 7 in every Monthly array belongs to row 8. Keeping the same index across all
            ' five arrays keeps a row's fields together.
            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(7) = CheckNumericValue(Me.txtAllowanceReceived8.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(7) = Me.NOA8.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(7) = CheckNumericValue(Me.txtEA8.Text)
            Me.txtTA8.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived8.Text) - CheckNumericValue(Me.txtEA8.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(7) = CheckNumericValue(Me.txtTA8.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(7) = False

            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 9, array index 8.
    ''' </summary>
    Private Sub txtAllowanceReceived9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA9.TextChanged, txtAllowanceReceived9.TextChanged, NOA9.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(8) = CheckNumericValue(Me.txtAllowanceReceived9.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(8) = Me.NOA9.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(8) = CheckNumericValue(Me.txtEA9.Text)
            Me.txtTA9.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived9.Text) - CheckNumericValue(Me.txtEA9.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(8) = CheckNumericValue(Me.txtTA9.Text)
            ' The flag is reset even when the amounts did not change, for example on a name edit.
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(8) = False

            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 10, array index 9.
    ''' </summary>
    Private Sub txtAllowanceReceived10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA10.TextChanged, txtAllowanceReceived10.TextChanged, NOA10.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(9) = CheckNumericValue(Me.txtAllowanceReceived10.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(9) = Me.NOA10.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(9) = CheckNumericValue(Me.txtEA10.Text)
            ' Both operands are passed through CheckNumericValue again here, so text that changed
            ' after the earlier store is still read afresh.
            Me.txtTA10.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived10.Text) - CheckNumericValue(Me.txtEA10.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(9) = CheckNumericValue(Me.txtTA10.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(9) = False

            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 11, array index 10.
    ''' </summary>
    Private Sub txtAllowanceReceived11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA11.TextChanged, txtAllowanceReceived11.TextChanged, NOA11.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(10) = CheckNumericValue(Me.txtAllowanceReceived11.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(10) = Me.NOA11.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(10) = CheckNumericValue(Me.txtEA11.Text)
            Me.txtTA11.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived11.Text) - CheckNumericValue(Me.txtEA11.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(10) = CheckNumericValue(Me.txtTA11.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(10) = False

            ' Called once per handler run. A nested run caused by cleaning calls it twice with the
            ' same data.
            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 12, array index 11.
    ''' </summary>
    Private Sub txtAllowanceReceived12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEA12.TextChanged, txtAllowanceReceived12.TextChanged, NOA12.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(11) = CheckNumericValue(Me.txtAllowanceReceived12.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(11) = Me.NOA12.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(11) = CheckNumericValue(Me.txtEA12.Text)
            Me.txtTA12.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived12.Text) - CheckNumericValue(Me.txtEA12.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(11) = CheckNumericValue(Me.txtTA12.Text)
            ' Cleared for index 11 only. Other rows keep their flags.
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(11) = False

            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 13, array index 12. The Handles list is in a different order here, which does not change
    ''' behaviour.
    ''' </summary>
    Private Sub txtAllowanceReceived13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAllowanceReceived13.TextChanged, NOA13.TextChanged, txtEA13.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(12) = CheckNumericValue(Me.txtAllowanceReceived13.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(12) = Me.NOA13.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(12) = CheckNumericValue(Me.txtEA13.Text)
            ' Received minus exempt for row 13, as in the other rows.
            Me.txtTA13.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived13.Text) - CheckNumericValue(Me.txtEA13.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(12) = CheckNumericValue(Me.txtTA13.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(12) = False

            Call OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 14, array index 13, the last index any handler here writes to.
    ''' </summary>
    Private Sub txtAllowanceReceived14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOA14.TextChanged, txtAllowanceReceived14.TextChanged, txtEA14.TextChanged
        If Me.IsFormLoaded = True Then
            ' The cleaning rule is identical across all fourteen handlers. A change to the pattern
            ' must be repeated in each one to keep rows consistent.
            If sender.name.ToString.Contains("NOA") = False AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(13) = CheckNumericValue(Me.txtAllowanceReceived14.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(13) = Me.NOA14.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(13) = CheckNumericValue(Me.txtEA14.Text)
            Me.txtTA14.Text = NonNegativeValue(CheckNumericValue(Me.txtAllowanceReceived14.Text) - CheckNumericValue(Me.txtEA14.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(13) = CheckNumericValue(Me.txtTA14.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(13) = False

            ' Refreshes the total after the final row's arrays are updated.
            Call OtherTaxableSumFunc()
        End If
    End Sub

End Class
