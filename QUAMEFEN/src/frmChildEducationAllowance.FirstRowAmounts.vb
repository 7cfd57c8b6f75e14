' These handlers keep ten rows of monthly amounts in step with the shared
' ChildrenEducationAllowanceDetails2021 arrays, where the handler for row N owns array index N-1.
' Once IsFormLoaded is set, each handler cleans the typed amount and stores it with the row's
' selected child count. It then asks AllowancesCalculation.ChildrenEducationAllowance for the
' exempted and taxable split, shows both in the row's txtEA and txtTA boxes, and copies them back
' into the arrays. The row is then flagged as not computed, and OtherSumFunc runs last, so
' anything it sums reads the row just written.
Partial Public Class frmChildEducationAllowance
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Recomputes row 1, which is array index 0, each time its amount text changes.
    ''' </summary>
    Private Sub txtAllowanceReceived1_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived1.TextChanged
        ' Until IsFormLoaded is true nothing runs, so text set before then writes nothing to the
        ' arrays and calls neither the calculation nor OtherSumFunc.
        If IsFormLoaded Then
            ' sender is typed Object, so Name and Text are reached by late binding. The cleanup
            ' below is skipped only when the sender's name contains ddlNoOfChildren.
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString.Contains("ddlNoOfChildren") = False Then
                ' The pattern strips lowercase letters and every run of non-word characters but the point before
                ' CheckNumericValue sees the text. Writing Text here can raise this handler again
                ' with the cleaned text, and the steps below then run a second time for the same
                ' row.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' The amount is read from the box, not from what was typed, so the cleaned text is
            ' what lands in the array. For example, typed 1,500 passes IsNumeric, but the comma
            ' matches [^\w.], so the box holds CheckNumericValue of 1500 before this read.
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(0) = CheckNumericValue(txtAllowanceReceived1.Text)
            ' SelectedIndex is stored as the child count, so the combo's items must be ordered so
            ' that index equals count. With nothing selected, this stores -1.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(0) = ddlNoOfChildren1.SelectedIndex
            Dim _obj As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            ' The new HRAValues instance is replaced at once by the object the calculation
            ' returns.
            Dim objValues As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The same index goes through CheckNumericValue and CShort before it is passed. The
            ' split also depends on modCommon.gCurrentFinyear and SalaryObject.regime115BAC, so
            ' changing either gives a different result for the same row.
            objValues = _obj.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren1.SelectedIndex)), CheckNumericValue(txtAllowanceReceived1.Text), False, QUAMEFEN.modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            ' The results are shown first and then parsed back below, so the arrays hold exactly
            ' what the boxes display.
            txtEA1.Text = objValues.ExemptedAllowance
            txtTA1.Text = objValues.TaxableAllowance
            ' These reads must come after the two box assignments above; reading earlier would
            ' store the previous result for this row.
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(0) = CheckNumericValue(txtEA1.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(0) = CheckNumericValue(txtTA1.Text)
            ' Reset to False on every edit of this row, after the new split is stored.
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(0) = False
            ' Called last so that any total it forms over the arrays includes this row's new
            ' values.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as row 1, for row 2 and array index 1.
    ''' </summary>
    Private Sub txtAllowanceReceived2_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived2.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString.Contains("ddlNoOfChildren") = False Then
                ' For example, 2abc5 is not numeric; [a-z] drops each lowercase letter, so
                ' CheckNumericValue receives 25. Uppercase letters are not removed, so 5 K becomes
                ' 5K.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Index 1 must match the row number minus one, or this row's amount overwrites another
            ' row's.
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(1) = CheckNumericValue(txtAllowanceReceived2.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(1) = ddlNoOfChildren2.SelectedIndex
            Dim _obj As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim objValues As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' ddlNoOfChildren2 and txtAllowanceReceived2 both belong to this row; pairing them
            ' with another row's controls would mix two rows in one calculation.
            objValues = _obj.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren2.SelectedIndex)), CheckNumericValue(txtAllowanceReceived2.Text), False, QUAMEFEN.modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA2.Text = objValues.ExemptedAllowance
            txtTA2.Text = objValues.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(1) = CheckNumericValue(txtEA2.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(1) = CheckNumericValue(txtTA2.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(1) = False
            ' Runs after every element for index 1 is updated, the flag included.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 3, array index 2.
    ''' </summary>
    Private Sub txtAllowanceReceived3_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived3.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString.Contains("ddlNoOfChildren") = False Then
                ' If the text is already numeric and holds no lowercase letter or non-word
                ' character other than a point, it is left untouched, so 750.25 passes through as
                ' typed.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Unlike the box text, this array element always holds the parsed value.
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(2) = CheckNumericValue(txtAllowanceReceived3.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(2) = ddlNoOfChildren3.SelectedIndex
            Dim _obj As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim objValues As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' A fresh AllowancesCalculation is created on each change; nothing is kept between
            ' calls.
            objValues = _obj.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren3.SelectedIndex)), CheckNumericValue(txtAllowanceReceived3.Text), False, QUAMEFEN.modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA3.Text = objValues.ExemptedAllowance
            txtTA3.Text = objValues.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(2) = CheckNumericValue(txtEA3.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(2) = CheckNumericValue(txtTA3.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(2) = False
            ' Called even when the cleanup above changed the text, so one keystroke can lead to
            ' more than one pass here.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 4, array index 3.
    ''' </summary>
    Private Sub txtAllowanceReceived4_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived4.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString.Contains("ddlNoOfChildren") = False Then
                ' Every run of characters that are neither word characters nor points is removed
                ' as one match, so 1 000 becomes 1000.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(3) = CheckNumericValue(txtAllowanceReceived4.Text)
            ' The raw SelectedIndex is stored here, while the calculation below gets it after
            ' CheckNumericValue and CShort.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(3) = ddlNoOfChildren4.SelectedIndex
            Dim _obj As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim objValues As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The amount passed is parsed again from the box, so it equals the value just stored
            ' at index 3.
            objValues = _obj.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren4.SelectedIndex)), CheckNumericValue(txtAllowanceReceived4.Text), False, QUAMEFEN.modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA4.Text = objValues.ExemptedAllowance
            txtTA4.Text = objValues.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(3) = CheckNumericValue(txtEA4.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(3) = CheckNumericValue(txtTA4.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(3) = False
            ' Totals are refreshed after each edit rather than on leaving the box.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 5, array index 4.
    ''' </summary>
    Private Sub txtAllowanceReceived5_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived5.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString.Contains("ddlNoOfChildren") = False Then
                ' Points are kept, so 12.5.3 survives the cleanup, and what CheckNumericValue
                ' makes of it decides the stored amount.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(4) = CheckNumericValue(txtAllowanceReceived5.Text)
            ' Changing only the combo does not run this handler, so the stored count is refreshed
            ' here only when the amount text changes.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(4) = ddlNoOfChildren5.SelectedIndex
            Dim _obj As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim objValues As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The boolean passed here is False in all ten handlers.
            objValues = _obj.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren5.SelectedIndex)), CheckNumericValue(txtAllowanceReceived5.Text), False, QUAMEFEN.modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA5.Text = objValues.ExemptedAllowance
            txtTA5.Text = objValues.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(4) = CheckNumericValue(txtEA5.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(4) = CheckNumericValue(txtTA5.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(4) = False
            ' Called last for row 5, as in the other rows.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 6, array index 5.
    ''' </summary>
    Private Sub txtAllowanceReceived6_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived6.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString.Contains("ddlNoOfChildren") = False Then
                ' Writing sender.Text re-enters this handler, and the second pass finds clean text
                ' and skips the rewrite, so the re-entry stops after one extra pass.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(5) = CheckNumericValue(txtAllowanceReceived6.Text)
            ' Stored before the calculation so the arrays already hold the inputs if the call
            ' below throws.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(5) = ddlNoOfChildren6.SelectedIndex
            Dim _obj As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim objValues As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            objValues = _obj.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren6.SelectedIndex)), CheckNumericValue(txtAllowanceReceived6.Text), False, QUAMEFEN.modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            ' ExemptedAllowance and TaxableAllowance are assigned to Text, so their string form is
            ' what gets parsed back.
            txtEA6.Text = objValues.ExemptedAllowance
            txtTA6.Text = objValues.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(5) = CheckNumericValue(txtEA6.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(5) = CheckNumericValue(txtTA6.Text)
            ' Reset to False after each edit of row 6.
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(5) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 7, array index 6.
    ''' </summary>
    Private Sub txtAllowanceReceived7_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived7.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString.Contains("ddlNoOfChildren") = False Then
                ' Underscores and digits are word characters, so 4_00 is not matched and is passed
                ' as is to CheckNumericValue.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(6) = CheckNumericValue(txtAllowanceReceived7.Text)
            ' With ddlNoOfChildren7 at index 2, the row is stored and calculated for two children.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(6) = ddlNoOfChildren7.SelectedIndex
            Dim _obj As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim objValues As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The result for row 7 depends only on this row's controls and the shared year and
            ' regime flag, not on the other rows.
            objValues = _obj.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren7.SelectedIndex)), CheckNumericValue(txtAllowanceReceived7.Text), False, QUAMEFEN.modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA7.Text = objValues.ExemptedAllowance
            txtTA7.Text = objValues.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(6) = CheckNumericValue(txtEA7.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(6) = CheckNumericValue(txtTA7.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(6) = False
            ' Any total produced by OtherSumFunc now includes index 6.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 8, array index 7.
    ''' </summary>
    Private Sub txtAllowanceReceived8_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived8.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString.Contains("ddlNoOfChildren") = False Then
                ' A leading minus sign is a non-word character and is removed, so -300 becomes 300
                ' before it is stored.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(7) = CheckNumericValue(txtAllowanceReceived8.Text)
            ' Index 7 stays tied to row 8 in all five arrays written by this handler.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(7) = ddlNoOfChildren8.SelectedIndex
            Dim _obj As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim objValues As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The amount and the child count come from the same row, so both describe one month's
            ' entry.
            objValues = _obj.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren8.SelectedIndex)), CheckNumericValue(txtAllowanceReceived8.Text), False, QUAMEFEN.modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA8.Text = objValues.ExemptedAllowance
            txtTA8.Text = objValues.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(7) = CheckNumericValue(txtEA8.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(7) = CheckNumericValue(txtTA8.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(7) = False
            ' Called after the computed flag for index 7 is cleared.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 9, array index 8.
    ''' </summary>
    Private Sub txtAllowanceReceived9_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived9.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString.Contains("ddlNoOfChildren") = False Then
                ' Empty text is not numeric, so the cleanup runs on it, and CheckNumericValue
                ' decides what an empty amount becomes.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(8) = CheckNumericValue(txtAllowanceReceived9.Text)
            ' Stored as read, without CheckNumericValue, unlike the value passed to the
            ' calculation.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(8) = ddlNoOfChildren9.SelectedIndex
            Dim _obj As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim objValues As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The calculation is redone on every text change, including the extra pass caused by
            ' the cleanup.
            objValues = _obj.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren9.SelectedIndex)), CheckNumericValue(txtAllowanceReceived9.Text), False, QUAMEFEN.modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA9.Text = objValues.ExemptedAllowance
            txtTA9.Text = objValues.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(8) = CheckNumericValue(txtEA9.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(8) = CheckNumericValue(txtTA9.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(8) = False
            ' Row 9 totals are refreshed through the shared arrays.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 10, array index 9, the last row these handlers cover.
    ''' </summary>
    Private Sub txtAllowanceReceived10_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived10.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString.Contains("ddlNoOfChildren") = False Then
                ' The same pattern is used for the test and the replace, so a match always leads
                ' to a rewrite of the box.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(9) = CheckNumericValue(txtAllowanceReceived10.Text)
            ' Index 9 is the highest index written by these handlers.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(9) = ddlNoOfChildren10.SelectedIndex
            Dim _obj As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim objValues As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The regime flag is read from SalaryObject on each call, so switching it takes effect
            ' on the next edit of any row.
            objValues = _obj.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren10.SelectedIndex)), CheckNumericValue(txtAllowanceReceived10.Text), False, QUAMEFEN.modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA10.Text = objValues.ExemptedAllowance
            txtTA10.Text = objValues.TaxableAllowance
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(9) = CheckNumericValue(txtEA10.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(9) = CheckNumericValue(txtTA10.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(9) = False
            ' Called last for the final row, after all five elements of index 9 are written.
            OtherSumFunc()
        End If
    End Sub
End Class
