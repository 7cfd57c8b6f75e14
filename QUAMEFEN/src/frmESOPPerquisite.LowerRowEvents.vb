' Keeps eleven rows of the ESOP perquisite grid, rows 12 through 22, in step with the shared
' EsopPerquisiteDetailss arrays; each row writes to the array slot equal to its row number minus
' one. Any edit to one of a row's five boxes runs the same sequence. Numeric input is cleaned
' first. The name and three inputs are then copied into the arrays, and the taxable amount is
' computed with PerquisiteCalculation.CalculateESOPPerqusite. That amount is shown in the row's TP
' box, stored back and totalled by EsopSumFunc. Nothing runs until IsFormLoaded is True. The TP
' box is itself a handled control, so writing the result can re-enter the same handler.
Imports DataAccessLayer
Imports DataAccessLayer.ClsSalaryCalculation
Imports DataAccessLayer.ClsSalaryCalculation.Perquisites
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Text.RegularExpressions
Partial Public Class frmESOPPerquisite
    Inherits RadForm

    ''' <summary>
    ''' Handles all five boxes of row 12 and works only on slot 11. Because one handler serves every
    ''' box in the row, the whole row is re-read and recomputed whichever box changed, so the stored
    ''' inputs and the result always come from the boxes as they stand after this edit.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtSalary12.TextChanged,
        txtTP12.TextChanged, txtAmountSpent12.TextChanged, txtAmoRec12.TextChanged, NOP12.TextChanged
        ' While IsFormLoaded is False, an edit is ignored entirely: the text is not cleaned, and
        ' neither EsopPerquisiteDetailss nor EsopSumFunc is touched.
        If IsFormLoaded = True Then
            ' The name box holds free text and is the one handled control exempt from cleaning.
            ' The test reads the sender's Name through late binding, so any handled box whose name
            ' contains NOP would skip cleaning too.
            If sender.name.ToString().Contains("NOP") = False Then
                ' Strips lowercase letters and non-word characters but the point, then normalizes the rest
                ' through CheckNumericValue. Assigning Text here can raise TextChanged again for
                ' the same box, and the nested pass sees text that is already cleaned. A clean number is left as typed, so "12." stays.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Slot 11 is row 12 minus one, and every handler below keeps that offset; row 22, for
            ' example, writes slot 21. Each CheckNumericValue call reads the box afresh, so a box
            ' cleaned above is stored in its cleaned form.
            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(11) = CheckNumericValue(txtSalary12.Text)

            ' The name is stored exactly as typed, empty text included, with no CheckNumericValue
            ' pass.
            EsopPerquisiteDetailss.MonthlyPerquisiteName(11) = NOP12.Text

            ' The AmountSpent box fills the number-of-shares array and, on the next line, the
            ' AmoRec box fills the fair-market-value array. The box names do not match the fields
            ' they feed, so keep this mapping when moving boxes.
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(11) = CheckNumericValue(txtAmountSpent12.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(11) = CheckNumericValue(txtAmoRec12.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            ' Arguments go in the order fair market value, price per share, number of shares,
            ' taken from the AmoRec, Salary and AmountSpent boxes; swapping any two changes the
            ' result. The inputs are read from the boxes again rather than from the array slots
            ' just filled. No input is checked for blank or zero first.
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec12.Text), CheckNumericValue(txtSalary12.Text), CheckNumericValue(txtAmountSpent12.Text))
            ' Setting the TP box raises its TextChanged when the text actually changes, which
            ' re-enters this handler. The nested pass cleans that text, recomputes the same amount
            ' and assigns it again. A value typed by hand into the TP box is therefore replaced by
            ' the computed amount.
            txtTP12.Text = EsopAccExist.TaxableAmount
            ' The stored value is read back from the box after the assignment, so it is
            ' CheckNumericValue of what the box shows rather than the raw TaxableAmount.
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            ' Every edit clears this slot's computed flag, even though a fresh value was just
            ' stored on the line above.
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(11) = False
            ' Totals are refreshed last so they include the value just stored. When the TP
            ' assignment above re-entered the handler, EsopSumFunc already ran once in that nested
            ' pass and runs again here.
            EsopSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 13, slot 12: the same sequence as row 12, with the name, the three inputs and the
    ''' taxable amount all kept at index 12.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As Object, e As EventArgs) Handles txtSalary13.TextChanged,
                                                                                  txtTP13.TextChanged,
                                                                                  txtAmountSpent13.TextChanged,
                                                                                  txtAmoRec13.TextChanged,
                                                                                  NOP13.TextChanged

        ' Same load gate as row 12; edits made while the form fills its boxes leave slot 12 as it
        ' was.
        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False Then
                ' Example: for "-1,500" IsNumeric can be True, yet the pattern matches the minus
                ' sign and the comma, so the text becomes "1500" before CheckNumericValue. "12abc"
                ' loses its letters and becomes "12". Uppercase letters, digits and underscores
                ' are word characters and survive the strip.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(12) = CheckNumericValue(txtSalary13.Text)
            EsopPerquisiteDetailss.MonthlyPerquisiteName(12) = NOP13.Text
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(12) = CheckNumericValue(txtAmountSpent13.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(12) = CheckNumericValue(txtAmoRec13.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            ' The result is computed from the three boxes as they read now, not from the slot-12
            ' array values, which were copied from the same boxes one step earlier.
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec13.Text), CheckNumericValue(txtSalary13.Text),
                                                                        CheckNumericValue(txtAmountSpent13.Text))
            txtTP13.Text = EsopAccExist.TaxableAmount
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(12) = CheckNumericValue(txtTP13.Text)
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(12) = False
            ' Called once per pass, so a single keystroke that also changes the TP box refreshes
            ' totals at least twice.
            EsopSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Row 14, slot 13; only index 13 of each array is written here.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As Object, e As EventArgs) Handles txtSalary14.TextChanged,
                                                                                  txtTP14.TextChanged,
                                                                                  txtAmountSpent14.TextChanged,
                                                                                  txtAmoRec14.TextChanged,
                                                                                  NOP14.TextChanged

        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False Then
                ' Assigning the cleaned text to sender fires this handler again for that same box
                ' before the current pass goes on. When cleaning changes the text, the lines below
                ' run twice for one edit, inner pass first.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(13) = CheckNumericValue(txtSalary14.Text)
            EsopPerquisiteDetailss.MonthlyPerquisiteName(13) = NOP14.Text
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(13) = CheckNumericValue(txtAmountSpent14.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(13) = CheckNumericValue(txtAmoRec14.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec14.Text), CheckNumericValue(txtSalary14.Text),
                                                                        CheckNumericValue(txtAmountSpent14.Text))
            ' The outer pass reaches this assignment after any nested pass from cleaning has
            ' already written the same amount, so the text is normally unchanged by then.
            txtTP14.Text = EsopAccExist.TaxableAmount
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(13) = CheckNumericValue(txtTP14.Text)
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(13) = False
            EsopSumFunc()

        End If

    End Sub
    ''' <summary>
    ''' Row 15, slot 14.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(sender As Object, e As EventArgs) Handles txtSalary15.TextChanged,
                                                                                  txtTP15.TextChanged,
                                                                                  txtAmountSpent15.TextChanged,
                                                                                  txtAmoRec15.TextChanged,
                                                                                  NOP15.TextChanged

        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Only index 14 is written. Editing this row never changes another row's stored
            ' values, apart from whatever EsopSumFunc recomputes.
            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(14) = CheckNumericValue(txtSalary15.Text)
            EsopPerquisiteDetailss.MonthlyPerquisiteName(14) = NOP15.Text
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(14) = CheckNumericValue(txtAmountSpent15.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(14) = CheckNumericValue(txtAmoRec15.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec15.Text), CheckNumericValue(txtSalary15.Text),
                                                                        CheckNumericValue(txtAmountSpent15.Text))
            ' The TP box always ends up showing the computed amount, whatever was typed into it.
            txtTP15.Text = EsopAccExist.TaxableAmount
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(14) = False
            EsopSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Row 16, slot 15.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(sender As Object, e As EventArgs) Handles txtSalary16.TextChanged,
                                                                                  txtTP16.TextChanged,
                                                                                  txtAmountSpent16.TextChanged,
                                                                                  txtAmoRec16.TextChanged,
                                                                                  NOP16.TextChanged

        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False Then
                ' Cleaning applies to the Salary, TP, AmountSpent and AmoRec boxes of this row;
                ' only NOP16 is left as typed.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(15) = CheckNumericValue(txtSalary16.Text)
            EsopPerquisiteDetailss.MonthlyPerquisiteName(15) = NOP16.Text
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(15) = CheckNumericValue(txtAmountSpent16.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(15) = CheckNumericValue(txtAmoRec16.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec16.Text), CheckNumericValue(txtSalary16.Text),
                                                                        CheckNumericValue(txtAmountSpent16.Text))
            ' The same TaxableAmount is stored on the next line after passing back through the
            ' box, so the box text and slot 15 agree.
            txtTP16.Text = EsopAccExist.TaxableAmount
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(15) = False
            EsopSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Row 17, slot 16.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(sender As Object, e As EventArgs) Handles txtSalary17.TextChanged,
                                                                                  txtTP17.TextChanged,
                                                                                  txtAmountSpent17.TextChanged,
                                                                                  txtAmoRec17.TextChanged,
                                                                                  NOP17.TextChanged

        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(16) = CheckNumericValue(txtSalary17.Text)
            EsopPerquisiteDetailss.MonthlyPerquisiteName(16) = NOP17.Text
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(16) = CheckNumericValue(txtAmountSpent17.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(16) = CheckNumericValue(txtAmoRec17.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            ' The calculation runs on whatever CheckNumericValue returns for each box, blank boxes
            ' included.
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec17.Text), CheckNumericValue(txtSalary17.Text),
                                                                        CheckNumericValue(txtAmountSpent17.Text))
            txtTP17.Text = EsopAccExist.TaxableAmount
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(16) = False
            EsopSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Row 18, slot 17.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(sender As Object, e As EventArgs) Handles txtSalary18.TextChanged,
                                                                                  txtTP18.TextChanged,
                                                                                  txtAmountSpent18.TextChanged,
                                                                                  txtAmoRec18.TextChanged,
                                                                                  NOP18.TextChanged

        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(17) = CheckNumericValue(txtSalary18.Text)
            EsopPerquisiteDetailss.MonthlyPerquisiteName(17) = NOP18.Text
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(17) = CheckNumericValue(txtAmountSpent18.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(17) = CheckNumericValue(txtAmoRec18.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            ' Argument order matches row 12: fair market value from AmoRec18, price from Salary18,
            ' share count from AmountSpent18.
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec18.Text), CheckNumericValue(txtSalary18.Text),
                                                                        CheckNumericValue(txtAmountSpent18.Text))
            txtTP18.Text = EsopAccExist.TaxableAmount
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            ' The flag for slot 17 is cleared after the value is stored, on every pass including
            ' nested ones.
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(17) = False
            EsopSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Row 19, slot 18.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(sender As Object, e As EventArgs) Handles txtSalary19.TextChanged,
                                                                                  txtTP19.TextChanged,
                                                                                  txtAmountSpent19.TextChanged,
                                                                                  txtAmoRec19.TextChanged,
                                                                                  NOP19.TextChanged

        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(18) = CheckNumericValue(txtSalary19.Text)
            EsopPerquisiteDetailss.MonthlyPerquisiteName(18) = NOP19.Text
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(18) = CheckNumericValue(txtAmountSpent19.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(18) = CheckNumericValue(txtAmoRec19.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec19.Text), CheckNumericValue(txtSalary19.Text),
                                                                        CheckNumericValue(txtAmountSpent19.Text))
            ' Writing this box can re-enter the handler once more; the nested pass stores the same
            ' four inputs again before computing.
            txtTP19.Text = EsopAccExist.TaxableAmount
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(18) = False
            EsopSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Row 20, slot 19.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(sender As Object, e As EventArgs) Handles txtSalary20.TextChanged,
                                                                                  txtTP20.TextChanged,
                                                                                  txtAmountSpent20.TextChanged,
                                                                                  txtAmoRec20.TextChanged,
                                                                                  NOP20.TextChanged

        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(19) = CheckNumericValue(txtSalary20.Text)
            EsopPerquisiteDetailss.MonthlyPerquisiteName(19) = NOP20.Text
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(19) = CheckNumericValue(txtAmountSpent20.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(19) = CheckNumericValue(txtAmoRec20.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec20.Text), CheckNumericValue(txtSalary20.Text),
                                                                        CheckNumericValue(txtAmountSpent20.Text))
            txtTP20.Text = EsopAccExist.TaxableAmount
            ' Read back from txtTP20 rather than taken from the result object, so slot 19 holds
            ' the cleaned text of the box.
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(19) = False
            EsopSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Row 21, slot 20.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(sender As Object, e As EventArgs) Handles txtSalary21.TextChanged,
                                                                                  txtTP21.TextChanged,
                                                                                  txtAmountSpent21.TextChanged,
                                                                                  txtAmoRec21.TextChanged,
                                                                                  NOP21.TextChanged

        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(20) = CheckNumericValue(txtSalary21.Text)
            EsopPerquisiteDetailss.MonthlyPerquisiteName(20) = NOP21.Text
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(20) = CheckNumericValue(txtAmountSpent21.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(20) = CheckNumericValue(txtAmoRec21.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec21.Text), CheckNumericValue(txtSalary21.Text),
                                                                        CheckNumericValue(txtAmountSpent21.Text))
            ' Hand edits to txtTP21 do not persist; the handler replaces them with the computed
            ' amount.
            txtTP21.Text = EsopAccExist.TaxableAmount
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(20) = False
            EsopSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 22, slot 21, the highest index these handlers write.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(sender As Object, e As EventArgs) Handles txtSalary22.TextChanged,
                                                                                  txtTP22.TextChanged,
                                                                                  txtAmountSpent22.TextChanged,
                                                                                  txtAmoRec22.TextChanged,
                                                                                  NOP22.TextChanged

        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(21) = CheckNumericValue(txtSalary22.Text)
            EsopPerquisiteDetailss.MonthlyPerquisiteName(21) = NOP22.Text
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(21) = CheckNumericValue(txtAmountSpent22.Text)
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(21) = CheckNumericValue(txtAmoRec22.Text)
            Dim EsopAccExist As New Perquisites.PerquisiteResults
            EsopAccExist = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec22.Text), CheckNumericValue(txtSalary22.Text),
                                                                        CheckNumericValue(txtAmountSpent22.Text))
            ' After this assignment the handler may run once more for txtTP22 before the stored
            ' value below is read.
            txtTP22.Text = EsopAccExist.TaxableAmount
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(21) = False
            ' Totals end every pass, so after any edit to row 22 they include the value just
            ' stored in slot 21.
            EsopSumFunc()
        End If

    End Sub

End Class
