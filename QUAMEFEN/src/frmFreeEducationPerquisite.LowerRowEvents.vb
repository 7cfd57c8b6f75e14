' Keeps rows 12 to 22 of the monthly education perquisite entries in step with the shared
' FreeEducationPerquisiteDetails arrays, with one handler per row. Each handler listens to four
' text boxes in its row: cost, name, amount recovered and perquisite value. It cleans stray
' characters from numeric entries and copies the row into the arrays at index row number minus
' one. It then asks ClsSalaryCalculation.Perquisites for the row's value, writes that value into
' the value box and calls EducationPerquisiteSumFunc so the totals include the edit. Nothing runs
' until IsFormLoaded is True, and writing the value box re-enters the same handler.
Imports Telerik.WinControls.UI
Imports System.Text.RegularExpressions
Imports System.Configuration.ConfigurationManager
Imports Telerik.WinControls.Data
Imports DataAccessLayer.ClsSalaryCalculation
Imports System.Data.SqlClient
Imports DataAccessLayer

Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 12 handler, writing array slot 11. Any of the four boxes can raise it, and each time it
    ''' rebuilds the whole row from the current box contents rather than only the field that
    ''' changed.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtTP12.TextChanged,
        txtAmoRec12.TextChanged, txtSalary12.TextChanged, NOP12.TextChanged

        ' While IsFormLoaded is False, changes to the boxes neither clean the text nor touch the
        ' arrays or totals, so values filled in before the flag is set do not trigger
        ' recalculation.
        If IsFormLoaded = True Then
            ' Only numeric boxes are cleaned; the name typed in NOP keeps its text. The pattern
            ' removes lower-case letters and every non-word character but the point, so "1,200" becomes "1200"
            ' before CheckNumericValue sees it, and a decimal point is kept. Writing
            ' sender.Text inside TextChanged raises the event again if the text differs.
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' Slot 11 belongs to row 12, because the arrays are indexed from zero. Every numeric
            ' field passes through CheckNumericValue before it is stored, the same way the
            ' calculation arguments below do.
            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(11) = CheckNumericValue(txtSalary12.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(11) = NOP12.Text
            ' The dropdown's position is stored as the facility type id, so the order of its items
            ' decides which type a row records. No selection gives the SelectedIndex value of that
            ' control.
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(11) = ddFacilityProvided12.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)

            ' A new Perquisites instance is made on every event, so no state carries over from one
            ' calculation to the next.
            Dim objPer As New ClsSalaryCalculation.Perquisites
            ' Assigning txtTP12.Text raises this same handler with txtTP12 as sender. The inner
            ' pass computes the same value from unchanged inputs, so the text does not change
            ' again and the recursion stops. Each outer edit therefore stores the row and runs the
            ' totals twice.
            txtTP12.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided12.SelectedIndex, CheckNumericValue(txtSalary12.Text), CheckNumericValue(txtAmoRec12.Text))

            ' The value is read back from the box instead of the calculation result, so the stored
            ' value and the shown value both go through CheckNumericValue.
            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            ' Every edit marks the row as not computed, whichever of the four boxes changed.
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False

            ' The sum runs last so that it sees this row's new value and flag.
            EducationPerquisiteSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Row 13 handler, writing array slot 12. It follows the same cleaning, store, calculate and
    ''' sum order as row 12.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As Object, e As EventArgs) Handles txtSalary13.TextChanged,
        NOP13.TextChanged, txtAmoRec13.TextChanged, txtTP13.TextChanged

        If IsFormLoaded = True Then
            ' Edge cases of the cleaning test: "1e5" passes IsNumeric but matches the lower-case
            ' class, so it becomes "15". "1E5" matches nothing and is kept, because upper-case
            ' letters count as word characters. "-5" loses its minus sign and becomes "5". "12.50"
            ' is left untouched.
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(12) = CheckNumericValue(txtSalary13.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(12) = NOP13.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(12) = ddFacilityProvided13.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12) = CheckNumericValue(txtAmoRec13.Text)

            Dim objPer As New ClsSalaryCalculation.Perquisites
            ' The value box of row 13 is overwritten here, so a number typed directly into txtTP13
            ' is replaced by the calculated value at once.
            txtTP13.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided13.SelectedIndex, CheckNumericValue(txtSalary13.Text), CheckNumericValue(txtAmoRec13.Text))

            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(12) = CheckNumericValue(txtTP13.Text)
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False

            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 14 handler, writing array slot 13. The name, Text and the property calls on sender are
    ''' late-bound on Object, so this code depends on Option Strict being Off and on every sender
    ''' having those members.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As Object, e As EventArgs) Handles NOP14.TextChanged,
        txtSalary14.TextChanged, txtAmoRec14.TextChanged, txtTP14.TextChanged

        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(13) = CheckNumericValue(txtSalary14.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(13) = NOP14.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(13) = ddFacilityProvided14.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13) = CheckNumericValue(txtAmoRec14.Text)

            Dim objPer As New ClsSalaryCalculation.Perquisites
            ' Example of the overwrite: typing 9 into txtTP14 re-enters here. If the calculation
            ' returns anything other than 9, the box shows the calculated text and the typed 9 is
            ' gone.
            txtTP14.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided14.SelectedIndex, CheckNumericValue(txtSalary14.Text), CheckNumericValue(txtAmoRec14.Text))

            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(13) = CheckNumericValue(txtTP14.Text)
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False

            ' Because of the re-entry, totals for row 14 may be summed more than once per
            ' keystroke. EducationPerquisiteSumFunc has to give the same result when it is called
            ' repeatedly.
            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 15 handler, writing array slot 14. Editing the name box NOP15 also recalculates the
    ''' value and the totals, even though the name is not passed to the calculation.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(sender As Object, e As EventArgs) Handles NOP15.TextChanged,
        txtSalary15.TextChanged, txtAmoRec15.TextChanged, txtTP15.TextChanged

        If IsFormLoaded = True Then
            ' The name box is skipped by the name test, so names may hold letters, spaces and
            ' punctuation. Cost, recovered and value boxes are cleaned.
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(14) = CheckNumericValue(txtSalary15.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(14) = NOP15.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(14) = ddFacilityProvided15.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14) = CheckNumericValue(txtAmoRec15.Text)

            Dim objPer As New ClsSalaryCalculation.Perquisites
            txtTP15.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided15.SelectedIndex, CheckNumericValue(txtSalary15.Text), CheckNumericValue(txtAmoRec15.Text))

            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False

            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 16 handler, writing array slot 15. Its cost and recovered arguments are read again from
    ''' the boxes rather than from the slots just written, and both hold the same CheckNumericValue
    ''' result.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(sender As Object, e As EventArgs) Handles NOP16.TextChanged,
        txtSalary16.TextChanged, txtAmoRec16.TextChanged, txtTP16.TextChanged

        If IsFormLoaded = True Then
            ' When cleaning rewrites sender.Text, the handler runs again with the rewritten text.
            ' Once that text holds only digits and a point, the test is false, so there is no
            ' further rewrite.
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(15) = CheckNumericValue(txtSalary16.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(15) = NOP16.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(15) = ddFacilityProvided16.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15) = CheckNumericValue(txtAmoRec16.Text)

            Dim objPer As New ClsSalaryCalculation.Perquisites
            txtTP16.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided16.SelectedIndex, CheckNumericValue(txtSalary16.Text), CheckNumericValue(txtAmoRec16.Text))

            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False

            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 17 handler, writing array slot 16. The order of controls in the Handles list has no
    ''' effect, because all four controls run the same body.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(sender As Object, e As EventArgs) Handles NOP17.TextChanged,
        txtSalary17.TextChanged, txtAmoRec17.TextChanged, txtTP17.TextChanged

        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' The arrays must already exist with at least 17 slots by the time IsFormLoaded is
            ' True, since slot 16 is written without a check.
            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(16) = CheckNumericValue(txtSalary17.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(16) = NOP17.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(16) = ddFacilityProvided17.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16) = CheckNumericValue(txtAmoRec17.Text)

            Dim objPer As New ClsSalaryCalculation.Perquisites
            txtTP17.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided17.SelectedIndex, CheckNumericValue(txtSalary17.Text), CheckNumericValue(txtAmoRec17.Text))

            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False

            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 18 handler, writing array slot 17. Editing the amount recovered changes the third
    ''' argument of the calculation, so the value box and the totals update on every keystroke.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(sender As Object, e As EventArgs) Handles NOP18.TextChanged,
        txtSalary18.TextChanged, txtAmoRec18.TextChanged, txtTP18.TextChanged

        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(17) = CheckNumericValue(txtSalary18.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(17) = NOP18.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(17) = ddFacilityProvided18.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17) = CheckNumericValue(txtAmoRec18.Text)

            Dim objPer As New ClsSalaryCalculation.Perquisites
            ' The calculation takes the facility position, the cleaned cost and the cleaned amount
            ' recovered, in that order. The same order appears in every row handler.
            txtTP18.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided18.SelectedIndex, CheckNumericValue(txtSalary18.Text), CheckNumericValue(txtAmoRec18.Text))

            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False

            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 19 handler, writing array slot 18. Its Handles list starts with the value box, but the
    ''' body is the same as in the other rows.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(sender As Object, e As EventArgs) Handles txtTP19.TextChanged,
        txtAmoRec19.TextChanged, txtSalary19.TextChanged, NOP19.TextChanged

        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(18) = CheckNumericValue(txtSalary19.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(18) = NOP19.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(18) = ddFacilityProvided19.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18) = CheckNumericValue(txtAmoRec19.Text)

            Dim objPer As New ClsSalaryCalculation.Perquisites
            txtTP19.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided19.SelectedIndex, CheckNumericValue(txtSalary19.Text), CheckNumericValue(txtAmoRec19.Text))

            ' Slot 18 receives the value only after the value box has been rewritten, so a
            ' re-entered pass and the outer pass both store the same figure.
            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False

            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 20 handler, writing array slot 19. Only the four text boxes raise it, so changing
    ''' ddFacilityProvided20 alone does not run this code.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(sender As Object, e As EventArgs) Handles txtTP20.TextChanged,
        txtAmoRec20.TextChanged, txtSalary20.TextChanged, NOP20.TextChanged

        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(19) = CheckNumericValue(txtSalary20.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(19) = NOP20.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(19) = ddFacilityProvided20.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19) = CheckNumericValue(txtAmoRec20.Text)

            Dim objPer As New ClsSalaryCalculation.Perquisites
            txtTP20.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided20.SelectedIndex, CheckNumericValue(txtSalary20.Text), CheckNumericValue(txtAmoRec20.Text))

            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            ' Any edit clears the computed flag for slot 19, including an edit that leaves the
            ' calculated value unchanged.
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False

            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 21 handler, writing array slot 20. Cleaning, storing, calculating and summing happen in
    ''' the same order as in the rows above.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(sender As Object, e As EventArgs) Handles txtTP21.TextChanged,
        txtAmoRec21.TextChanged, txtSalary21.TextChanged, NOP21.TextChanged

        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(20) = CheckNumericValue(txtSalary21.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(20) = NOP21.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(20) = ddFacilityProvided21.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20) = CheckNumericValue(txtAmoRec21.Text)

            Dim objPer As New ClsSalaryCalculation.Perquisites
            txtTP21.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided21.SelectedIndex, CheckNumericValue(txtSalary21.Text), CheckNumericValue(txtAmoRec21.Text))

            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False

            ' The totals are recalculated after slot 20 is complete, so the sum never sees a row
            ' with new inputs and an old value.
            EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 22 handler, writing array slot 21. This is the highest slot written here, so each
    ''' FreeEducationPerquisiteDetails monthly array needs at least 22 entries.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(sender As Object, e As EventArgs) Handles txtSalary22.TextChanged,
        txtTP22.TextChanged, txtAmoRec22.TextChanged, NOP22.TextChanged

        If IsFormLoaded = True Then
            If (sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False) AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(21) = CheckNumericValue(txtSalary22.Text)
            FreeEducationPerquisiteDetails.MonthlyPerquisiteName(21) = NOP22.Text
            FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(21) = ddFacilityProvided22.SelectedIndex
            FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21) = CheckNumericValue(txtAmoRec22.Text)

            Dim objPer As New ClsSalaryCalculation.Perquisites
            txtTP22.Text = objPer.CalValueofEducationPerquisitesMonthly(ddFacilityProvided22.SelectedIndex, CheckNumericValue(txtSalary22.Text), CheckNumericValue(txtAmoRec22.Text))

            FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            ' Marking slot 21 as not computed follows the same rule as every other row: any edit
            ' clears the flag before the totals run.
            FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False

            EducationPerquisiteSumFunc()
        End If
    End Sub

End Class
