' Keeps eleven rows of monthly free-education perquisite inputs in step with the shared
' FreeEducationPerquisiteDetails arrays, with one handler per row and row N writing slot N-1. A
' handler runs when the row's cost, name, recovered-amount or value box changes. It cleans stray
' characters out of the numeric boxes and copies the row's cost, name, dropdown position and
' recovered amount into the arrays. It then asks a new Perquisites object for the row value, shows
' that value in the row's value box and stores it back. Last, it marks the row not computed and
' calls EducationPerquisiteSumFunc, and nothing happens until IsFormLoaded is set.
Imports DataAccessLayer.ClsSalaryCalculation
Imports DataAccessLayer.ClsMain.Temp

Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Row 1 uses array slot 0. The handler is wired to four text boxes but not to
    ''' ddFacilityProvided1, so the facility choice is read at whatever moment one of those boxes
    ''' changes. Because txtTP1 is itself a handled box, typing into it reruns the calculation and
    ''' replaces the typed text with the computed value.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, NOP1.TextChanged, txtTP1.TextChanged, txtAmoRec1.TextChanged

        ' Before IsFormLoaded is set, a text change does nothing: the shared arrays keep their
        ' values and no total is recomputed.
        If Not IsFormLoaded Then Return
        ' Name fields keep their text as typed. For the other fields the pattern drops lowercase
        ' letters and runs of non-word characters but the point before CheckNumericValue, so "ab12" becomes
        ' "12". sender is late bound, so each handled control must expose Name and Text at run
        ' time. Writing Text back can raise this handler again, as can the txtTP1 write below, so
        ' every step here has to give the same result on a repeat pass.
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ' Every pass copies all of the row's fields to slot 0, whichever of the four boxes raised
        ' it, so after a pass the slot mirrors the whole row and not just the edited box.
        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(0) = CheckNumericValue(txtSalary1.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(0) = NOP1.Text
        ' The stored facility type id is the dropdown's position in its list, so inserting or
        ' reordering items changes which id each choice saves.
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(0) = ddFacilityProvided1.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)
        ' A new Perquisites object is made on each pass, so the form keeps no calculator between
        ' edits.
        Dim objPerquisites As New Perquisites
        ' The value comes from the facility position and the cleaned cost and recovered amount,
        ' all read from the controls. When this write raises the handler again, the nested pass
        ' runs to its end, sum included, before this pass resumes at the next line. This pass then
        ' stores and sums once more.
        txtTP1.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided1.SelectedIndex, CheckNumericValue(txtSalary1.Text), CheckNumericValue(txtAmoRec1.Text))
        ' The value is read back from txtTP1 and not taken from the call's return, so the stored
        ' number is what the box holds after the round trip through Text and CheckNumericValue.
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
        ' Each pass clears the row's MonthlyIsPerquisiteComputed flag after the value is stored,
        ' so any reader of the flag sees False once the row has been edited here.
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False
        ' This call runs last, after all six entries of slot 0 are written, so anything it reads
        ' from the shared details already holds this row's new values.
        EducationPerquisiteSumFunc()
    End Sub
    ''' <summary>
    ''' These are the same steps as row 1, for row 2, slot 1 and ddFacilityProvided2. Only the
    ''' control suffix and the index differ across the eleven handlers, so a change to the steps has
    ''' to be made in each one.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, NOP2.TextChanged, txtTP2.TextChanged, txtAmoRec2.TextChanged

        If Not IsFormLoaded Then Return
        ' Worked case: "1,200" passes IsNumeric in cultures that group digits with a comma, but
        ' the comma matches [^\w.], so the regex test still fires and CheckNumericValue receives
        ' "1200".
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(1) = CheckNumericValue(txtSalary2.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(1) = NOP2.Text
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(1) = ddFacilityProvided2.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)
        Dim objPerquisites As New Perquisites
        ' The arguments are cleaned again through CheckNumericValue, so the calculation sees the
        ' same numbers that were just stored in slot 1.
        txtTP2.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided2.SelectedIndex, CheckNumericValue(txtSalary2.Text), CheckNumericValue(txtAmoRec2.Text))
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False
        EducationPerquisiteSumFunc()
    End Sub
    ''' <summary>
    ''' Row 3 uses slot 2 and ddFacilityProvided3.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtSalary3.TextChanged, NOP3.TextChanged, txtTP3.TextChanged, txtAmoRec3.TextChanged

        If Not IsFormLoaded Then Return
        ' A minus sign is a non-word character, so "-50" is cut to "50" and the sign never reaches
        ' CheckNumericValue.
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(2) = CheckNumericValue(txtSalary3.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(2) = NOP3.Text
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(2) = ddFacilityProvided3.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)
        Dim objPerquisites As New Perquisites
        txtTP3.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided3.SelectedIndex, CheckNumericValue(txtSalary3.Text), CheckNumericValue(txtAmoRec3.Text))
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False
        EducationPerquisiteSumFunc()
    End Sub
    ''' <summary>
    ''' Row 4 uses slot 3 and ddFacilityProvided4.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtSalary4.TextChanged, NOP4.TextChanged, txtTP4.TextChanged, txtAmoRec4.TextChanged

        If Not IsFormLoaded Then Return
        ' The class [a-z] is case-sensitive, and uppercase letters, digits and underscores are
        ' word characters. So "12A" keeps its A when it is handed to CheckNumericValue, and only
        ' lowercase letters and other symbols are removed.
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(3) = CheckNumericValue(txtSalary4.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(3) = NOP4.Text
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(3) = ddFacilityProvided4.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)
        Dim objPerquisites As New Perquisites
        txtTP4.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided4.SelectedIndex, CheckNumericValue(txtSalary4.Text), CheckNumericValue(txtAmoRec4.Text))
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False
        EducationPerquisiteSumFunc()
    End Sub
    ''' <summary>
    ''' Row 5 uses slot 4 and ddFacilityProvided5.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtSalary5.TextChanged, NOP5.TextChanged, txtTP5.TextChanged, txtAmoRec5.TextChanged

        If Not IsFormLoaded Then Return
        ' The point survives the pattern, so "1.2.3" fails IsNumeric, passes through the replace
        ' unchanged, and CheckNumericValue alone decides what number it yields.
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(4) = CheckNumericValue(txtSalary5.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(4) = NOP5.Text
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(4) = ddFacilityProvided5.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)
        Dim objPerquisites As New Perquisites
        txtTP5.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided5.SelectedIndex, CheckNumericValue(txtSalary5.Text), CheckNumericValue(txtAmoRec5.Text))
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False
        EducationPerquisiteSumFunc()
    End Sub
    ''' <summary>
    ''' Row 6 uses slot 5 and ddFacilityProvided6.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtSalary6.TextChanged, NOP6.TextChanged, txtTP6.TextChanged, txtAmoRec6.TextChanged

        If Not IsFormLoaded Then Return
        ' The name test uses Contains, so any sender whose name includes NOP skips the filter.
        ' Among the boxes handled here, only NOP6 does.
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(5) = CheckNumericValue(txtSalary6.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(5) = NOP6.Text
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(5) = ddFacilityProvided6.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)
        Dim objPerquisites As New Perquisites
        txtTP6.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided6.SelectedIndex, CheckNumericValue(txtSalary6.Text), CheckNumericValue(txtAmoRec6.Text))
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False
        EducationPerquisiteSumFunc()
    End Sub
    ''' <summary>
    ''' Row 7 uses slot 6 and ddFacilityProvided7.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtSalary7.TextChanged, NOP7.TextChanged, txtTP7.TextChanged, txtAmoRec7.TextChanged

        If Not IsFormLoaded Then Return
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(6) = CheckNumericValue(txtSalary7.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(6) = NOP7.Text
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(6) = ddFacilityProvided7.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)
        Dim objPerquisites As New Perquisites
        ' Trace for the row: typing "800" into txtSalary7 stores 800 in slot 6 and writes the
        ' computed value to txtTP7. If that text changes, a nested pass with txtTP7 as sender
        ' repeats the stores and the sum before control returns here.
        txtTP7.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided7.SelectedIndex, CheckNumericValue(txtSalary7.Text), CheckNumericValue(txtAmoRec7.Text))
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False
        EducationPerquisiteSumFunc()
    End Sub
    ''' <summary>
    ''' Row 8 uses slot 7 and ddFacilityProvided8.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtSalary8.TextChanged, NOP8.TextChanged, txtTP8.TextChanged, txtAmoRec8.TextChanged

        If Not IsFormLoaded Then Return
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ' Each array in FreeEducationPerquisiteDetails must reach index 10, because row 11 writes
        ' slot 10. A shorter array makes these assignments throw.
        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(7) = CheckNumericValue(txtSalary8.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(7) = NOP8.Text
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(7) = ddFacilityProvided8.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)
        Dim objPerquisites As New Perquisites
        txtTP8.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided8.SelectedIndex, CheckNumericValue(txtSalary8.Text), CheckNumericValue(txtAmoRec8.Text))
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False
        EducationPerquisiteSumFunc()
    End Sub
    ''' <summary>
    ''' Row 9 uses slot 8 and ddFacilityProvided9.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtSalary9.TextChanged, NOP9.TextChanged, txtTP9.TextChanged, txtAmoRec9.TextChanged

        If Not IsFormLoaded Then Return
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ' CheckNumericValue is applied here even when the cleaning step above was skipped, because
        ' txtSalary9 need not be the sender of this pass and its text was not filtered on this
        ' pass.
        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(8) = CheckNumericValue(txtSalary9.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(8) = NOP9.Text
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(8) = ddFacilityProvided9.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)
        Dim objPerquisites As New Perquisites
        txtTP9.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided9.SelectedIndex, CheckNumericValue(txtSalary9.Text), CheckNumericValue(txtAmoRec9.Text))
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False
        EducationPerquisiteSumFunc()
    End Sub
    ''' <summary>
    ''' Row 10 uses slot 9 and ddFacilityProvided10.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtSalary10.TextChanged, NOP10.TextChanged, txtTP10.TextChanged, txtAmoRec10.TextChanged

        If Not IsFormLoaded Then Return
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(9) = CheckNumericValue(txtSalary10.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(9) = NOP10.Text
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(9) = ddFacilityProvided10.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)
        Dim objPerquisites As New Perquisites
        ' The result replaces whatever txtTP10 held, including a value typed into it by hand,
        ' since txtTP10 is one of the boxes that trigger this handler.
        txtTP10.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided10.SelectedIndex, CheckNumericValue(txtSalary10.Text), CheckNumericValue(txtAmoRec10.Text))
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False
        EducationPerquisiteSumFunc()
    End Sub
    ''' <summary>
    ''' Row 11 is the last row and uses slot 10, the highest index these handlers write.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtSalary11.TextChanged, NOP11.TextChanged, txtTP11.TextChanged, txtAmoRec11.TextChanged

        If Not IsFormLoaded Then Return
        If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") AndAlso (Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

        FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(10) = CheckNumericValue(txtSalary11.Text)
        FreeEducationPerquisiteDetails.MonthlyPerquisiteName(10) = NOP11.Text
        FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(10) = ddFacilityProvided11.SelectedIndex
        FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)
        Dim objPerquisites As New Perquisites
        txtTP11.Text = objPerquisites.CalValueofEducationPerquisitesMonthly(ddFacilityProvided11.SelectedIndex, CheckNumericValue(txtSalary11.Text), CheckNumericValue(txtAmoRec11.Text))
        FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
        FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False
        ' As in the other rows, the sum call ends the pass, so a keystroke in any handled box of
        ' any row leads to at least one call of EducationPerquisiteSumFunc.
        EducationPerquisiteSumFunc()

    End Sub
End Class
