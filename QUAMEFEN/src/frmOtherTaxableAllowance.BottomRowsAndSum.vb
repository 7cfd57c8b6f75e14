' Keeps rows 15 to 24 of a 24-row allowance grid in step with the OtherTaxableAllowanceDetails
' arrays and keeps the footer totals current. Each row has a name box (NOA), a received box, an
' exempted box (txtEA) and a computed taxable box (txtTA). Each row has one handler, which cleans
' numeric input, copies the row into the arrays at index row minus one, sets taxable to received
' minus exempted through NonNegativeValue, and then calls OtherTaxableSumFunc. CheckNumericValue
' is the shared text-to-number step and turns anything non-numeric into 0. Option Compare Text
' makes the = string comparisons in this class case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports TelerikData
Imports System.Text.RegularExpressions

Partial Public Class frmOtherTaxableAllowance
    Inherits Telerik.WinControls.UI.RadForm

#Region " Other Taxable Allowance TextBox Change "
    ''' <summary>
    ''' One handler serves all three editable boxes of row 15, so a change to the name, received or
    ''' exempted box rewrites the whole row at index 14. Nothing runs until IsFormLoaded is true, so
    ''' text assigned before then leaves the arrays and totals untouched.
    ''' </summary>
    Private Sub txtAllowanceReceived15_TextChanged(sender As Object, e As EventArgs) Handles NOA15.TextChanged, txtAllowanceReceived15.TextChanged, txtEA15.TextChanged
        If IsFormLoaded Then
            ' sender is late-bound, so its name and Text are looked up at run time. The control
            ' name containing "NOA" is what tells the name box apart from the two numeric boxes,
            ' and name text is never cleaned.
            If sender.name.ToString.Contains("NOA") = False Then
                ' This removes lowercase letters and runs of characters that are neither word
                ' characters nor dots, then applies CheckNumericValue, so "1,200" becomes "1200"
                ' and "12a.5" becomes "12.5". A minus sign is removed too, so "-5" becomes "5".
                ' Text still non-numeric afterwards, such as "A5", becomes "0". Writing
                ' sender.Text raises TextChanged again, and that second pass finds clean text and
                ' goes straight on.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(14) = CheckNumericValue(txtAllowanceReceived15.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(14) = NOA15.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(14) = CheckNumericValue(txtEA15.Text)
            ' Taxable is derived, not typed. For example, received 5000 and exempted 1200 give
            ' 3800, and an empty exempted box counts as 0. Setting txtTA15.Text does not re-enter
            ' this handler because txtTA15 is not in its Handles list.
            txtTA15.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived15.Text) - CheckNumericValue(txtEA15.Text))

            ' The taxable value is read back from the box, so the array holds the same number that
            ' is displayed.
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(14) = CheckNumericValue(txtTA15.Text)

            ' The row's computed flag is cleared on every edit, including a change to the name
            ' only.
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(14) = False
            ' Totals are recalculated last, so they include the value just written to txtTA15.
            OtherTaxableSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 16 follows the same steps as row 15 and stores at array index 15.
    ''' </summary>
    Private Sub txtAllowanceReceived16_TextChanged(sender As Object, e As EventArgs) Handles NOA16.TextChanged, txtAllowanceReceived16.TextChanged, txtEA16.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOA") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(15) = CheckNumericValue(txtAllowanceReceived16.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(15) = NOA16.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(15) = CheckNumericValue(txtEA16.Text)
            ' If exempted exceeds received, for example 800 against 1000, the negative difference
            ' goes through NonNegativeValue before it is shown.
            txtTA16.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived16.Text) - CheckNumericValue(txtEA16.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(15) = CheckNumericValue(txtTA16.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(15) = False
            OtherTaxableSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 17 stores at index 16. Editing its name box also recomputes the taxable value and the
    ''' totals.
    ''' </summary>
    Private Sub txtAllowanceReceived17_TextChanged(sender As Object, e As EventArgs) Handles NOA17.TextChanged, txtAllowanceReceived17.TextChanged, txtEA17.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOA") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(16) = CheckNumericValue(txtAllowanceReceived17.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(16) = NOA17.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(16) = CheckNumericValue(txtEA17.Text)
            txtTA17.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived17.Text) - CheckNumericValue(txtEA17.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(16) = CheckNumericValue(txtTA17.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(16) = False
            OtherTaxableSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 18 stores at index 17 and follows the same clean, store, derive and sum order.
    ''' </summary>
    Private Sub txtAllowanceReceived18_TextChanged(sender As Object, e As EventArgs) Handles NOA18.TextChanged, txtAllowanceReceived18.TextChanged, txtEA18.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOA") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(17) = CheckNumericValue(txtAllowanceReceived18.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(17) = NOA18.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(17) = CheckNumericValue(txtEA18.Text)
            txtTA18.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived18.Text) - CheckNumericValue(txtEA18.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(17) = CheckNumericValue(txtTA18.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(17) = False
            OtherTaxableSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 19 stores at index 18. The order of controls in Handles has no effect, because all three
    ''' boxes run the same body.
    ''' </summary>
    Private Sub txtAllowanceReceived19_TextChanged(sender As Object, e As EventArgs) Handles txtEA19.TextChanged, txtAllowanceReceived19.TextChanged, NOA19.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOA") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(18) = CheckNumericValue(txtAllowanceReceived19.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(18) = NOA19.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(18) = CheckNumericValue(txtEA19.Text)
            txtTA19.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived19.Text) - CheckNumericValue(txtEA19.Text))

            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(18) = CheckNumericValue(txtTA19.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(18) = False
            OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 20 stores at index 19. A received value typed as "2,500.75" is stored and shown as
    ''' 2500.75.
    ''' </summary>
    Private Sub txtAllowanceReceived20_TextChanged(sender As Object, e As EventArgs) Handles txtEA20.TextChanged, txtAllowanceReceived20.TextChanged, NOA20.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOA") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(19) = CheckNumericValue(txtAllowanceReceived20.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(19) = NOA20.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(19) = CheckNumericValue(txtEA20.Text)
            txtTA20.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived20.Text) - CheckNumericValue(txtEA20.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(19) = CheckNumericValue(txtTA20.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(19) = False
            OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 21 stores at index 20. The previous taxable value in txtTA21 is overwritten on every
    ''' change to the row.
    ''' </summary>
    Private Sub txtAllowanceReceived21_TextChanged(sender As Object, e As EventArgs) Handles txtEA21.TextChanged, txtAllowanceReceived21.TextChanged, NOA21.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOA") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(20) = CheckNumericValue(txtAllowanceReceived21.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(20) = NOA21.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(20) = CheckNumericValue(txtEA21.Text)
            txtTA21.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived21.Text) - CheckNumericValue(txtEA21.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(20) = CheckNumericValue(txtTA21.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(20) = False
            OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 22 stores at index 21. An empty received box gives 0 received, so taxable depends only
    ''' on NonNegativeValue of minus the exempted amount.
    ''' </summary>
    Private Sub txtAllowanceReceived22_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived22.TextChanged, txtEA22.TextChanged, NOA22.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOA") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(21) = CheckNumericValue(txtAllowanceReceived22.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(21) = NOA22.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(21) = CheckNumericValue(txtEA22.Text)
            txtTA22.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived22.Text) - CheckNumericValue(txtEA22.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(21) = CheckNumericValue(txtTA22.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(21) = False
            OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 23 stores at index 22 and shares the cleaning, storing and summing steps of the other
    ''' rows.
    ''' </summary>
    Private Sub txtAllowanceReceived23_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived23.TextChanged, txtEA23.TextChanged, NOA23.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOA") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(22) = CheckNumericValue(txtAllowanceReceived23.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(22) = NOA23.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(22) = CheckNumericValue(txtEA23.Text)
            txtTA23.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived23.Text) - CheckNumericValue(txtEA23.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(22) = CheckNumericValue(txtTA23.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(22) = False
            OtherTaxableSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 24 is the last row and stores at index 23, the highest index written here.
    ''' </summary>
    Private Sub txtAllowanceReceived24_TextChanged(sender As Object, e As EventArgs) Handles txtEA24.TextChanged, txtAllowanceReceived24.TextChanged, NOA24.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOA") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(23) = CheckNumericValue(txtAllowanceReceived24.Text)
            OtherTaxableAllowanceDetails.MonthlyAllowanceName(23) = NOA24.Text
            OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(23) = CheckNumericValue(txtEA24.Text)
            txtTA24.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived24.Text) - CheckNumericValue(txtEA24.Text))
            OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(23) = CheckNumericValue(txtTA24.Text)
            OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(23) = False
            OtherTaxableSumFunc()
        End If
    End Sub

#End Region

#Region "Calculating Sum At Page Footer"
    ''' <summary>
    ''' Recomputes the three footer totals from the text of all 24 rows' boxes rather than from the
    ''' detail arrays, so any box that CheckNumericValue rejects adds 0. For example, received boxes
    ''' holding "100", "" and "abc", with the rest empty, give a received total of 100. Summing
    ''' every row on each edit keeps the footer current without tracking which row changed.
    ''' </summary>
    Sub OtherTaxableSumFunc()
        ' Each operand is a Double, so the boxes are added numerically rather than joined as text,
        ' and the result becomes text only when it is assigned.
        MonthlyDATotal.Text = CheckNumericValue(txtAllowanceReceived1.Text) + CheckNumericValue(txtAllowanceReceived2.Text) + CheckNumericValue(txtAllowanceReceived3.Text) + CheckNumericValue(txtAllowanceReceived4.Text) + CheckNumericValue(txtAllowanceReceived5.Text) + CheckNumericValue(txtAllowanceReceived6.Text) + CheckNumericValue(txtAllowanceReceived7.Text) + CheckNumericValue(txtAllowanceReceived8.Text) + CheckNumericValue(txtAllowanceReceived9.Text) + CheckNumericValue(txtAllowanceReceived10.Text) + CheckNumericValue(txtAllowanceReceived11.Text) + CheckNumericValue(txtAllowanceReceived12.Text) + CheckNumericValue(txtAllowanceReceived13.Text) + CheckNumericValue(txtAllowanceReceived14.Text) + CheckNumericValue(txtAllowanceReceived15.Text) + CheckNumericValue(txtAllowanceReceived16.Text) + CheckNumericValue(txtAllowanceReceived17.Text) + CheckNumericValue(txtAllowanceReceived18.Text) + CheckNumericValue(txtAllowanceReceived19.Text) + CheckNumericValue(txtAllowanceReceived20.Text) + CheckNumericValue(txtAllowanceReceived21.Text) + CheckNumericValue(txtAllowanceReceived22.Text) + CheckNumericValue(txtAllowanceReceived23.Text) + CheckNumericValue(txtAllowanceReceived24.Text)
        MonthlyEATotal.Text = CheckNumericValue(txtEA1.Text) + CheckNumericValue(txtEA2.Text) + CheckNumericValue(txtEA3.Text) + CheckNumericValue(txtEA4.Text) + CheckNumericValue(txtEA5.Text) + CheckNumericValue(txtEA6.Text) + CheckNumericValue(txtEA7.Text) + CheckNumericValue(txtEA8.Text) + CheckNumericValue(txtEA9.Text) + CheckNumericValue(txtEA10.Text) + CheckNumericValue(txtEA11.Text) + CheckNumericValue(txtEA12.Text) + CheckNumericValue(txtEA13.Text) + CheckNumericValue(txtEA14.Text) + CheckNumericValue(txtEA15.Text) + CheckNumericValue(txtEA16.Text) + CheckNumericValue(txtEA17.Text) + CheckNumericValue(txtEA18.Text) + CheckNumericValue(txtEA19.Text) + CheckNumericValue(txtEA20.Text) + CheckNumericValue(txtEA21.Text) + CheckNumericValue(txtEA22.Text) + CheckNumericValue(txtEA23.Text) + CheckNumericValue(txtEA24.Text)
        ' This sums the displayed per-row taxable values after NonNegativeValue, not the received
        ' total minus the exempted total.
        MonthlyTATotal.Text = CheckNumericValue(txtTA1.Text) + CheckNumericValue(txtTA2.Text) + CheckNumericValue(txtTA3.Text) + CheckNumericValue(txtTA4.Text) + CheckNumericValue(txtTA5.Text) + CheckNumericValue(txtTA6.Text) + CheckNumericValue(txtTA7.Text) + CheckNumericValue(txtTA8.Text) + CheckNumericValue(txtTA9.Text) + CheckNumericValue(txtTA10.Text) + CheckNumericValue(txtTA11.Text) + CheckNumericValue(txtTA12.Text) + CheckNumericValue(txtTA13.Text) + CheckNumericValue(txtTA14.Text) + CheckNumericValue(txtTA15.Text) + CheckNumericValue(txtTA16.Text) + CheckNumericValue(txtTA17.Text) + CheckNumericValue(txtTA18.Text) + CheckNumericValue(txtTA19.Text) + CheckNumericValue(txtTA20.Text) + CheckNumericValue(txtTA21.Text) + CheckNumericValue(txtTA22.Text) + CheckNumericValue(txtTA23.Text) + CheckNumericValue(txtTA24.Text)
    End Sub

    ''' <summary>
    ''' strValue has no declared type, so it is an Object and accepts text, numbers or Nothing. IIf
    ''' evaluates both branches, but CDbl receives strValue only when IsNumeric accepts it. So "",
    ''' Nothing and "12x" return 0, and "3.5" returns 3.5.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double
        CheckNumericValue = CDbl(IIf(IsNumeric(strValue) = True, strValue, 0))
    End Function

    ''' <summary>
    ''' Action is compared with =, so under Option Compare Text "enabled" works the same as
    ''' "Enabled". Any other string leaves the box unchanged. A gray background marks a disabled box
    ''' and a white one an enabled box.
    ''' </summary>
    Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' DoEvents runs even when Action matched neither case. It processes pending window
        ' messages so the new state and colour are drawn straight away.
        Application.DoEvents()
    End Sub
#End Region

End Class
