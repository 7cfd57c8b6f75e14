' Handles edits to rows 15 through 24 of a 24-row grid of monthly entries and keeps the shared
' TravellingTouringPerquisiteDetails arrays and the column totals in step with what is typed. Each
' row has three boxes: a name (NOPn), an amount (txtSalaryn) and an amount recovered (txtAmoRecn).
' One handler serves all three boxes of its row. It cleans the typed amount, copies the row into
' slot n-1 of the detail arrays, derives the taxable box txtTPn, and then recomputes all three
' totals. CheckNumericValue is the single text-to-number rule used throughout, so blank or
' non-numeric boxes count as 0 everywhere. With Option Compare Text, string comparisons made with
' = ignore case, while Regex and String.Contains stay case-sensitive.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Text.RegularExpressions
Partial Public Class frmTravellingTouringPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 15 writes to array slot 14, and each later handler follows the same pattern, so row n
    ''' always uses index n-1. Because the handler reads all three boxes each time, it does not
    ''' matter which box raised the event.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(sender As Object, e As EventArgs) Handles NOP15.TextChanged, txtSalary15.TextChanged, txtAmoRec15.TextChanged
        ' Until IsFormLoaded is set, edits change only the boxes and not the detail arrays or the
        ' totals. This keeps text assigned while the form is being filled from touching the shared
        ' state.
        If IsFormLoaded Then
            ' The NOP box holds a name, so it skips numeric cleanup. Amount boxes drop lowercase
            ' letters and non-word characters other than the decimal point, then CheckNumericValue
            ' turns any non-numeric remainder into 0, so "abc" becomes "" and the box shows 0.
            If Not sender.name.ToString.Contains("NOP") Then sender.Text = CleanAmountText(sender.Text)
            ' Values are re-read from the boxes rather than from sender, so an edit to any one box
            ' refreshes the whole slot.
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(14) = CheckNumericValue(txtSalary15.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(14) = NOP15.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14) = CheckNumericValue(txtAmoRec15.Text)
            ' The taxable amount is computed from the two amount boxes. For example, 5000 typed as
            ' the amount with 1200 recovered passes 3800 to NonNegativeValue, and its result
            ' becomes the text of txtTP15.
            txtTP15.Text = NonNegativeValue(CheckNumericValue(txtSalary15.Text) - CheckNumericValue(txtAmoRec15.Text))
            ' The stored value is read back from txtTP15 rather than from the subtraction, so the
            ' array always matches the number the user sees in that box.
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            ' Every edit to the row clears this flag, including an edit that only renames the
            ' entry.
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False

            ' The totals are recalculated after the slot is written. Calling the sum earlier would
            ' leave the totals one edit behind.
            TravelTourAccomodationSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Row 16, array slot 15. It works the same way as row 15.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(sender As Object, e As EventArgs) Handles NOP16.TextChanged, txtSalary16.TextChanged, txtAmoRec16.TextChanged
        If IsFormLoaded Then
            ' Replacing sender.Text can raise this event again. CleanAmountText gives back the
            ' same text when run on its own output, so the second pass writes identical values.
            If Not sender.name.ToString.Contains("NOP") Then sender.Text = CleanAmountText(sender.Text)
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(15) = CheckNumericValue(txtSalary16.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(15) = NOP16.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15) = CheckNumericValue(txtAmoRec16.Text)
            txtTP16.Text = NonNegativeValue(CheckNumericValue(txtSalary16.Text) - CheckNumericValue(txtAmoRec16.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False

            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 17, array slot 16.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(sender As Object, e As EventArgs) Handles NOP17.TextChanged, txtSalary17.TextChanged, txtAmoRec17.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then sender.Text = CleanAmountText(sender.Text)
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(16) = CheckNumericValue(txtSalary17.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(16) = NOP17.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16) = CheckNumericValue(txtAmoRec17.Text)
            txtTP17.Text = NonNegativeValue(CheckNumericValue(txtSalary17.Text) - CheckNumericValue(txtAmoRec17.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False

            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 18, array slot 17.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(sender As Object, e As EventArgs) Handles NOP18.TextChanged, txtSalary18.TextChanged, txtAmoRec18.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then sender.Text = CleanAmountText(sender.Text)
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(17) = CheckNumericValue(txtSalary18.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(17) = NOP18.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17) = CheckNumericValue(txtAmoRec18.Text)
            txtTP18.Text = NonNegativeValue(CheckNumericValue(txtSalary18.Text) - CheckNumericValue(txtAmoRec18.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False

            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 19, array slot 18. The order of the Handles list has no effect, because every box of the
    ''' row is read on each call.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec19.TextChanged, txtSalary19.TextChanged, NOP19.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then sender.Text = CleanAmountText(sender.Text)
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(18) = CheckNumericValue(txtSalary19.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(18) = NOP19.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18) = CheckNumericValue(txtAmoRec19.Text)
            txtTP19.Text = NonNegativeValue(CheckNumericValue(txtSalary19.Text) - CheckNumericValue(txtAmoRec19.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 20, array slot 19.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec20.TextChanged, txtSalary20.TextChanged, NOP20.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then sender.Text = CleanAmountText(sender.Text)
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(19) = CheckNumericValue(txtSalary20.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(19) = NOP20.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19) = CheckNumericValue(txtAmoRec20.Text)
            txtTP20.Text = NonNegativeValue(CheckNumericValue(txtSalary20.Text) - CheckNumericValue(txtAmoRec20.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 21, array slot 20.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec21.TextChanged, txtSalary21.TextChanged, NOP21.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then sender.Text = CleanAmountText(sender.Text)
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(20) = CheckNumericValue(txtSalary21.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(20) = NOP21.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20) = CheckNumericValue(txtAmoRec21.Text)
            txtTP21.Text = NonNegativeValue(CheckNumericValue(txtSalary21.Text) - CheckNumericValue(txtAmoRec21.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 22, array slot 21.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(sender As Object, e As EventArgs) Handles txtSalary22.TextChanged, txtAmoRec22.TextChanged, NOP22.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then sender.Text = CleanAmountText(sender.Text)
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(21) = CheckNumericValue(txtSalary22.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(21) = NOP22.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21) = CheckNumericValue(txtAmoRec22.Text)
            txtTP22.Text = NonNegativeValue(CheckNumericValue(txtSalary22.Text) - CheckNumericValue(txtAmoRec22.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 23, array slot 22.
    ''' </summary>
    Private Sub txtSalary23_TextChanged(sender As Object, e As EventArgs) Handles txtSalary23.TextChanged, txtAmoRec23.TextChanged, NOP23.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then sender.Text = CleanAmountText(sender.Text)
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(22) = CheckNumericValue(txtSalary23.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(22) = NOP23.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22) = CheckNumericValue(txtAmoRec23.Text)
            txtTP23.Text = NonNegativeValue(CheckNumericValue(txtSalary23.Text) - CheckNumericValue(txtAmoRec23.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 24, array slot 23, the last row of the grid. This matches the 24 boxes that the totals
    ''' add up.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec24.TextChanged, txtSalary24.TextChanged, NOP24.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then sender.Text = CleanAmountText(sender.Text)
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(23) = CheckNumericValue(txtSalary24.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(23) = NOP24.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23) = CheckNumericValue(txtAmoRec24.Text)
            txtTP24.Text = NonNegativeValue(CheckNumericValue(txtSalary24.Text) - CheckNumericValue(txtAmoRec24.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' All three totals are rebuilt from scratch from the text of all 24 rows, not adjusted by the
    ''' change. Rows 1 to 14, which these handlers do not touch, therefore count too, and a wrong
    ''' total corrects itself on the next edit. A row with blank boxes adds 0.
    ''' </summary>
    Sub TravelTourAccomodationSumFunc()
        ' The Double sum is turned into text for the box, so a result such as 12500.5 shows in the
        ' current culture's number format.
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text) + CheckNumericValue(txtSalary13.Text) + CheckNumericValue(txtSalary14.Text) + CheckNumericValue(txtSalary15.Text) + CheckNumericValue(txtSalary16.Text) + CheckNumericValue(txtSalary17.Text) + CheckNumericValue(txtSalary18.Text) + CheckNumericValue(txtSalary19.Text) + CheckNumericValue(txtSalary20.Text) + CheckNumericValue(txtSalary21.Text) + CheckNumericValue(txtSalary22.Text) + CheckNumericValue(txtSalary23.Text) + CheckNumericValue(txtSalary24.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text) + CheckNumericValue(txtAmoRec13.Text) + CheckNumericValue(txtAmoRec14.Text) + CheckNumericValue(txtAmoRec15.Text) + CheckNumericValue(txtAmoRec16.Text) + CheckNumericValue(txtAmoRec17.Text) + CheckNumericValue(txtAmoRec18.Text) + CheckNumericValue(txtAmoRec19.Text) + CheckNumericValue(txtAmoRec20.Text) + CheckNumericValue(txtAmoRec21.Text) + CheckNumericValue(txtAmoRec22.Text) + CheckNumericValue(txtAmoRec23.Text) + CheckNumericValue(txtAmoRec24.Text)
        ' The taxable total adds the txtTP boxes, not the amount total minus the recovered total.
        ' Rows whose taxable box does not equal their difference, such as after NonNegativeValue
        ' has changed it, are therefore summed as they show.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) + CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) + CheckNumericValue(txtTP16.Text) + CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) + CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + CheckNumericValue(txtTP21.Text) + CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text)
    End Sub
    ''' <summary>
    ''' IsNumeric and CDbl both follow the current culture. "12.5" gives 12.5, while "", "abc" or
    ''' "..", which are not numeric, give 0. IIf evaluates both branches, but the 0 branch is
    ''' harmless, and CDbl only ever sees a value that passed IsNumeric or the literal 0.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        Return CDbl(IIf(IsNumeric(strValue), strValue, 0))
    End Function

    ''' <summary>
    ''' The cleanup strips spaces, commas and minus signs, so "1,250.5abc" becomes "1250.5" and
    ''' "-50" becomes "50". Uppercase letters and underscores count as word characters and pass
    ''' through the pattern.
    ''' </summary>
    Private Function CleanAmountText(ByVal text As String) As String
        ' Keeps the decimal point, and keeps numeric text as typed so a trailing point survives.
        Dim cleaned As String = Regex.Replace(text, "[a-z]|[^\w.]+", "")
        ' Text that is not numeric after stripping is replaced by "0". For example, "a.b.c"
        ' becomes "..", which IsNumeric rejects, and the box then shows 0.
        Return If(IsNumeric(cleaned), cleaned, CheckNumericValue(cleaned).ToString())
    End Function

    ''' <summary>
    ''' Action is compared with = under Option Compare Text, so "enabled" or "DISABLED" also match.
    ''' Any other string leaves the box unchanged.
    ''' </summary>
    Public Sub EnableDisableControl(obj As Telerik.WinControls.UI.RadTextBox, Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            ' The back colour is set together with Enabled, so an enabled box shows white and a
            ' disabled box shows grey.
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' DoEvents runs on every call, even when Action matched neither value. It processes
        ' pending window messages at once, so the colour change paints immediately, but other
        ' queued events, such as a handler above, may also run before the caller continues.
        Application.DoEvents()
    End Sub
End Class
