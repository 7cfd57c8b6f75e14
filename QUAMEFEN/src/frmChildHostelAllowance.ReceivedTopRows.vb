' Recomputes the children's hostel allowance for each of ten rows whenever that row's
' received-amount text changes. Every handler follows the same path once the form has loaded. It
' tidies the typed text and saves the amount and the chosen children count into slot N-1 of the
' shared ChildrenHostelAllowanceDetails2021 arrays. It then asks
' AllowancesCalculation.ChildrenHostelAllowance to split the amount into exempt and taxable parts
' for gCurrentFinyear and the SalaryObject regime flag, shows the two parts in txtEA and txtTA,
' saves them back into the arrays, and finishes with OtherSumFunc.
Imports System.Text.RegularExpressions
Imports DataAccessLayer.ClsSalaryCalculation
Imports DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation

Partial Public Class frmChildHostelAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 1 of the grid; every value it reads or writes uses slot 0 of the
    ''' ChildrenHostelAllowanceDetails2021 arrays. The other nine handlers repeat this body,
    ''' shifting the control suffix and the array slot by one, so a change to the logic here has to
    ''' be copied to all of them.
    ''' </summary>
    Private Sub txtAllowanceReceived1_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived1.TextChanged
        ' Nothing runs until IsFormLoaded is set, so text pushed into the box while the form is
        ' still filling leaves the arrays, the EA/TA boxes and the totals untouched.
        If IsFormLoaded Then
            ' The text cleanup runs only when the sender's name does not contain ddlNoOfChildren;
            ' for any other sender the code skips straight to storing and recomputing.
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                ' The pattern strips lowercase letters and every run of non-word characters but the point, so
                ' "1,250.50" becomes "1250.50" because the decimal point stays. Uppercase
                ' letters, digits and underscores are kept, because [a-z] is case-sensitive here
                ' and [^\w.] does not match them.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Slot 0 is row 1. The children count is the drop-down's SelectedIndex taken as it is,
            ' so it is -1 when nothing is selected and 0 for the first entry.
            With ChildrenHostelAllowanceDetails2021
                .MonthlyAllowanceReceived(0) = CheckNumericValue(txtAllowanceReceived1.Text)
                .MonthlyNumberOfChildren(0) = ddlNoOfChildren1.SelectedIndex
            End With
            ' A new calculator is created on every keystroke, and the HRAValues instance from the
            ' next line is replaced by the call's return value.
            Dim objhraallowance As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim vlu As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues

            ' The count and the amount both go through CheckNumericValue before the call, and the
            ' third argument is always True. The result depends only on this row's inputs, the
            ' current financial year and the 115BAC regime flag.
            vlu = objhraallowance.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren1.SelectedIndex), CheckNumericValue(txtAllowanceReceived1.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)
            ' The exempt and taxable parts are shown in the row's EA and TA text boxes before
            ' anything else is updated.
            txtEA1.Text = CheckNumericValue(vlu.ExemptedAllowance)
            txtTA1.Text = CheckNumericValue(vlu.TaxableAllowance)
            With ChildrenHostelAllowanceDetails2021
                ' The array values are read back from the text boxes rather than from vlu, so the
                ' arrays hold whatever the boxes display after a second pass through
                ' CheckNumericValue.
                .MonthlyExemptedAllowance(0) = CheckNumericValue(txtEA1.Text)
                .MonthlyTaxableAllowance(0) = CheckNumericValue(txtTA1.Text)
                ' The computed flag for this slot is set to False on every edit, whatever the
                ' calculation returned.
                .MonthlyIsAllowanceComputed(0) = False
            End With
            ' OtherSumFunc runs last, after this row's arrays and EA/TA boxes already hold the new
            ' values.
            OtherSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Row 2, slot 1 of the arrays; the body matches row 1.
    ''' </summary>
    Private Sub txtAllowanceReceived2_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived2.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                ' A minus sign is a non-word character, so "-500" passes IsNumeric but still
                ' matches the pattern and becomes "500" before CheckNumericValue sees it.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            With ChildrenHostelAllowanceDetails2021
                .MonthlyAllowanceReceived(1) = CheckNumericValue(txtAllowanceReceived2.Text)
                ' The array keeps the raw SelectedIndex, while the call below receives it through
                ' CheckNumericValue.
                .MonthlyNumberOfChildren(1) = ddlNoOfChildren2.SelectedIndex
            End With
            Dim objhraallowance As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim vlu As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Only row 2's drop-down and amount are passed, so changing this row leaves the exempt
            ' and taxable values of the other rows as they were.
            vlu = objhraallowance.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren2.SelectedIndex), CheckNumericValue(txtAllowanceReceived2.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA2.Text = CheckNumericValue(vlu.ExemptedAllowance)
            txtTA2.Text = CheckNumericValue(vlu.TaxableAllowance)
            With ChildrenHostelAllowanceDetails2021
                .MonthlyExemptedAllowance(1) = CheckNumericValue(txtEA2.Text)
                .MonthlyTaxableAllowance(1) = CheckNumericValue(txtTA2.Text)
                .MonthlyIsAllowanceComputed(1) = False
            End With
            ' The totals are refreshed on every change to this row's amount.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 3, slot 2 of the arrays.
    ''' </summary>
    Private Sub txtAllowanceReceived3_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived3.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                ' Lowercase letters are removed even from text that IsNumeric accepts, so "2e3"
                ' matches [a-z] and is rewritten as "23".
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            With ChildrenHostelAllowanceDetails2021
                .MonthlyAllowanceReceived(2) = CheckNumericValue(txtAllowanceReceived3.Text)
                .MonthlyNumberOfChildren(2) = ddlNoOfChildren3.SelectedIndex
            End With
            Dim objhraallowance As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim vlu As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            vlu = objhraallowance.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren3.SelectedIndex), CheckNumericValue(txtAllowanceReceived3.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA3.Text = CheckNumericValue(vlu.ExemptedAllowance)
            txtTA3.Text = CheckNumericValue(vlu.TaxableAllowance)
            With ChildrenHostelAllowanceDetails2021
                .MonthlyExemptedAllowance(2) = CheckNumericValue(txtEA3.Text)
                .MonthlyTaxableAllowance(2) = CheckNumericValue(txtTA3.Text)
                .MonthlyIsAllowanceComputed(2) = False
            End With
            ' The totals are refreshed after slot 2 has been saved.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 4, slot 3 of the arrays.
    ''' </summary>
    Private Sub txtAllowanceReceived4_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived4.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            With ChildrenHostelAllowanceDetails2021
                .MonthlyAllowanceReceived(3) = CheckNumericValue(txtAllowanceReceived4.Text)
                .MonthlyNumberOfChildren(3) = ddlNoOfChildren4.SelectedIndex
            End With
            Dim objhraallowance As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim vlu As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The calculation is called with row 4's own drop-down and amount box.
            vlu = objhraallowance.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren4.SelectedIndex), CheckNumericValue(txtAllowanceReceived4.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA4.Text = CheckNumericValue(vlu.ExemptedAllowance)
            txtTA4.Text = CheckNumericValue(vlu.TaxableAllowance)
            With ChildrenHostelAllowanceDetails2021
                .MonthlyExemptedAllowance(3) = CheckNumericValue(txtEA4.Text)
                .MonthlyTaxableAllowance(3) = CheckNumericValue(txtTA4.Text)
                .MonthlyIsAllowanceComputed(3) = False
            End With
            OtherSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Row 5, slot 4 of the arrays.
    ''' </summary>
    Private Sub txtAllowanceReceived5_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived5.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            With ChildrenHostelAllowanceDetails2021
                .MonthlyAllowanceReceived(4) = CheckNumericValue(txtAllowanceReceived5.Text)
                .MonthlyNumberOfChildren(4) = ddlNoOfChildren5.SelectedIndex
            End With
            Dim objhraallowance As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim vlu As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            vlu = objhraallowance.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren5.SelectedIndex), CheckNumericValue(txtAllowanceReceived5.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA5.Text = CheckNumericValue(vlu.ExemptedAllowance)
            txtTA5.Text = CheckNumericValue(vlu.TaxableAllowance)
            ' The taxable part is written before the exempt part here, unlike the other rows. The
            ' order has no effect because each assignment reads only its own text box.
            With ChildrenHostelAllowanceDetails2021
                .MonthlyTaxableAllowance(4) = CheckNumericValue(txtTA5.Text)
                .MonthlyExemptedAllowance(4) = CheckNumericValue(txtEA5.Text)
                .MonthlyIsAllowanceComputed(4) = False
            End With
            OtherSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Row 6, slot 5 of the arrays.
    ''' </summary>
    Private Sub txtAllowanceReceived6_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived6.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            With ChildrenHostelAllowanceDetails2021
                .MonthlyAllowanceReceived(5) = CheckNumericValue(txtAllowanceReceived6.Text)
                .MonthlyNumberOfChildren(5) = ddlNoOfChildren6.SelectedIndex
            End With
            Dim objhraallowance As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim vlu As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Row 6's inputs, the current financial year and the regime flag determine the split
            ' shown below.
            vlu = objhraallowance.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren6.SelectedIndex), CheckNumericValue(txtAllowanceReceived6.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA6.Text = CheckNumericValue(vlu.ExemptedAllowance)
            txtTA6.Text = CheckNumericValue(vlu.TaxableAllowance)
            With ChildrenHostelAllowanceDetails2021
                .MonthlyExemptedAllowance(5) = CheckNumericValue(txtEA6.Text)
                .MonthlyTaxableAllowance(5) = CheckNumericValue(txtTA6.Text)
                .MonthlyIsAllowanceComputed(5) = False
            End With
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 7, slot 6 of the arrays.
    ''' </summary>
    Private Sub txtAllowanceReceived7_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived7.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            With ChildrenHostelAllowanceDetails2021
                .MonthlyAllowanceReceived(6) = CheckNumericValue(txtAllowanceReceived7.Text)
                .MonthlyNumberOfChildren(6) = ddlNoOfChildren7.SelectedIndex
            End With
            Dim objhraallowance As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim vlu As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            vlu = objhraallowance.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren7.SelectedIndex), CheckNumericValue(txtAllowanceReceived7.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA7.Text = CheckNumericValue(vlu.ExemptedAllowance)
            txtTA7.Text = CheckNumericValue(vlu.TaxableAllowance)
            With ChildrenHostelAllowanceDetails2021
                .MonthlyExemptedAllowance(6) = CheckNumericValue(txtEA7.Text)
                .MonthlyTaxableAllowance(6) = CheckNumericValue(txtTA7.Text)
                ' As in every row, the computed flag is cleared once the new split has been saved.
                .MonthlyIsAllowanceComputed(6) = False
            End With
            OtherSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Row 8, slot 7 of the arrays.
    ''' </summary>
    Private Sub txtAllowanceReceived8_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived8.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            With ChildrenHostelAllowanceDetails2021
                .MonthlyAllowanceReceived(7) = CheckNumericValue(txtAllowanceReceived8.Text)
                .MonthlyNumberOfChildren(7) = ddlNoOfChildren8.SelectedIndex
            End With
            Dim objhraallowance As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim vlu As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The calculation uses row 8's drop-down and amount box only.
            vlu = objhraallowance.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren8.SelectedIndex), CheckNumericValue(txtAllowanceReceived8.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA8.Text = CheckNumericValue(vlu.ExemptedAllowance)
            txtTA8.Text = CheckNumericValue(vlu.TaxableAllowance)
            With ChildrenHostelAllowanceDetails2021
                .MonthlyExemptedAllowance(7) = CheckNumericValue(txtEA8.Text)
                .MonthlyTaxableAllowance(7) = CheckNumericValue(txtTA8.Text)
                .MonthlyIsAllowanceComputed(7) = False
            End With
            OtherSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Row 9, slot 8 of the arrays.
    ''' </summary>
    Private Sub txtAllowanceReceived9_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived9.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            With ChildrenHostelAllowanceDetails2021
                .MonthlyAllowanceReceived(8) = CheckNumericValue(txtAllowanceReceived9.Text)
                .MonthlyNumberOfChildren(8) = ddlNoOfChildren9.SelectedIndex
            End With
            Dim objhraallowance As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim vlu As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            vlu = objhraallowance.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren9.SelectedIndex), CheckNumericValue(txtAllowanceReceived9.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA9.Text = CheckNumericValue(vlu.ExemptedAllowance)
            txtTA9.Text = CheckNumericValue(vlu.TaxableAllowance)
            With ChildrenHostelAllowanceDetails2021
                .MonthlyExemptedAllowance(8) = CheckNumericValue(txtEA9.Text)
                .MonthlyTaxableAllowance(8) = CheckNumericValue(txtTA9.Text)
                .MonthlyIsAllowanceComputed(8) = False
            End With
            ' The totals are refreshed after slot 8 has been saved.
            OtherSumFunc()
        End If

    End Sub


    ''' <summary>
    ''' Row 10, the last handler, uses slot 9; the arrays therefore need at least ten elements, or
    ''' the assignments below fail with an index error.
    ''' </summary>
    Private Sub txtAllowanceReceived10_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived10.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            With ChildrenHostelAllowanceDetails2021
                .MonthlyAllowanceReceived(9) = CheckNumericValue(txtAllowanceReceived10.Text)
                .MonthlyNumberOfChildren(9) = ddlNoOfChildren10.SelectedIndex
            End With
            Dim objhraallowance As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim vlu As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            vlu = objhraallowance.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren10.SelectedIndex), CheckNumericValue(txtAllowanceReceived10.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA10.Text = CheckNumericValue(vlu.ExemptedAllowance)
            txtTA10.Text = CheckNumericValue(vlu.TaxableAllowance)
            With ChildrenHostelAllowanceDetails2021
                .MonthlyExemptedAllowance(9) = CheckNumericValue(txtEA10.Text)
                .MonthlyTaxableAllowance(9) = CheckNumericValue(txtTA10.Text)
                .MonthlyIsAllowanceComputed(9) = False
            End With
            ' After the final row, OtherSumFunc again runs only once slot 9's values are in place.
            OtherSumFunc()
        End If

    End Sub
End Class
