' Computes the form's salary grid for the first three monthly columns and rebuilds the yearly
' column totals. Each month method adds the nine component boxes of one column (suffix 1 for
' April, 2 for May, 3 for June). It writes the result to that column's total box, copies it into
' ClientSalaryObject.txtRFATotal at index suffix minus one, and then calls SumFieldsVertically.
' SumFieldsVertically re-adds all twelve columns of every row, so it must run after a month total
' is written for the grand total to include that month. The text boxes and ClientSalaryObject are
' the only state these methods share.
Imports Telerik.WinControls.UI
Partial Public Class frmSalaryRFACalculation
    Inherits RadForm

    ''' <summary>
    ''' Recomputes column 1, the April column, from its nine component boxes. It reads only the
    ''' boxes, so calling it again with the same text gives the same total and stored value.
    ''' </summary>
    Public Sub SumFieldsMonthApril()

        ' Any exception raised in this block, including one from SumFieldsVertically, is caught
        ' and discarded. The method then returns quietly: boxes already written keep their new
        ' values, and the later steps are skipped.
        Try
            ' IsNumeric guards each box, so empty or non-numeric text becomes 0 instead of making
            ' CDbl throw. IIf evaluates both branches, but only the chosen one reaches CDbl.
            ' Example: basic 20000, dearness 5000, bonus "abc" and the rest empty give 25000. That
            ' Double is turned back into the text "25000" when assigned.
            txtTotal1.Text = CDbl(IIf(IsNumeric(txtBasicSalary1.Text), txtBasicSalary1.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtDearnessAllowance1.Text), txtDearnessAllowance1.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage1.Text), txtCommissionTurnoverPercentage1.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtCommissionFixed1.Text), txtCommissionFixed1.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtBonus1.Text), txtBonus1.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement1.Text), txtLeaveSalaryBeforeRetirement1.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtAnyOtherSalary1.Text), txtAnyOtherSalary1.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtTaxableAllowance1.Text), txtTaxableAllowance1.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtTaxableEntAllowance1.Text), txtTaxableEntAllowance1.Text, 0))


            ' Index 0 holds April. The value is read back from txtTotal1 rather than taken from
            ' the Double, so ClientSalaryObject receives what the box shows, after it passes
            ' through CheckNumericValue.
            ClientSalaryObject.txtRFATotal(0) = CheckNumericValue(txtTotal1.Text)


            ' Runs last because txtTotalSum reads txtTotal1. Calling it before the assignment
            ' above would leave the yearly total one edit behind.
            SumFieldsVertically()

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same steps as the April method, applied to column 2, with the result stored at index 1.
    ''' </summary>
    Public Sub SumFieldsMonthMay()

        ' Exceptions here are swallowed exactly as in April, so a failure leaves txtTotal2 or the
        ' Sum boxes partly updated without any message.
        Try
            ' Empty or non-numeric boxes count as 0. For example, 18000 basic plus 2000 bonus with
            ' every other box blank yields "20000" in txtTotal2.
            txtTotal2.Text = CDbl(IIf(IsNumeric(txtBasicSalary2.Text), txtBasicSalary2.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtDearnessAllowance2.Text), txtDearnessAllowance2.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage2.Text), txtCommissionTurnoverPercentage2.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtCommissionFixed2.Text), txtCommissionFixed2.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtBonus2.Text), txtBonus2.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement2.Text), txtLeaveSalaryBeforeRetirement2.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtAnyOtherSalary2.Text), txtAnyOtherSalary2.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtTaxableAllowance2.Text), txtTaxableAllowance2.Text, 0)) +
                                                   CDbl(IIf(IsNumeric(txtTaxableEntAllowance2.Text), txtTaxableEntAllowance2.Text, 0))

            ' Index 1 holds May, matching column suffix 2 minus one. The value is read from the
            ' box just written, so it matches the displayed total.
            ClientSalaryObject.txtRFATotal(1) = CheckNumericValue(txtTotal2.Text)


            ' Called after txtTotal2 is set so that txtTotalSum picks up the new May figure.
            SumFieldsVertically()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds ten yearly Sum boxes: one for each of the nine component rows, plus txtTotalSum for
    ''' the Total row. Each is the sum of columns 1 to 12. The method has no exception handler of
    ''' its own, so a failure reaches the caller; the month methods swallow it, but a direct caller
    ''' would see it. Columns are read as currently displayed, so a month whose total box was not
    ''' recomputed contributes its old text.
    ''' </summary>
    Public Sub SumFieldsVertically()

        ' Every box passes through CheckNumericValue before being added. The month totals instead
        ' use IsNumeric with a 0 fallback, so the row sums and column totals take separate parsing
        ' paths.
        txtBasicSalarySum.Text = CheckNumericValue(txtBasicSalary1.Text) + CheckNumericValue(txtBasicSalary2.Text) +
                                            CheckNumericValue(txtBasicSalary3.Text) + CheckNumericValue(txtBasicSalary4.Text) +
                                            CheckNumericValue(txtBasicSalary5.Text) + CheckNumericValue(txtBasicSalary6.Text) +
                                            CheckNumericValue(txtBasicSalary7.Text) + CheckNumericValue(txtBasicSalary8.Text) +
                                            CheckNumericValue(txtBasicSalary9.Text) + CheckNumericValue(txtBasicSalary10.Text) +
                                            CheckNumericValue(txtBasicSalary11.Text) + CheckNumericValue(txtBasicSalary12.Text)

        txtDearnessAllowanceSum.Text = CheckNumericValue(txtDearnessAllowance1.Text) + CheckNumericValue(txtDearnessAllowance2.Text) +
                                             CheckNumericValue(txtDearnessAllowance3.Text) + CheckNumericValue(txtDearnessAllowance4.Text) +
                                             CheckNumericValue(txtDearnessAllowance5.Text) + CheckNumericValue(txtDearnessAllowance6.Text) +
                                             CheckNumericValue(txtDearnessAllowance7.Text) + CheckNumericValue(txtDearnessAllowance8.Text) +
                                             CheckNumericValue(txtDearnessAllowance9.Text) + CheckNumericValue(txtDearnessAllowance10.Text) +
                                             CheckNumericValue(txtDearnessAllowance11.Text) + CheckNumericValue(txtDearnessAllowance12.Text)

        ' The commission turnover row is summed like any other amount; no percentage is applied
        ' anywhere in this method.
        txtCommissionTurnoverPercentageSum.Text = CheckNumericValue(txtCommissionTurnoverPercentage1.Text) + CheckNumericValue(txtCommissionTurnoverPercentage2.Text) +
                                             CheckNumericValue(txtCommissionTurnoverPercentage3.Text) + CheckNumericValue(txtCommissionTurnoverPercentage4.Text) +
                                             CheckNumericValue(txtCommissionTurnoverPercentage5.Text) + CheckNumericValue(txtCommissionTurnoverPercentage6.Text) +
                                             CheckNumericValue(txtCommissionTurnoverPercentage7.Text) + CheckNumericValue(txtCommissionTurnoverPercentage8.Text) +
                                             CheckNumericValue(txtCommissionTurnoverPercentage9.Text) + CheckNumericValue(txtCommissionTurnoverPercentage10.Text) +
                                             CheckNumericValue(txtCommissionTurnoverPercentage11.Text) + CheckNumericValue(txtCommissionTurnoverPercentage12.Text)

        txtCommissionFixedSum.Text = CheckNumericValue(txtCommissionFixed1.Text) + CheckNumericValue(txtCommissionFixed2.Text) +
                                             CheckNumericValue(txtCommissionFixed3.Text) + CheckNumericValue(txtCommissionFixed4.Text) +
                                             CheckNumericValue(txtCommissionFixed5.Text) + CheckNumericValue(txtCommissionFixed6.Text) +
                                             CheckNumericValue(txtCommissionFixed7.Text) + CheckNumericValue(txtCommissionFixed8.Text) +
                                             CheckNumericValue(txtCommissionFixed9.Text) + CheckNumericValue(txtCommissionFixed10.Text) +
                                             CheckNumericValue(txtCommissionFixed11.Text) + CheckNumericValue(txtCommissionFixed12.Text)

        txtBonusSum.Text = CheckNumericValue(txtBonus1.Text) + CheckNumericValue(txtBonus2.Text) +
                                             CheckNumericValue(txtBonus3.Text) + CheckNumericValue(txtBonus4.Text) +
                                             CheckNumericValue(txtBonus5.Text) + CheckNumericValue(txtBonus6.Text) +
                                             CheckNumericValue(txtBonus7.Text) + CheckNumericValue(txtBonus8.Text) +
                                             CheckNumericValue(txtBonus9.Text) + CheckNumericValue(txtBonus10.Text) +
                                             CheckNumericValue(txtBonus11.Text) + CheckNumericValue(txtBonus12.Text)

        txtLeaveSalaryBeforeRetirementSum.Text = CheckNumericValue(txtLeaveSalaryBeforeRetirement1.Text) + CheckNumericValue(txtLeaveSalaryBeforeRetirement2.Text) +
                                             CheckNumericValue(txtLeaveSalaryBeforeRetirement3.Text) + CheckNumericValue(txtLeaveSalaryBeforeRetirement4.Text) +
                                             CheckNumericValue(txtLeaveSalaryBeforeRetirement5.Text) + CheckNumericValue(txtLeaveSalaryBeforeRetirement6.Text) +
                                             CheckNumericValue(txtLeaveSalaryBeforeRetirement7.Text) + CheckNumericValue(txtLeaveSalaryBeforeRetirement8.Text) +
                                             CheckNumericValue(txtLeaveSalaryBeforeRetirement9.Text) + CheckNumericValue(txtLeaveSalaryBeforeRetirement10.Text) +
                                             CheckNumericValue(txtLeaveSalaryBeforeRetirement11.Text) + CheckNumericValue(txtLeaveSalaryBeforeRetirement12.Text)

        txtAnyOtherSalarySum.Text = CheckNumericValue(txtAnyOtherSalary1.Text) + CheckNumericValue(txtAnyOtherSalary2.Text) +
                                             CheckNumericValue(txtAnyOtherSalary3.Text) + CheckNumericValue(txtAnyOtherSalary4.Text) +
                                             CheckNumericValue(txtAnyOtherSalary5.Text) + CheckNumericValue(txtAnyOtherSalary6.Text) +
                                             CheckNumericValue(txtAnyOtherSalary7.Text) + CheckNumericValue(txtAnyOtherSalary8.Text) +
                                             CheckNumericValue(txtAnyOtherSalary9.Text) + CheckNumericValue(txtAnyOtherSalary10.Text) +
                                             CheckNumericValue(txtAnyOtherSalary11.Text) + CheckNumericValue(txtAnyOtherSalary12.Text)

        ' Adds the twelve monthly total boxes rather than the component Sum boxes, so it reflects
        ' each column's total as last written by its month method.
        txtTotalSum.Text = CheckNumericValue(txtTotal1.Text) + CheckNumericValue(txtTotal2.Text) +
                                             CheckNumericValue(txtTotal3.Text) + CheckNumericValue(txtTotal4.Text) +
                                             CheckNumericValue(txtTotal5.Text) + CheckNumericValue(txtTotal6.Text) +
                                             CheckNumericValue(txtTotal7.Text) + CheckNumericValue(txtTotal8.Text) +
                                             CheckNumericValue(txtTotal9.Text) + CheckNumericValue(txtTotal10.Text) +
                                             CheckNumericValue(txtTotal11.Text) + CheckNumericValue(txtTotal12.Text)

        txtTaxableAllowanceSum.Text = CheckNumericValue(txtTaxableAllowance1.Text) + CheckNumericValue(txtTaxableAllowance2.Text) +
                                             CheckNumericValue(txtTaxableAllowance3.Text) + CheckNumericValue(txtTaxableAllowance4.Text) +
                                             CheckNumericValue(txtTaxableAllowance5.Text) + CheckNumericValue(txtTaxableAllowance6.Text) +
                                             CheckNumericValue(txtTaxableAllowance7.Text) + CheckNumericValue(txtTaxableAllowance8.Text) +
                                             CheckNumericValue(txtTaxableAllowance9.Text) + CheckNumericValue(txtTaxableAllowance10.Text) +
                                             CheckNumericValue(txtTaxableAllowance11.Text) + CheckNumericValue(txtTaxableAllowance12.Text)

        ' No Sum box is read anywhere in this method, so the order of these assignments does not
        ' change any result.
        txtTaxableEntAllowanceSum.Text = CheckNumericValue(txtTaxableEntAllowance1.Text) + CheckNumericValue(txtTaxableEntAllowance2.Text) +
                                         CheckNumericValue(txtTaxableEntAllowance3.Text) + CheckNumericValue(txtTaxableEntAllowance4.Text) +
                                         CheckNumericValue(txtTaxableEntAllowance5.Text) + CheckNumericValue(txtTaxableEntAllowance6.Text) +
                                         CheckNumericValue(txtTaxableEntAllowance7.Text) + CheckNumericValue(txtTaxableEntAllowance8.Text) +
                                         CheckNumericValue(txtTaxableEntAllowance9.Text) + CheckNumericValue(txtTaxableEntAllowance10.Text) +
                                         CheckNumericValue(txtTaxableEntAllowance11.Text) + CheckNumericValue(txtTaxableEntAllowance12.Text)

    End Sub

    ''' <summary>
    ''' Same steps as April and May, applied to column 3, with the result stored at index 2.
    ''' </summary>
    Public Sub SumFieldsMonthJune()

        ' As in the other month methods, any exception is caught and ignored, so the earlier
        ' assignments stay in place.
        Try
            ' Both taxable allowance rows are included, making nine addends per month; a box left
            ' blank adds 0 rather than stopping the total.
            txtTotal3.Text = CDbl(IIf(IsNumeric(txtBasicSalary3.Text), txtBasicSalary3.Text, 0)) +
                     CDbl(IIf(IsNumeric(txtDearnessAllowance3.Text), txtDearnessAllowance3.Text, 0)) +
                     CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage3.Text), txtCommissionTurnoverPercentage3.Text, 0)) +
                     CDbl(IIf(IsNumeric(txtCommissionFixed3.Text), txtCommissionFixed3.Text, 0)) +
                     CDbl(IIf(IsNumeric(txtBonus3.Text), txtBonus3.Text, 0)) +
                     CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement3.Text), txtLeaveSalaryBeforeRetirement3.Text, 0)) +
                     CDbl(IIf(IsNumeric(txtAnyOtherSalary3.Text), txtAnyOtherSalary3.Text, 0)) +
                     CDbl(IIf(IsNumeric(txtTaxableAllowance3.Text), txtTaxableAllowance3.Text, 0)) +
                     CDbl(IIf(IsNumeric(txtTaxableEntAllowance3.Text), txtTaxableEntAllowance3.Text, 0))

            ' Index 2 holds June, matching column suffix 3 minus one.
            ClientSalaryObject.txtRFATotal(2) = CheckNumericValue(txtTotal3.Text)

            ' Must follow the txtTotal3 assignment, because the grand total reads that box.
            SumFieldsVertically()

        Catch ex As Exception
        End Try

    End Sub

End Class
