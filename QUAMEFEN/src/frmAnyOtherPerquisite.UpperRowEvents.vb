' Keeps twelve rows of perquisite entries on the form in step with the shared
' AnyOtherPerquisiteDetails2021 arrays, with one TextChanged handler per row. Each handler cleans
' numeric input and copies the row's amount spent, name, dropdown index and amount recovered into
' array slot row minus one. It then derives the row's value as spent minus recovered into the
' txtTP box, stores that value and calls OtherSumFunc. Nothing runs until IsFormLoaded is True.
' Because each txtTP box is in its own handler's Handles list, writing the derived value re-enters
' the same handler before the outer call finishes.
Partial Class frmAnyOtherPerquisite
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Handler for row 1, which writes array index 0. Rows 2 to 12 repeat this body with indexes 1
    ''' to 11, so a change to the logic here has to be made in all twelve. sender is used late-bound
    ''' through sender.name and sender.Text, which needs Option Strict to be off for this file.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary1.TextChanged, txtTP1.TextChanged, txtAmoRec1.TextChanged, NOP1.TextChanged
        ' TextChanged also fires while controls are filled during load. Leaving early keeps those
        ' intermediate values out of the arrays and away from OtherSumFunc until the form sets
        ' IsFormLoaded.
        If Me.IsFormLoaded = False Then Exit Sub
        ' NOP boxes hold free text, so they skip numeric cleaning. The decision rests on the
        ' sender's control name, so renaming a control changes which path it takes.
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            ' The pattern drops lowercase letters and every non-word character but the point, so "1,250" becomes
            ' "1250" and "-50" becomes "50". Writing Text back raises TextChanged and re-enters
            ' this handler; the loop settles once the cleaned text stops changing.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        ' All four controls of the row are read again on every call, not just the one that
        ' changed. For example, typing in txtAmoRec1 also refreshes the stored name and dropdown
        ' index for slot 0.
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(0) = CheckNumericValue(txtSalary1.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(0) = NOP1.Text
        ' SelectedIndex is stored as it is, so it is zero-based and -1 when nothing is selected. A
        ' new dropdown selection reaches the array only when one of the four boxes in this
        ' handler's list next changes.
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(0) = ddFacilityProvided1.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)

        ' Setting txtTP1.Text raises TextChanged on a box in this handler's own list, so the
        ' handler runs again inside this line. That inner run stores the row, sets the value and
        ' calls OtherSumFunc before this call resumes. Example: spent 5000 and recovered 1200 give
        ' 3800, which passes through NonNegativeValue before it is shown.
        txtTP1.Text = NonNegativeValue(CheckNumericValue(txtSalary1.Text) - CheckNumericValue(txtAmoRec1.Text))
        ' The value is read back from the box instead of reusing the subtraction, so the stored
        ' figure matches what is displayed after NonNegativeValue and the text conversion.
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
        ' Any edit to row 1 resets this flag for slot 0, whatever it held before.
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(0) = False
        ' Called last so that it sees slot 0 fully updated. When txtTP1's text changed above, the
        ' nested run has already called it once.
        OtherSumFunc()
    End Sub


    ''' <summary>
    ''' Row 2 handler, working on index 1. Every control in its Handles list ends in 2. A control
    ''' from another row added here would write that row's input into slot 1.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary2.TextChanged, txtTP2.TextChanged, txtAmoRec2.TextChanged, NOP2.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            ' Cleaning runs only when the text is not numeric or contains a matched character.
            ' "250.75" passes untouched, while "2,500" matches the comma and is rewritten as
            ' "2500", which raises TextChanged again on the same box.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(1) = CheckNumericValue(txtSalary2.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(1) = NOP2.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(1) = ddFacilityProvided2.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)

        txtTP2.Text = NonNegativeValue(CheckNumericValue(txtSalary2.Text) - CheckNumericValue(txtAmoRec2.Text))
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(1) = False

        OtherSumFunc()
    End Sub

    ''' <summary>
    ''' Row 3 handler, working on index 2.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary3.TextChanged, txtTP3.TextChanged, txtAmoRec3.TextChanged, NOP3.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            ' The [a-z] class is case-sensitive and \w keeps uppercase letters, digits and the
            ' underscore, so the replacement removes only lowercase letters and characters outside
            ' \w other than the point.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(2) = CheckNumericValue(txtSalary3.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(2) = NOP3.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(2) = ddFacilityProvided3.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)

        ' Only the sender's own text was cleaned above. The other box in the subtraction is read
        ' through CheckNumericValue as it stands.
        txtTP3.Text = NonNegativeValue(CheckNumericValue(txtSalary3.Text) - CheckNumericValue(txtAmoRec3.Text))
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(2) = False

        OtherSumFunc()
    End Sub

    ''' <summary>
    ''' Row 4 handler, working on index 3.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary4.TextChanged, txtTP4.TextChanged, txtAmoRec4.TextChanged, NOP4.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(3) = CheckNumericValue(txtSalary4.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(3) = NOP4.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(3) = ddFacilityProvided4.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)

        ' When recovered exceeds spent, e.g. 800 minus 1000, NonNegativeValue receives the
        ' negative difference of -200, and its result becomes txtTP4's text.
        txtTP4.Text = NonNegativeValue(CheckNumericValue(txtSalary4.Text) - CheckNumericValue(txtAmoRec4.Text))
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(3) = False

        OtherSumFunc()
    End Sub

    ''' <summary>
    ''' Row 5 handler, working on index 4.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary5.TextChanged, txtTP5.TextChanged, txtAmoRec5.TextChanged, NOP5.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(4) = CheckNumericValue(txtSalary5.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(4) = NOP5.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(4) = ddFacilityProvided5.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)

        ' txtTP5 is display-only in effect: whatever it held is replaced here by the difference of
        ' txtSalary5 and txtAmoRec5.
        txtTP5.Text = NonNegativeValue(CheckNumericValue(txtSalary5.Text) - CheckNumericValue(txtAmoRec5.Text))
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(4) = False

        OtherSumFunc()
    End Sub

    ''' <summary>
    ''' Row 6 handler, working on index 5.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary6.TextChanged, txtTP6.TextChanged, txtAmoRec6.TextChanged, NOP6.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(5) = CheckNumericValue(txtSalary6.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(5) = NOP6.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(5) = ddFacilityProvided6.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)

        ' Example: 1500 spent and 0 recovered give 1500, so slot 5 stores the full amount spent as
        ' its value.
        txtTP6.Text = NonNegativeValue(CheckNumericValue(txtSalary6.Text) - CheckNumericValue(txtAmoRec6.Text))
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(5) = False

        OtherSumFunc()
    End Sub

    ''' <summary>
    ''' Row 7 handler, working on index 6.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary7.TextChanged, txtTP7.TextChanged, txtAmoRec7.TextChanged, NOP7.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(6) = CheckNumericValue(txtSalary7.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(6) = NOP7.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(6) = ddFacilityProvided7.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)

        txtTP7.Text = NonNegativeValue(CheckNumericValue(txtSalary7.Text) - CheckNumericValue(txtAmoRec7.Text))
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(6) = False

        OtherSumFunc()
    End Sub

    ''' <summary>
    ''' Row 8 handler, working on index 7.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary8.TextChanged, txtTP8.TextChanged, txtAmoRec8.TextChanged, NOP8.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(7) = CheckNumericValue(txtSalary8.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(7) = NOP8.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(7) = ddFacilityProvided8.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)

        txtTP8.Text = NonNegativeValue(CheckNumericValue(txtSalary8.Text) - CheckNumericValue(txtAmoRec8.Text))
        ' Stored after txtTP8 is rewritten so that slot 7 holds the displayed figure rather than
        ' the raw difference.
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(7) = False

        OtherSumFunc()
    End Sub

    ''' <summary>
    ''' Row 9 handler, working on index 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary9.TextChanged, txtTP9.TextChanged, txtAmoRec9.TextChanged, NOP9.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(8) = CheckNumericValue(txtSalary9.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(8) = NOP9.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(8) = ddFacilityProvided9.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)

        ' Example: 12000 spent and 2000 recovered give 10000 in txtTP9, which re-enters this
        ' handler once more before slot 8's value is stored.
        txtTP9.Text = NonNegativeValue(CheckNumericValue(txtSalary9.Text) - CheckNumericValue(txtAmoRec9.Text))
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(8) = False

        OtherSumFunc()
    End Sub

    ''' <summary>
    ''' Row 10 handler, working on index 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary10.TextChanged, txtTP10.TextChanged, txtAmoRec10.TextChanged, NOP10.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(9) = CheckNumericValue(txtSalary10.Text)
        ' The name is copied without cleaning, so slot 9 holds NOP10's text exactly as typed,
        ' including spaces and punctuation.
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(9) = NOP10.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(9) = ddFacilityProvided10.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)

        txtTP10.Text = NonNegativeValue(CheckNumericValue(txtSalary10.Text) - CheckNumericValue(txtAmoRec10.Text))
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(9) = False

        OtherSumFunc()
    End Sub

    ''' <summary>
    ''' Row 11 handler, working on index 10.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary11.TextChanged, txtTP11.TextChanged, txtAmoRec11.TextChanged, NOP11.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(10) = CheckNumericValue(txtSalary11.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(10) = NOP11.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(10) = ddFacilityProvided11.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)

        ' Both operands go through CheckNumericValue, so row 11 is derived even when one of the
        ' two boxes holds text that is not a plain number.
        txtTP11.Text = NonNegativeValue(CheckNumericValue(txtSalary11.Text) - CheckNumericValue(txtAmoRec11.Text))
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(10) = False

        OtherSumFunc()
    End Sub

    ''' <summary>
    ''' Row 12 handler, working on index 11, the highest slot these handlers write.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary12.TextChanged, txtTP12.TextChanged, txtAmoRec12.TextChanged, NOP12.TextChanged
        If Me.IsFormLoaded = False Then Exit Sub
        If Not (sender.name.ToString.Contains("NOP") Or sender.name.ToString.Contains("ddFacilityProvided")) Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(11) = CheckNumericValue(txtSalary12.Text)
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(11) = NOP12.Text
        AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(11) = ddFacilityProvided12.SelectedIndex
        AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)

        txtTP12.Text = NonNegativeValue(CheckNumericValue(txtSalary12.Text) - CheckNumericValue(txtAmoRec12.Text))
        AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
        ' Reset on every edit of row 12, the same as the other rows.
        AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(11) = False

        ' Called after slot 11 is complete, as in every other row, so OtherSumFunc always sees all
        ' fields of the edited row updated together.
        OtherSumFunc()
    End Sub
End Class
