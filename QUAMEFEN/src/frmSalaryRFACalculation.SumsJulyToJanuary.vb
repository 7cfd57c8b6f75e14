' Computes a monthly total for seven month columns of the salary form. Each column is a set of
' nine text boxes sharing a numeric suffix from 4 to 10. Every method adds up its column's boxes,
' counting any box whose text is not numeric as zero, and writes the sum into that column's total
' box. It then passes that total through CheckNumericValue into ClientSalaryObject.txtRFATotal at
' index suffix minus one. Each method calls SumFieldsVertically last, so that call sees the month
' total already stored in both places.
Partial Public Class frmSalaryRFACalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Totals the suffix-4 column. For example, basic 10000, dearness 2000, bonus 500 and the other
    ''' six boxes blank give 12500 in txtTotal4 and CheckNumericValue("12500") in txtRFATotal(3).
    ''' </summary>
    Public Sub SumFieldsMonthJuly()
        ' If a conversion throws, the empty handler ends the method with nothing reported, leaving
        ' the total box unchanged. If CheckNumericValue throws, the box is updated but the array
        ' slot is not. Either way, SumFieldsVertically is skipped.
        Try
            ' Each IIf yields either the box text or 0, and CDbl converts it, so a blank or
            ' alphabetic entry adds nothing instead of raising an error. The Double sum becomes
            ' text again when assigned to Text.
            txtTotal4.Text = CDbl(IIf(IsNumeric(txtBasicSalary4.Text), txtBasicSalary4.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtDearnessAllowance4.Text), txtDearnessAllowance4.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage4.Text), txtCommissionTurnoverPercentage4.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionFixed4.Text), txtCommissionFixed4.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtBonus4.Text), txtBonus4.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement4.Text), txtLeaveSalaryBeforeRetirement4.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtAnyOtherSalary4.Text), txtAnyOtherSalary4.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtTaxableAllowance4.Text), txtTaxableAllowance4.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtTaxableEntAllowance4.Text), txtTaxableEntAllowance4.Text, 0))

            ' The total is read back from the box just written rather than reusing the sum, so the
            ' slot holds whatever CheckNumericValue makes of that text. Index 3 is suffix 4 minus
            ' one, an offset every method here keeps.
            ClientSalaryObject.txtRFATotal(3) = CheckNumericValue(txtTotal4.Text)
            ' Called only after both the box and the array slot hold this month's total, so
            ' anything it reads from them is already current.
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same steps for the suffix-5 column.
    ''' </summary>
    Public Sub SumFieldsMonthAugust()
        Try
            txtTotal5.Text = CDbl(IIf(IsNumeric(txtBasicSalary5.Text), txtBasicSalary5.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtDearnessAllowance5.Text), txtDearnessAllowance5.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage5.Text), txtCommissionTurnoverPercentage5.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionFixed5.Text), txtCommissionFixed5.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtBonus5.Text), txtBonus5.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement5.Text), txtLeaveSalaryBeforeRetirement5.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtAnyOtherSalary5.Text), txtAnyOtherSalary5.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtTaxableAllowance5.Text), txtTaxableAllowance5.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtTaxableEntAllowance5.Text), txtTaxableEntAllowance5.Text, 0))

            ' Index 4 pairs with txtTotal5. Changing one without the other would put this month's
            ' total into another month's slot.
            ClientSalaryObject.txtRFATotal(4) = CheckNumericValue(txtTotal5.Text)
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same steps for the suffix-6 column.
    ''' </summary>
    Public Sub SumFieldsMonthSeptember()
        Try
            txtTotal6.Text = CDbl(IIf(IsNumeric(txtBasicSalary6.Text), txtBasicSalary6.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtDearnessAllowance6.Text), txtDearnessAllowance6.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage6.Text), txtCommissionTurnoverPercentage6.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionFixed6.Text), txtCommissionFixed6.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtBonus6.Text), txtBonus6.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement6.Text), txtLeaveSalaryBeforeRetirement6.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtAnyOtherSalary6.Text), txtAnyOtherSalary6.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtTaxableAllowance6.Text), txtTaxableAllowance6.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtTaxableEntAllowance6.Text), txtTaxableEntAllowance6.Text, 0))

            ' Index 5 pairs with txtTotal6, keeping the suffix-minus-one mapping.
            ClientSalaryObject.txtRFATotal(5) = CheckNumericValue(txtTotal6.Text)
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same steps for the suffix-7 column.
    ''' </summary>
    Public Sub SumFieldsMonthOctober()
        Try
            txtTotal7.Text = CDbl(IIf(IsNumeric(txtBasicSalary7.Text), txtBasicSalary7.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtDearnessAllowance7.Text), txtDearnessAllowance7.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage7.Text), txtCommissionTurnoverPercentage7.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionFixed7.Text), txtCommissionFixed7.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtBonus7.Text), txtBonus7.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement7.Text), txtLeaveSalaryBeforeRetirement7.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtAnyOtherSalary7.Text), txtAnyOtherSalary7.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtTaxableAllowance7.Text), txtTaxableAllowance7.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtTaxableEntAllowance7.Text), txtTaxableEntAllowance7.Text, 0))

            ' Index 6 pairs with txtTotal7, keeping the suffix-minus-one mapping.
            ClientSalaryObject.txtRFATotal(6) = CheckNumericValue(txtTotal7.Text)
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same steps for the suffix-8 column.
    ''' </summary>
    Public Sub SumFieldsMonthNovember()
        Try
            txtTotal8.Text = CDbl(IIf(IsNumeric(txtBasicSalary8.Text), txtBasicSalary8.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtDearnessAllowance8.Text), txtDearnessAllowance8.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage8.Text), txtCommissionTurnoverPercentage8.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionFixed8.Text), txtCommissionFixed8.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtBonus8.Text), txtBonus8.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement8.Text), txtLeaveSalaryBeforeRetirement8.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtAnyOtherSalary8.Text), txtAnyOtherSalary8.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtTaxableAllowance8.Text), txtTaxableAllowance8.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtTaxableEntAllowance8.Text), txtTaxableEntAllowance8.Text, 0))

            ' Index 7 pairs with txtTotal8, keeping the suffix-minus-one mapping.
            ClientSalaryObject.txtRFATotal(7) = CheckNumericValue(txtTotal8.Text)
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same steps for the suffix-9 column.
    ''' </summary>
    Public Sub SumFieldsMonthDecember()
        Try
            txtTotal9.Text = CDbl(IIf(IsNumeric(txtBasicSalary9.Text), txtBasicSalary9.Text, 0)) +
                           CDbl(IIf(IsNumeric(txtDearnessAllowance9.Text), txtDearnessAllowance9.Text, 0)) +
                           CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage9.Text), txtCommissionTurnoverPercentage9.Text, 0)) +
                           CDbl(IIf(IsNumeric(txtCommissionFixed9.Text), txtCommissionFixed9.Text, 0)) +
                           CDbl(IIf(IsNumeric(txtBonus9.Text), txtBonus9.Text, 0)) +
                           CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement9.Text), txtLeaveSalaryBeforeRetirement9.Text, 0)) +
                           CDbl(IIf(IsNumeric(txtAnyOtherSalary9.Text), txtAnyOtherSalary9.Text, 0)) +
                           CDbl(IIf(IsNumeric(txtTaxableAllowance9.Text), txtTaxableAllowance9.Text, 0)) +
                           CDbl(IIf(IsNumeric(txtTaxableEntAllowance9.Text), txtTaxableEntAllowance9.Text, 0))

            ' Index 8 pairs with txtTotal9, keeping the suffix-minus-one mapping.
            ClientSalaryObject.txtRFATotal(8) = CheckNumericValue(txtTotal9.Text)
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same steps for the suffix-10 column, the last column these methods handle.
    ''' </summary>
    Public Sub SumFieldsMonthJanuary()
        Try
            txtTotal10.Text = CDbl(IIf(IsNumeric(txtBasicSalary10.Text), txtBasicSalary10.Text, 0)) +
                          CDbl(IIf(IsNumeric(txtDearnessAllowance10.Text), txtDearnessAllowance10.Text, 0)) +
                          CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage10.Text), txtCommissionTurnoverPercentage10.Text, 0)) +
                          CDbl(IIf(IsNumeric(txtCommissionFixed10.Text), txtCommissionFixed10.Text, 0)) +
                          CDbl(IIf(IsNumeric(txtBonus10.Text), txtBonus10.Text, 0)) +
                          CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement10.Text), txtLeaveSalaryBeforeRetirement10.Text, 0)) +
                          CDbl(IIf(IsNumeric(txtAnyOtherSalary10.Text), txtAnyOtherSalary10.Text, 0)) +
                          CDbl(IIf(IsNumeric(txtTaxableAllowance10.Text), txtTaxableAllowance10.Text, 0)) +
                          CDbl(IIf(IsNumeric(txtTaxableEntAllowance10.Text), txtTaxableEntAllowance10.Text, 0))

            ' Index 9 is the highest slot written here. None of these methods writes slots below
            ' 3, so the array must be at least ten long for this assignment to succeed.
            ClientSalaryObject.txtRFATotal(9) = CheckNumericValue(txtTotal10.Text)
            ' As in every month method, the vertical sums are refreshed on each call. Editing
            ' several months therefore recomputes them once per month changed.
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
End Class
