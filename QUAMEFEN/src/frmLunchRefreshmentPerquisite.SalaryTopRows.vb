' Keeps ten input rows in step with the LunchRefreshmentPerquisiteDetails arrays, one handler per
' row, with row N writing slot N-1. Each handler runs when that row's salary, recovered-amount or
' name box changes. It first scrubs a changed amount box, then rewrites every field of its row,
' not only the edited one, so the arrays always mirror the row's current controls. The row's value
' is written to its txtTP box and read back from there into the arrays. EducationPerquisiteSumFunc
' runs last, after the row is stored. Option Strict Off is what lets the handlers call Name and
' Text on the untyped sender.
Option Strict Off
Partial Public Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' One handler serves three boxes of row 1; sender tells which one fired, but each of them
    ''' leads to the same full rewrite of slot 0.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, txtAmoRec1.TextChanged, NOP1.TextChanged
        ' Changes made while IsFormLoaded is not True leave the details arrays and txtTP1
        ' untouched.
        If IsFormLoaded = True Then
            ' Only the amount boxes are scrubbed; a change in NOP1 skips cleaning, so the name
            ' keeps its letters and spaces, yet the row below is still recomputed.
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then
                ' The pattern removes lowercase letters and runs of non-word characters but the point; digits,
                ' uppercase letters, underscore and the point stay and go on to CheckNumericValue. Writing
                ' the result back to sender.Text can raise TextChanged again when the text
                ' changes.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Row 1 maps to index 0 and row N to index N-1, so each of these arrays needs at least
            ' ten slots for row 10 to store.
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(0) = CheckNumericValue(txtSalary1.text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(0) = NOP1.text
            ' The raw SelectedIndex is stored as the facility type id, so the stored id follows
            ' the dropdown's item order, and -1 is stored when nothing is selected.
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(0) = ddFacilityProvided1.selectedindex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)
            ' Only indexes 3 and 4 yield a value; any other index, including -1, sets it to 0. For
            ' example, spent 1500 and recovered 400 at index 3 give 1100 before NonNegativeValue,
            ' while the same entries at index 2 give 0.
            If (ddFacilityProvided1.selectedindex <> 3) And (ddFacilityProvided1.selectedindex <> 4) Then
                ' With Option Strict Off the integer 0 is converted to the text "0".
                txtTP1.Text = 0
            Else
                ' When recovered exceeds spent, say 500 against 300, the difference -200 is what
                ' NonNegativeValue receives.
                txtTP1.text = NonNegativeValue(CheckNumericValue(txtSalary1.text) - CheckNumericValue(txtAmoRec1.Text))
            End If
            ' The stored value is taken back from txtTP1's text rather than from the subtraction,
            ' so it is whatever the box holds after the assignment above.
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.text)
            ' Every edit of the row resets this flag to False, whatever it held before.
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False
            ' Called last, after all six fields of slot 0 are written; called earlier, it would
            ' see this row's old values.
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 2 repeats row 1 with index 1 and the controls ending in 2; a change to one of these
    ''' handlers has to be repeated in all ten to keep the rows alike.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, txtAmoRec2.TextChanged, NOP2.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then
                ' Worked case: "12.5kg" fails IsNumeric, the lowercase "kg" is removed, and "12.5"
                ' goes to CheckNumericValue before being written back.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(1) = CheckNumericValue(txtSalary2.text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(1) = NOP2.text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(1) = ddFacilityProvided2.selectedindex
            ' Both amounts are re-read from their boxes whichever box fired, so editing NOP2 also
            ' recomputes the value from the current amounts.
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)
            If (ddFacilityProvided2.selectedindex <> 3) And (ddFacilityProvided2.selectedindex <> 4) Then
                txtTP2.Text = 0
            Else
                ' At index 4 with spent 800 and recovered 800 the difference passed on is 0.
                txtTP2.text = NonNegativeValue(CheckNumericValue(txtSalary2.text) - CheckNumericValue(txtAmoRec2.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 3 writes index 2 and reads only the controls ending in 3.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtSalary3.TextChanged, txtAmoRec3.TextChanged, NOP3.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then
                ' When the cleaned text differs, writing it to sender.Text raises TextChanged
                ' again, and this handler runs on the cleaned value before the outer run goes on.
                ' In that case the row is stored and EducationPerquisiteSumFunc is called twice
                ' for one edit.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(2) = CheckNumericValue(txtSalary3.text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(2) = NOP3.text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(2) = ddFacilityProvided3.selectedindex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)
            ' The dropdown is read only here, at the moment a text box of row 3 changes.
            If (ddFacilityProvided3.selectedindex <> 3) And (ddFacilityProvided3.selectedindex <> 4) Then
                txtTP3.Text = 0
            Else
                txtTP3.text = NonNegativeValue(CheckNumericValue(txtSalary3.text) - CheckNumericValue(txtAmoRec3.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 4 writes index 3.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtSalary4.TextChanged, txtAmoRec4.TextChanged, NOP4.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then
                ' Uppercase letters survive the pattern: "12E3" passes IsNumeric and does not
                ' match, so it is left as typed.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(3) = CheckNumericValue(txtSalary4.text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(3) = NOP4.text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(3) = ddFacilityProvided4.selectedindex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)
            ' Indexes 0 through 2 and anything above 4 all land in the branch that sets txtTP4 to
            ' 0.
            If (ddFacilityProvided4.selectedindex <> 3) And (ddFacilityProvided4.selectedindex <> 4) Then
                txtTP4.Text = 0
            Else
                txtTP4.text = NonNegativeValue(CheckNumericValue(txtSalary4.text) - CheckNumericValue(txtAmoRec4.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 5 writes index 4.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtSalary5.TextChanged, txtAmoRec5.TextChanged, NOP5.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then
                ' Text such as "1,200" is rewritten even if IsNumeric accepts it, because the
                ' comma is a non-word character the pattern matches, leaving "1200".
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(4) = CheckNumericValue(txtSalary5.text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(4) = NOP5.text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(4) = ddFacilityProvided5.selectedindex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)
            ' At index 3 with spent 2000 and recovered 250, txtTP5 receives NonNegativeValue of
            ' 1750.
            If (ddFacilityProvided5.selectedindex <> 3) And (ddFacilityProvided5.selectedindex <> 4) Then
                txtTP5.Text = 0
            Else
                txtTP5.text = NonNegativeValue(CheckNumericValue(txtSalary5.text) - CheckNumericValue(txtAmoRec5.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 6 writes index 5.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtSalary6.TextChanged, txtAmoRec6.TextChanged, NOP6.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then
                ' An emptied box fails IsNumeric, so an empty string goes to CheckNumericValue and
                ' its result is written back into the box.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(5) = CheckNumericValue(txtSalary6.text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(5) = NOP6.text
            ' The stored index changes only when a text box of row 6 changes, not when the
            ' dropdown alone does.
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(5) = ddFacilityProvided6.selectedindex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)
            If (ddFacilityProvided6.selectedindex <> 3) And (ddFacilityProvided6.selectedindex <> 4) Then
                txtTP6.Text = 0
            Else
                txtTP6.text = NonNegativeValue(CheckNumericValue(txtSalary6.text) - CheckNumericValue(txtAmoRec6.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 7 writes index 6.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtSalary7.TextChanged, txtAmoRec7.TextChanged, NOP7.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(6) = CheckNumericValue(txtSalary7.text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(6) = NOP7.text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(6) = ddFacilityProvided7.selectedindex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)
            ' Index 5, if the dropdown has one, gives 0 just like index 0.
            If (ddFacilityProvided7.selectedindex <> 3) And (ddFacilityProvided7.selectedindex <> 4) Then
                txtTP7.Text = 0
            Else
                txtTP7.text = NonNegativeValue(CheckNumericValue(txtSalary7.text) - CheckNumericValue(txtAmoRec7.Text))
            End If
            ' The value stored comes from txtTP7 after it was set, so it is 0 whenever the branch
            ' above chose 0.
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 8 writes index 7.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtSalary8.TextChanged, txtAmoRec8.TextChanged, NOP8.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(7) = CheckNumericValue(txtSalary8.text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(7) = NOP8.text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(7) = ddFacilityProvided8.selectedindex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)
            If (ddFacilityProvided8.selectedindex <> 3) And (ddFacilityProvided8.selectedindex <> 4) Then
                txtTP8.Text = 0
            Else
                ' At index 4 with spent 600 and recovered 0, the full 600 is passed to
                ' NonNegativeValue.
                txtTP8.text = NonNegativeValue(CheckNumericValue(txtSalary8.text) - CheckNumericValue(txtAmoRec8.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 9 writes index 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtSalary9.TextChanged, txtAmoRec9.TextChanged, NOP9.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(8) = CheckNumericValue(txtSalary9.text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(8) = NOP9.text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(8) = ddFacilityProvided9.selectedindex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)
            If (ddFacilityProvided9.selectedindex <> 3) And (ddFacilityProvided9.selectedindex <> 4) Then
                txtTP9.Text = 0
            Else
                ' Worked case: spent 100.5 and recovered 20.25 at index 3 pass 80.25, assuming
                ' CheckNumericValue keeps the decimals.
                txtTP9.text = NonNegativeValue(CheckNumericValue(txtSalary9.text) - CheckNumericValue(txtAmoRec9.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 10 writes index 9, the highest slot any handler touches.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtSalary10.TextChanged, txtAmoRec10.TextChanged, NOP10.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Like every row, this reads txtSalary10 directly rather than sender, so the handler's
            ' result does not depend on which of its three boxes fired.
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(9) = CheckNumericValue(txtSalary10.text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(9) = NOP10.text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(9) = ddFacilityProvided10.selectedindex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)
            If (ddFacilityProvided10.selectedindex <> 3) And (ddFacilityProvided10.selectedindex <> 4) Then
                txtTP10.Text = 0
            Else
                txtTP10.text = NonNegativeValue(CheckNumericValue(txtSalary10.text) - CheckNumericValue(txtAmoRec10.Text))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False
            ' As in every row, the summing call comes after the value and the flag for index 9 are
            ' stored.
            EducationPerquisiteSumFunc()
        End If
    End Sub
End Class
