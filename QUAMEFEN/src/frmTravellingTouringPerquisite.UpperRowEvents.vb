' Keeps fourteen numbered rows of travelling and touring perquisite input in step with the shared
' TravellingTouringPerquisiteDetails arrays, with row N stored at index N-1. Each row has its own
' handler, wired to the row's amount, name and recovered-amount controls. A handler cleans numeric
' input, stores all three values, and writes the difference of the two amounts into the row's
' txtTP box. It then stores that shown value and clears the row's computed flag. Every handler
' ends by calling TravelTourAccomodationSumFunc, so the totals are refreshed only after the arrays
' hold the new row.
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Text.RegularExpressions

Partial Public Class frmTravellingTouringPerquisite
    Inherits RadForm

    ''' <summary>
    ''' Row 1 handler, writing index 0. One handler serves txtSalary1, NOP1 and txtAmoRec1, so an
    ''' edit in any of the three re-stores the whole row rather than just the field that changed.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, NOP1.TextChanged, txtAmoRec1.TextChanged
        ' While IsFormLoaded is False, text changes do nothing here. No array slot is written and
        ' TravelTourAccomodationSumFunc is not called.
        If IsFormLoaded Then
            ' sender is typed Object, so .name and .Text are late-bound and need Option Strict
            ' Off. NOP fields hold free text and are matched by substring in the control name, so
            ' they skip numeric cleanup.
            If Not sender.name.ToString.Contains("NOP") Then
                ' The pattern removes lowercase letters and every non-word character but the point, including
                ' spaces, commas and minus signs, so "-1,200" becomes "1200" before
                ' CheckNumericValue sees it. Writing Text from inside TextChanged can raise this
                ' handler again with the cleaned text.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' The amount, name and recovered amount are all read from the controls on every call,
            ' whichever of them raised the event. Slot 0 always mirrors the boxes as they now
            ' read.
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(0) = CheckNumericValue(txtSalary1.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(0) = NOP1.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)
            ' Perquisite value is the amount less the recovered amount, passed through
            ' NonNegativeValue. For example, 5000 and 1200 give 3800, which is shown in txtTP1.
            txtTP1.Text = NonNegativeValue(CheckNumericValue(txtSalary1.Text) - CheckNumericValue(txtAmoRec1.Text))
            ' The value is read back from txtTP1 rather than kept from the subtraction. The array
            ' therefore holds exactly what the box shows after NonNegativeValue and
            ' CheckNumericValue have run.
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
            ' Any edit to the row sets its computed flag to False, whatever the flag held before.
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False
            ' Called last so the sum sees slot 0 already updated. Moving it above the array writes
            ' would total the previous values for this row.
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 2 handler, writing index 1. The body matches row 1 apart from the control suffix and
    ''' index, so a change to one row's logic has to be repeated in all fourteen handlers.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, NOP2.TextChanged, txtAmoRec2.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                ' Cleanup runs when the text is not numeric or still matches the pattern. "1,200"
                ' passes IsNumeric but the comma matches, so it is still rewritten.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(1) = CheckNumericValue(txtSalary2.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(1) = NOP2.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)
            ' Amount and recovered amount are each passed through CheckNumericValue separately
            ' before subtracting. The NOP2 text never enters the calculation.
            txtTP2.Text = NonNegativeValue(CheckNumericValue(txtSalary2.Text) - CheckNumericValue(txtAmoRec2.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 3 handler, writing index 2. When cleanup rewrites sender.Text, the nested TextChanged
    ''' call stores the row and runs the sum. The outer call then stores the same cleaned values and
    ''' runs the sum again.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtSalary3.TextChanged, NOP3.TextChanged, txtAmoRec3.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' The index here must stay aligned with the suffix on the controls read below. A
            ' mismatch would put row 3's figures into another row's slot.
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(2) = CheckNumericValue(txtSalary3.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(2) = NOP3.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)
            txtTP3.Text = NonNegativeValue(CheckNumericValue(txtSalary3.Text) - CheckNumericValue(txtAmoRec3.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 4 handler, writing index 3. It is wired to txtSalary4, NOP4 and txtAmoRec4 through its
    ''' Handles clause.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtSalary4.TextChanged, NOP4.TextChanged, txtAmoRec4.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(3) = CheckNumericValue(txtSalary4.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(3) = NOP4.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)
            ' txtTP4 is written by code on every pass. Anything typed into it directly is replaced
            ' by the next edit to this row.
            txtTP4.Text = NonNegativeValue(CheckNumericValue(txtSalary4.Text) - CheckNumericValue(txtAmoRec4.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 5 handler, writing index 4. It follows the same order as the other rows: guard, clean,
    ''' store inputs, compute, store value, clear flag, sum.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtSalary5.TextChanged, NOP5.TextChanged, txtAmoRec5.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(4) = CheckNumericValue(txtSalary5.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(4) = NOP5.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)
            txtTP5.Text = NonNegativeValue(CheckNumericValue(txtSalary5.Text) - CheckNumericValue(txtAmoRec5.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 6 handler, writing index 5.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtSalary6.TextChanged, NOP6.TextChanged, txtAmoRec6.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(5) = CheckNumericValue(txtSalary6.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(5) = NOP6.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)
            txtTP6.Text = NonNegativeValue(CheckNumericValue(txtSalary6.Text) - CheckNumericValue(txtAmoRec6.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            ' Row 6's flag is cleared here even when only the NOP6 name changed and neither amount
            ' moved.
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 7 handler, writing index 6.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtSalary7.TextChanged, NOP7.TextChanged, txtAmoRec7.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(6) = CheckNumericValue(txtSalary7.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(6) = NOP7.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)
            ' A recovered amount above the amount, such as 2000 against 1500, gives -500 before
            ' NonNegativeValue is applied.
            txtTP7.Text = NonNegativeValue(CheckNumericValue(txtSalary7.Text) - CheckNumericValue(txtAmoRec7.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 8 handler, writing index 7.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtSalary8.TextChanged, NOP8.TextChanged, txtAmoRec8.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                ' Uppercase letters and underscores are word characters and are not covered by
                ' "[a-z]". They reach CheckNumericValue unchanged.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(7) = CheckNumericValue(txtSalary8.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(7) = NOP8.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)
            txtTP8.Text = NonNegativeValue(CheckNumericValue(txtSalary8.Text) - CheckNumericValue(txtAmoRec8.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 9 handler, writing index 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtSalary9.TextChanged, NOP9.TextChanged, txtAmoRec9.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Writing the name and value slots in full on each call means that clearing a box
            ' empties or zeroes the slot through CheckNumericValue. No older value is kept.
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(8) = CheckNumericValue(txtSalary9.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(8) = NOP9.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)
            txtTP9.Text = NonNegativeValue(CheckNumericValue(txtSalary9.Text) - CheckNumericValue(txtAmoRec9.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 10 handler, writing index 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtSalary10.TextChanged, NOP10.TextChanged, txtAmoRec10.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(9) = CheckNumericValue(txtSalary10.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(9) = NOP10.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)
            ' An empty recovered box goes through CheckNumericValue like any other text before the
            ' subtraction.
            txtTP10.Text = NonNegativeValue(CheckNumericValue(txtSalary10.Text) - CheckNumericValue(txtAmoRec10.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 11 handler, writing index 10.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtSalary11.TextChanged, NOP11.TextChanged, txtAmoRec11.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(10) = CheckNumericValue(txtSalary11.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(10) = NOP11.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)
            txtTP11.Text = NonNegativeValue(CheckNumericValue(txtSalary11.Text) - CheckNumericValue(txtAmoRec11.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 12 handler, writing index 11.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtSalary12.TextChanged, NOP12.TextChanged, txtAmoRec12.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(11) = CheckNumericValue(txtSalary12.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(11) = NOP12.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)
            txtTP12.Text = NonNegativeValue(CheckNumericValue(txtSalary12.Text) - CheckNumericValue(txtAmoRec12.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 13 handler, writing index 12.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As Object, e As EventArgs) Handles txtSalary13.TextChanged, NOP13.TextChanged, txtAmoRec13.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(12) = CheckNumericValue(txtSalary13.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(12) = NOP13.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12) = CheckNumericValue(txtAmoRec13.Text)
            txtTP13.Text = NonNegativeValue(CheckNumericValue(txtSalary13.Text) - CheckNumericValue(txtAmoRec13.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(12) = CheckNumericValue(txtTP13.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False
            TravelTourAccomodationSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 14 handler, writing index 13, the highest slot touched here. Each detail array must hold
    ''' at least 14 elements, or these writes throw an IndexOutOfRangeException.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As Object, e As EventArgs) Handles txtSalary14.TextChanged, NOP14.TextChanged, txtAmoRec14.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            TravellingTouringPerquisiteDetails.MonthlyGrossValue(13) = CheckNumericValue(txtSalary14.Text)
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(13) = NOP14.Text
            TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13) = CheckNumericValue(txtAmoRec14.Text)
            txtTP14.Text = NonNegativeValue(CheckNumericValue(txtSalary14.Text) - CheckNumericValue(txtAmoRec14.Text))
            TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(13) = CheckNumericValue(txtTP14.Text)
            TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False
            ' As in every row, the sum runs after the slot-13 writes. Skipping it would leave the
            ' totals unchanged after a change to row 14.
            TravelTourAccomodationSumFunc()
        End If
    End Sub
End Class
