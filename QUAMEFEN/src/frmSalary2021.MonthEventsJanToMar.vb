' Copies the salary text boxes for January, February and March, and the annual column, into
' ClientSalaryObject, then calls each column's sum routine; it also holds the April row sum. One
' handler serves all eleven boxes of a column, so an edit in any of them cleans the edited box,
' re-reads every box of that column into one array slot, and then calls that month's sum routine.
' Box suffixes count months from April as 1, and the array index is the suffix minus one. Each
' handler does nothing until IsFormLoaded is true. SumFieldsMonthApril adds the ten component
' boxes into the total box, stores the result, then calls SumFieldsVertically.
Imports DataAccessLayer
Imports System.Text.RegularExpressions

Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Suffix 10 is January when April is counted as 1, so this column is stored at index 9.
    ''' Because txtTotal10 is also handled here, any write to that box runs this handler again, and
    ''' the whole column is copied again.
    ''' </summary>
    Private Sub txtBasicSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtBasicSalary10.TextChanged, txtDearnessAllowance10.TextChanged, txtDearnessAllowanceNotInTermsOf10.TextChanged, txtCommissionTurnoverPercentage10.TextChanged, txtCommissionFixed10.TextChanged, txtBonus10.TextChanged, txtAdvanceSalary10.TextChanged, txtArrearsOfSalary10.TextChanged, txtLeaveSalaryBeforeRetirement10.TextChanged, txtAnyOtherSalary10.TextChanged, txtTotal10.TextChanged
        ' Until IsFormLoaded is true, text put into these boxes is neither cleaned nor copied into
        ' ClientSalaryObject.
        If IsFormLoaded Then
            ' Removes lowercase letters and runs of non-word characters, so "45,000 rs" becomes
            ' "45000". The minus sign is removed too, but the decimal point is kept, so "12.50"
            ' stays "12.50".
            ' Uppercase letters and underscores are word
            ' characters and are left for CheckNumericValue. Writing Text back can raise
            ' TextChanged again. This step must run before the copies below so they read the
            ' stripped text.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Every box of the column is read again, not just the sender, so slot 9 matches all
            ' eleven boxes whichever one changed.
            Me.ClientSalaryObject.txtBasicSalary(9) = CheckNumericValue(txtBasicSalary10.Text)
            Me.ClientSalaryObject.txtDearnessAllowance(9) = CheckNumericValue(txtDearnessAllowance10.Text)
            Me.ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(9) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf10.Text)
            Me.ClientSalaryObject.txtCommissionTurnoverPercentage(9) = CheckNumericValue(txtCommissionTurnoverPercentage10.Text)
            Me.ClientSalaryObject.txtCommissionFixed(9) = CheckNumericValue(txtCommissionFixed10.Text)
            Me.ClientSalaryObject.txtBonus(9) = CheckNumericValue(txtBonus10.Text)
            Me.ClientSalaryObject.txtAdvanceSalary(9) = CheckNumericValue(txtAdvanceSalary10.Text)
            Me.ClientSalaryObject.txtArrearsOfSalary(9) = CheckNumericValue(txtArrearsOfSalary10.Text)
            Me.ClientSalaryObject.txtLeaveSalaryBeforeRetirement(9) = CheckNumericValue(txtLeaveSalaryBeforeRetirement10.Text)
            Me.ClientSalaryObject.txtAnyOtherSalary(9) = CheckNumericValue(txtAnyOtherSalary10.Text)
            ' The total box is copied as it stands before SumFieldsMonthJanuary runs.
            Me.ClientSalaryObject.txtTotal(9) = CheckNumericValue(txtTotal10.Text)
            ' Runs only after all eleven slots at index 9 have been set.
            SumFieldsMonthJanuary()
        End If
    End Sub

    ''' <summary>
    ''' February: suffix 11, stored at index 10, with the same steps as the January handler.
    ''' </summary>
    Private Sub txtBasicSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtBasicSalary11.TextChanged, txtDearnessAllowance11.TextChanged, txtDearnessAllowanceNotInTermsOf11.TextChanged, txtCommissionTurnoverPercentage11.TextChanged, txtCommissionFixed11.TextChanged, txtBonus11.TextChanged, txtAdvanceSalary11.TextChanged, txtArrearsOfSalary11.TextChanged, txtLeaveSalaryBeforeRetirement11.TextChanged, txtAnyOtherSalary11.TextChanged, txtTotal11.TextChanged
        If IsFormLoaded Then
            ' Same cleaning as in January; the write to Text can raise this event again before the
            ' copies below run.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Index 10 matches suffix 11; a wrong index here would put February's figures into
            ' another month's slot.
            Me.ClientSalaryObject.txtBasicSalary(10) = CheckNumericValue(txtBasicSalary11.Text)
            Me.ClientSalaryObject.txtDearnessAllowance(10) = CheckNumericValue(txtDearnessAllowance11.Text)
            Me.ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(10) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf11.Text)
            Me.ClientSalaryObject.txtCommissionTurnoverPercentage(10) = CheckNumericValue(txtCommissionTurnoverPercentage11.Text)
            Me.ClientSalaryObject.txtCommissionFixed(10) = CheckNumericValue(txtCommissionFixed11.Text)
            Me.ClientSalaryObject.txtBonus(10) = CheckNumericValue(txtBonus11.Text)
            Me.ClientSalaryObject.txtAdvanceSalary(10) = CheckNumericValue(txtAdvanceSalary11.Text)
            Me.ClientSalaryObject.txtArrearsOfSalary(10) = CheckNumericValue(txtArrearsOfSalary11.Text)
            Me.ClientSalaryObject.txtLeaveSalaryBeforeRetirement(10) = CheckNumericValue(txtLeaveSalaryBeforeRetirement11.Text)
            Me.ClientSalaryObject.txtAnyOtherSalary(10) = CheckNumericValue(txtAnyOtherSalary11.Text)
            Me.ClientSalaryObject.txtTotal(10) = CheckNumericValue(txtTotal11.Text)
            ' February's sum runs after all slots at index 10 are set.
            SumFieldsMonthFebruary()
        End If
    End Sub
    ''' <summary>
    ''' March: suffix 12, the last month counted from April, stored at index 11.
    ''' </summary>
    Private Sub txtBasicSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtBasicSalary12.TextChanged, txtDearnessAllowance12.TextChanged, txtDearnessAllowanceNotInTermsOf12.TextChanged, txtCommissionTurnoverPercentage12.TextChanged, txtCommissionFixed12.TextChanged, txtBonus12.TextChanged, txtAdvanceSalary12.TextChanged, txtArrearsOfSalary12.TextChanged, txtLeaveSalaryBeforeRetirement12.TextChanged, txtAnyOtherSalary12.TextChanged, txtTotal12.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Index 11 matches suffix 12, so each array holds twelve monthly slots from 0 for
            ' April through 11 for March.
            Me.ClientSalaryObject.txtBasicSalary(11) = CheckNumericValue(txtBasicSalary12.Text)
            Me.ClientSalaryObject.txtDearnessAllowance(11) = CheckNumericValue(txtDearnessAllowance12.Text)
            Me.ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(11) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf12.Text)
            Me.ClientSalaryObject.txtCommissionTurnoverPercentage(11) = CheckNumericValue(txtCommissionTurnoverPercentage12.Text)
            Me.ClientSalaryObject.txtCommissionFixed(11) = CheckNumericValue(txtCommissionFixed12.Text)
            Me.ClientSalaryObject.txtBonus(11) = CheckNumericValue(txtBonus12.Text)
            Me.ClientSalaryObject.txtAdvanceSalary(11) = CheckNumericValue(txtAdvanceSalary12.Text)
            Me.ClientSalaryObject.txtArrearsOfSalary(11) = CheckNumericValue(txtArrearsOfSalary12.Text)
            Me.ClientSalaryObject.txtLeaveSalaryBeforeRetirement(11) = CheckNumericValue(txtLeaveSalaryBeforeRetirement12.Text)
            Me.ClientSalaryObject.txtAnyOtherSalary(11) = CheckNumericValue(txtAnyOtherSalary12.Text)
            Me.ClientSalaryObject.txtTotal(11) = CheckNumericValue(txtTotal12.Text)
            ' March's sum runs after all slots at index 11 are set.
            SumFieldsMonthMarch()
        End If
    End Sub

    ''' <summary>
    ''' Annual column: the ten component boxes go to single fields of ClientSalaryObject, not to an
    ''' indexed array slot, and its total box is txtTotal0.
    ''' </summary>
    Private Sub txtBasicSalaryAnnually0_TextChanged(sender As Object, e As EventArgs) Handles txtBasicSalaryAnnually0.TextChanged, txtDearnessAllowanceAnnually0.TextChanged, txtDearnessAllowanceNotInTermsOfAnnually0.TextChanged, txtCommissionTurnoverPercentageAnnually0.TextChanged, txtCommissionFixedAnnually0.TextChanged, txtBonusAnnually0.TextChanged, txtAdvanceSalaryAnnually0.TextChanged, txtArrearsOfSalaryAnnually0.TextChanged, txtLeaveSalaryBeforeRetirementAnnually0.TextChanged, txtAnyOtherSalaryAnnually0.TextChanged, txtTotal0.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Numeric text is passed on as it is, and anything else becomes 0, so an empty box
            ' stores 0 and "12000" stores "12000". IIf evaluates both branches, which does no harm
            ' here because neither branch has side effects.
            Me.ClientSalaryObject.txtBasicSalaryAnnually = IIf(IsNumeric(txtBasicSalaryAnnually0.Text), txtBasicSalaryAnnually0.Text, 0)
            Me.ClientSalaryObject.txtDearnessAllowanceAnnually = IIf(IsNumeric(txtDearnessAllowanceAnnually0.Text), txtDearnessAllowanceAnnually0.Text, 0)
            Me.ClientSalaryObject.txtDearnessAllowanceNotInTermsOfAnnually = IIf(IsNumeric(txtDearnessAllowanceNotInTermsOfAnnually0.Text), txtDearnessAllowanceNotInTermsOfAnnually0.Text, 0)
            Me.ClientSalaryObject.txtCommissionTurnoverPercentageAnnually = IIf(IsNumeric(txtCommissionTurnoverPercentageAnnually0.Text), txtCommissionTurnoverPercentageAnnually0.Text, 0)
            Me.ClientSalaryObject.txtCommissionFixedAnnually = IIf(IsNumeric(txtCommissionFixedAnnually0.Text), txtCommissionFixedAnnually0.Text, 0)
            Me.ClientSalaryObject.txtBonusAnnually = IIf(IsNumeric(txtBonusAnnually0.Text), txtBonusAnnually0.Text, 0)
            Me.ClientSalaryObject.txtAdvanceSalaryAnnually = IIf(IsNumeric(txtAdvanceSalaryAnnually0.Text), txtAdvanceSalaryAnnually0.Text, 0)
            Me.ClientSalaryObject.txtArrearsOfSalaryAnnually = IIf(IsNumeric(txtArrearsOfSalaryAnnually0.Text), txtArrearsOfSalaryAnnually0.Text, 0)
            Me.ClientSalaryObject.txtLeaveSalaryBeforeRetirementAnnually = IIf(IsNumeric(txtLeaveSalaryBeforeRetirementAnnually0.Text), txtLeaveSalaryBeforeRetirementAnnually0.Text, 0)
            Me.ClientSalaryObject.txtAnyOtherSalaryAnnually = IIf(IsNumeric(txtAnyOtherSalaryAnnually0.Text), txtAnyOtherSalaryAnnually0.Text, 0)
            ' Only the total goes through CheckNumericValue instead of the IsNumeric test used for
            ' the ten components above.
            Me.ClientSalaryObject.txtTotalAnnually = CheckNumericValue(txtTotal0.Text)
            ' SumFieldsAnnually runs only after all eleven annual fields are set.
            SumFieldsAnnually()
        End If
    End Sub

    ''' <summary>
    ''' Works on the April boxes, suffix 1, and index 0. Unlike the handlers above, it does not
    ''' check IsFormLoaded.
    ''' </summary>
    Public Sub SumFieldsMonthApril()
        Try
            ' Each box adds CDbl of its text when IsNumeric accepts the text, or 0 otherwise, so
            ' an empty box or "abc" adds nothing. For example, a basic salary of 20000, a dearness
            ' allowance of 5000 and a bonus of "abc" give 25000. txtTotal1 is not one of the
            ' values added, so the old total never feeds into the new one. The Double result
            ' becomes text when it is assigned to Text.
            txtTotal1.Text = CDbl(IIf(IsNumeric(txtBasicSalary1.Text), txtBasicSalary1.Text, 0)) + CDbl(IIf(IsNumeric(txtDearnessAllowance1.Text), txtDearnessAllowance1.Text, 0)) + CDbl(IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf1.Text), txtDearnessAllowanceNotInTermsOf1.Text, 0)) + CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage1.Text), txtCommissionTurnoverPercentage1.Text, 0)) + CDbl(IIf(IsNumeric(txtCommissionFixed1.Text), txtCommissionFixed1.Text, 0)) + CDbl(IIf(IsNumeric(txtBonus1.Text), txtBonus1.Text, 0)) + CDbl(IIf(IsNumeric(txtAdvanceSalary1.Text), txtAdvanceSalary1.Text, 0)) + CDbl(IIf(IsNumeric(txtArrearsOfSalary1.Text), txtArrearsOfSalary1.Text, 0)) + CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement1.Text), txtLeaveSalaryBeforeRetirement1.Text, 0)) + CDbl(IIf(IsNumeric(txtAnyOtherSalary1.Text), txtAnyOtherSalary1.Text, 0))
            ' Reads back the text just written, so the stored total matches what the box shows.
            Me.ClientSalaryObject.txtTotal(0) = CheckNumericValue(txtTotal1.Text)
            ' SumFieldsVertically runs only after index 0 holds the new total. If any step in this
            ' Try throws, the remaining steps are skipped and nothing is reported.
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
End Class
