' Keeps rows 12 through 22 of the free transport perquisite grid in step with the
' FreeTransportPerquisiteDetails arrays, with one TextChanged handler per row, and row N always
' writes array index N-1. Once IsFormLoaded is True, each handler strips stray characters from a
' numeric box of its row. It then copies the amount spent, name, rail/air flag and amount
' recovered into the arrays, derives the perquisite box from spent minus recovered, stores that
' value and calls DomesticServantSumFunc. The perquisite box is also in each handler's Handles
' list, so writing it can re-enter the same handler before the outer call finishes.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Partial Public Class frmFreeTransportPerquisite
    Inherits RadForm

    ''' <summary>
    ''' Handles all four text boxes of row 12, so an edit in any of them recomputes the whole row.
    ''' Sender is used late-bound, so it only has to expose Name and Text at run time.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtSalary12.TextChanged, txtTP12.TextChanged, NOP12.TextChanged, txtAmoRec12.TextChanged
        ' Nothing runs until IsFormLoaded is True, so text put into these boxes before then is
        ' neither cleaned nor copied into the arrays.
        If IsFormLoaded Then
            ' The name test lets NOP12 through unchanged because it holds free text, while
            ' txtSalary12, txtTP12 and txtAmoRec12 are all cleaned. And does not short-circuit, so
            ' both Contains calls always run.
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                ' The pattern drops lowercase a-z and every non-word character but the point, so "1,250 "
                ' becomes "1250" and a leading minus sign is removed as well. Writing the cleaned
                ' text back can raise TextChanged again for the same box.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 11 holds row 12. Because the index is written out in all six array assignments
            ' below, moving a row means changing every one of them.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(11) = CheckNumericValue(txtSalary12.Text)
            ' The perquisite name is stored exactly as typed, with no cleaning.
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(11) = NOP12.Text
            ' The checkbox is only sampled here when one of the four text boxes changes, because
            ' ChkIsRailAir12 is not among the events this handler declares.
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(11) = ChkIsRailAir12.Checked
            ' Recovered is stored before the perquisite is derived, so the array holds the same
            ' figure the subtraction below reads from the box.
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(11) = CheckNumericValue(txtAmoRec12.Text)

            ' With the box unticked, spent 5000 and recovered 1200 give 5000 - 1200 = 3800, which
            ' is passed through NonNegativeValue before it is shown.
            If Not ChkIsRailAir12.Checked Then
                ' Assigning txtTP12.Text raises its TextChanged and runs this handler again. The
                ' nested run reads the same inputs, so it computes the same figure.
                txtTP12.Text = NonNegativeValue(CheckNumericValue(txtSalary12.Text) - CheckNumericValue(txtAmoRec12.Text))
            Else
                ' A ticked rail/air box forces the perquisite to 0 whatever the two amounts are.
                ' The integer becomes the text "0" by implicit conversion.
                txtTP12.Text = 0
            End If

            ' Read back from the box after it is set, so the stored value matches what is
            ' displayed after a second pass through CheckNumericValue.
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            ' Reset to False on every edit of the row, including the nested run caused by writing
            ' txtTP12.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False

            ' Called only after all six entries for the row are stored, so it runs against the
            ' updated values. Because of the nested run, one keystroke can call it more than once.
            DomesticServantSumFunc()

        End If
    End Sub

    ''' <summary>
    ''' Same sequence as row 12, applied to row 13 and array index 12.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As Object, e As EventArgs) Handles txtSalary13.TextChanged, txtTP13.TextChanged, NOP13.TextChanged, txtAmoRec13.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                ' Uppercase letters survive this pattern because [a-z] is case-sensitive, so "12A"
                ' is still "12A" when it reaches CheckNumericValue.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 12 belongs to row 13, one below the row number as in every handler here.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(12) = CheckNumericValue(txtSalary13.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(12) = NOP13.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(12) = ChkIsRailAir13.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(12) = CheckNumericValue(txtAmoRec13.Text)

            ' Unticked, spent 800 and recovered 0 give 800 - 0 = 800 before NonNegativeValue is
            ' applied.
            If Not ChkIsRailAir13.Checked Then
                txtTP13.Text = NonNegativeValue(CheckNumericValue(txtSalary13.Text) - CheckNumericValue(txtAmoRec13.Text))
            Else
                ' Ticking the rail/air box takes effect only on the next text change in this row.
                txtTP13.Text = 0
            End If
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(12) = CheckNumericValue(txtTP13.Text)
            ' Cleared on each edit, like every row in this file.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False

            ' Runs after row 13's entries are final.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 14 maps to array index 13. Any edit to its salary, perquisite, name or recovered box
    ''' re-runs the full row update.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As Object, e As EventArgs) Handles txtSalary14.TextChanged, txtTP14.TextChanged, NOP14.TextChanged, txtAmoRec14.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                ' Cleaning applies only to the three numeric boxes. NOP14 is excluded by name.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' All six writes in this handler use index 13.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(13) = CheckNumericValue(txtSalary14.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(13) = NOP14.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(13) = ChkIsRailAir14.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(13) = CheckNumericValue(txtAmoRec14.Text)

            If Not ChkIsRailAir14.Checked Then
                ' Recovered above spent, for example 500 minus 700 = -200, is handed to
                ' NonNegativeValue before display.
                txtTP14.Text = NonNegativeValue(CheckNumericValue(txtSalary14.Text) - CheckNumericValue(txtAmoRec14.Text))
            Else
                txtTP14.Text = 0
            End If
            ' Stored from the box text, so a value reshaped by the display path is what ends up in
            ' the array.
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(13) = CheckNumericValue(txtTP14.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False

            ' Called last so that the row is complete when it runs.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 15 maps to array index 14.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(sender As Object, e As EventArgs) Handles txtSalary15.TextChanged, txtTP15.TextChanged, NOP15.TextChanged, txtAmoRec15.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Spent and recovered are stored through CheckNumericValue, so the arrays never hold
            ' the raw typed text.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(14) = CheckNumericValue(txtSalary15.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(14) = NOP15.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(14) = ChkIsRailAir15.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(14) = CheckNumericValue(txtAmoRec15.Text)

            If Not ChkIsRailAir15.Checked Then
                txtTP15.Text = NonNegativeValue(CheckNumericValue(txtSalary15.Text) - CheckNumericValue(txtAmoRec15.Text))
            Else
                ' Zero is written to the perquisite box, which re-enters this handler through
                ' txtTP15.
                txtTP15.Text = 0
            End If
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            ' The computed flag for index 14 is cleared on every row change.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False

            ' Called after the row's six array writes.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 16 maps to array index 15.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(sender As Object, e As EventArgs) Handles txtSalary16.TextChanged, txtTP16.TextChanged, NOP16.TextChanged, txtAmoRec16.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 15 is used consistently in all six writes below.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(15) = CheckNumericValue(txtSalary16.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(15) = NOP16.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(15) = ChkIsRailAir16.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(15) = CheckNumericValue(txtAmoRec16.Text)

            If Not ChkIsRailAir16.Checked Then
                ' Spent 1500 and recovered 500 give 1000 for display.
                txtTP16.Text = NonNegativeValue(CheckNumericValue(txtSalary16.Text) - CheckNumericValue(txtAmoRec16.Text))
            Else
                txtTP16.Text = 0
            End If
            ' The value is read back from txtTP16 after it is set.
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False

            ' Called once per handler run, including nested runs.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 17 maps to array index 16.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(sender As Object, e As EventArgs) Handles txtSalary17.TextChanged, txtTP17.TextChanged, NOP17.TextChanged, txtAmoRec17.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' The IsFormLoaded guard keeps these writes from happening while the form is still
            ' loading.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(16) = CheckNumericValue(txtSalary17.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(16) = NOP17.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(16) = ChkIsRailAir17.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(16) = CheckNumericValue(txtAmoRec17.Text)

            If Not ChkIsRailAir17.Checked Then
                txtTP17.Text = NonNegativeValue(CheckNumericValue(txtSalary17.Text) - CheckNumericValue(txtAmoRec17.Text))
            Else
                ' A ticked box gives 0 regardless of spent and recovered.
                txtTP17.Text = 0
            End If

            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            ' Cleared for index 16 on every edit.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False

            ' Called after row 17 is fully stored.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 18 maps to array index 17.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(sender As Object, e As EventArgs) Handles txtSalary18.TextChanged, txtTP18.TextChanged, NOP18.TextChanged, txtAmoRec18.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Index 17 for each of the six writes in this handler.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(17) = CheckNumericValue(txtSalary18.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(17) = NOP18.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(17) = ChkIsRailAir18.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(17) = CheckNumericValue(txtAmoRec18.Text)

            If Not ChkIsRailAir18.Checked Then
                ' Unticked, spent 2400 and recovered 400 give 2000.
                txtTP18.Text = NonNegativeValue(CheckNumericValue(txtSalary18.Text) - CheckNumericValue(txtAmoRec18.Text))
            Else
                txtTP18.Text = 0
            End If
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            ' The flag is cleared even when only the name box changed.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False

            ' Called with row 18 stored.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 19 maps to array index 18.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(sender As Object, e As EventArgs) Handles txtSalary19.TextChanged, txtTP19.TextChanged, NOP19.TextChanged, txtAmoRec19.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' All six writes for this row use index 18.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(18) = CheckNumericValue(txtSalary19.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(18) = NOP19.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(18) = ChkIsRailAir19.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(18) = CheckNumericValue(txtAmoRec19.Text)

            If Not ChkIsRailAir19.Checked Then
                ' The difference of the two cleaned box values is passed to NonNegativeValue.
                txtTP19.Text = NonNegativeValue(CheckNumericValue(txtSalary19.Text) - CheckNumericValue(txtAmoRec19.Text))
            Else
                txtTP19.Text = 0
            End If
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            ' Cleared on each edit of row 19.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False

            ' Called last so it runs against the stored row.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 20 maps to array index 19.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(sender As Object, e As EventArgs) Handles txtSalary20.TextChanged, txtTP20.TextChanged, NOP20.TextChanged, txtAmoRec20.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 19 for each of the six writes.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(19) = CheckNumericValue(txtSalary20.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(19) = NOP20.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(19) = ChkIsRailAir20.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(19) = CheckNumericValue(txtAmoRec20.Text)

            If Not ChkIsRailAir20.Checked Then
                ' Spent 3000 and recovered 3000 give 0.
                txtTP20.Text = NonNegativeValue(CheckNumericValue(txtSalary20.Text) - CheckNumericValue(txtAmoRec20.Text))
            Else
                txtTP20.Text = 0
            End If
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            ' Cleared on each row change.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False

            ' Called after row 20 is stored.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 21 maps to array index 20.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(sender As Object, e As EventArgs) Handles txtSalary21.TextChanged, txtTP21.TextChanged, NOP21.TextChanged, txtAmoRec21.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 20 for each of the six writes below.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(20) = CheckNumericValue(txtSalary21.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(20) = NOP21.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(20) = ChkIsRailAir21.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(20) = CheckNumericValue(txtAmoRec21.Text)

            If Not ChkIsRailAir21.Checked Then
                ' Unticked, spent 900 and recovered 100 give 800.
                txtTP21.Text = NonNegativeValue(CheckNumericValue(txtSalary21.Text) - CheckNumericValue(txtAmoRec21.Text))
            Else
                txtTP21.Text = 0
            End If
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            ' Cleared for index 20 on every edit.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False

            ' Called once per run of this handler.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 22 maps to array index 21, the highest index written in this file.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(sender As Object, e As EventArgs) Handles txtSalary22.TextChanged, txtTP22.TextChanged, NOP22.TextChanged, txtAmoRec22.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 21 for each of the six writes below.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(21) = CheckNumericValue(txtSalary22.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(21) = NOP22.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(21) = ChkIsRailAir22.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(21) = CheckNumericValue(txtAmoRec22.Text)

            If Not ChkIsRailAir22.Checked Then
                ' Unticked, spent 1200 and recovered 200 give 1000.
                txtTP22.Text = NonNegativeValue(CheckNumericValue(txtSalary22.Text) - CheckNumericValue(txtAmoRec22.Text))
            Else
                txtTP22.Text = 0
            End If
            ' The value is read back from txtTP22 after it is assigned.
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            ' Cleared on every edit of row 22.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False

            ' Called after the last row's values are stored.
            DomesticServantSumFunc()
        End If
    End Sub

End Class
