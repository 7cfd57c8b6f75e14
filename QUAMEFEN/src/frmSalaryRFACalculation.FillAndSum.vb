' Loads one client's twelve-month salary figures into the salary tab of a Telerik form and then
' totals them. SalaryTab copies ten rows of twelve text boxes from ClientSalaryObject, then calls
' SumFields. Nine of those rows are read by zero-based index, and the taxable allowance row is
' read by SalaryObject.Salaryid and a month number. SumFields runs the twelve month sums from
' April through March and finishes with the column sum. ClientSalaryObject and SalaryObject must
' both be loaded before SalaryTab is called, and IsFormLoaded, shared with the rest of the form,
' marks when the fill is complete.
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports Telerik.WinControls
Imports GenericClassModule
Imports Telerik.WinControls.UI

Partial Public Class frmSalaryRFACalculation
    Inherits RadForm

#Region "Salary Tab"
    ''' <summary>
    ''' Fills the twelve monthly boxes of each salary part from ClientSalaryObject, then
    ''' recalculates the month and column totals from those boxes. Box N takes element N-1 of each
    ''' part, so box 1 always holds element 0.
    ''' </summary>
    Sub SalaryTab()
        ' IsFormLoaded stays False from here until every box is filled and summed, so any code
        ' that checks it sees the form as still loading. Nothing resets it if an assignment throws
        ' part way, so the flag then stays False.
        IsFormLoaded = False
        ' Each box takes the stored value as it is, with no check or rounding, so the month sums
        ' work on exactly what ClientSalaryObject holds. Each part is read at indices 0 to 11, so
        ' it needs at least twelve entries. If a read fails, the rows above keep their new values
        ' and the rows below keep their old text.
        txtBasicSalary1.Text = ClientSalaryObject.txtBasicSalary(0)
        txtBasicSalary2.Text = ClientSalaryObject.txtBasicSalary(1)
        txtBasicSalary3.Text = ClientSalaryObject.txtBasicSalary(2)
        txtBasicSalary4.Text = ClientSalaryObject.txtBasicSalary(3)
        txtBasicSalary5.Text = ClientSalaryObject.txtBasicSalary(4)
        txtBasicSalary6.Text = ClientSalaryObject.txtBasicSalary(5)
        txtBasicSalary7.Text = ClientSalaryObject.txtBasicSalary(6)
        txtBasicSalary8.Text = ClientSalaryObject.txtBasicSalary(7)
        txtBasicSalary9.Text = ClientSalaryObject.txtBasicSalary(8)
        txtBasicSalary10.Text = ClientSalaryObject.txtBasicSalary(9)
        txtBasicSalary11.Text = ClientSalaryObject.txtBasicSalary(10)
        ' Box 12 reads index 11, the highest index read from any zero-based part.
        txtBasicSalary12.Text = ClientSalaryObject.txtBasicSalary(11)

        ' Dearness allowance uses the same box-to-index shift as basic salary, so
        ' txtDearnessAllowance7 reads index 6.
        txtDearnessAllowance1.Text = ClientSalaryObject.txtDearnessAllowance(0)
        txtDearnessAllowance2.Text = ClientSalaryObject.txtDearnessAllowance(1)
        txtDearnessAllowance3.Text = ClientSalaryObject.txtDearnessAllowance(2)
        txtDearnessAllowance4.Text = ClientSalaryObject.txtDearnessAllowance(3)
        txtDearnessAllowance5.Text = ClientSalaryObject.txtDearnessAllowance(4)
        txtDearnessAllowance6.Text = ClientSalaryObject.txtDearnessAllowance(5)
        txtDearnessAllowance7.Text = ClientSalaryObject.txtDearnessAllowance(6)
        txtDearnessAllowance8.Text = ClientSalaryObject.txtDearnessAllowance(7)
        txtDearnessAllowance9.Text = ClientSalaryObject.txtDearnessAllowance(8)
        txtDearnessAllowance10.Text = ClientSalaryObject.txtDearnessAllowance(9)
        txtDearnessAllowance11.Text = ClientSalaryObject.txtDearnessAllowance(10)
        txtDearnessAllowance12.Text = ClientSalaryObject.txtDearnessAllowance(11)

        ' The turnover percentage is copied as stored, like the amount rows, and nothing in this
        ' method turns it into an amount.
        txtCommissionTurnoverPercentage1.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(0)
        txtCommissionTurnoverPercentage2.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(1)
        txtCommissionTurnoverPercentage3.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(2)
        txtCommissionTurnoverPercentage4.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(3)
        txtCommissionTurnoverPercentage5.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(4)
        txtCommissionTurnoverPercentage6.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(5)
        txtCommissionTurnoverPercentage7.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(6)
        txtCommissionTurnoverPercentage8.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(7)
        txtCommissionTurnoverPercentage9.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(8)
        txtCommissionTurnoverPercentage10.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(9)
        txtCommissionTurnoverPercentage11.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(10)
        txtCommissionTurnoverPercentage12.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(11)

        ' The fixed commission row is kept apart from the percentage row above, and each is filled
        ' from its own part of ClientSalaryObject.
        txtCommissionFixed1.Text = ClientSalaryObject.txtCommissionFixed(0)
        txtCommissionFixed2.Text = ClientSalaryObject.txtCommissionFixed(1)
        txtCommissionFixed3.Text = ClientSalaryObject.txtCommissionFixed(2)
        txtCommissionFixed4.Text = ClientSalaryObject.txtCommissionFixed(3)
        txtCommissionFixed5.Text = ClientSalaryObject.txtCommissionFixed(4)
        txtCommissionFixed6.Text = ClientSalaryObject.txtCommissionFixed(5)
        txtCommissionFixed7.Text = ClientSalaryObject.txtCommissionFixed(6)
        txtCommissionFixed8.Text = ClientSalaryObject.txtCommissionFixed(7)
        txtCommissionFixed9.Text = ClientSalaryObject.txtCommissionFixed(8)
        txtCommissionFixed10.Text = ClientSalaryObject.txtCommissionFixed(9)
        txtCommissionFixed11.Text = ClientSalaryObject.txtCommissionFixed(10)
        txtCommissionFixed12.Text = ClientSalaryObject.txtCommissionFixed(11)

        ' Bonus is copied month by month, so a bonus held at index 4 shows only in txtBonus5 and
        ' the other eleven boxes show their own entries.
        txtBonus1.Text = ClientSalaryObject.txtBonus(0)
        txtBonus2.Text = ClientSalaryObject.txtBonus(1)
        txtBonus3.Text = ClientSalaryObject.txtBonus(2)
        txtBonus4.Text = ClientSalaryObject.txtBonus(3)
        txtBonus5.Text = ClientSalaryObject.txtBonus(4)
        txtBonus6.Text = ClientSalaryObject.txtBonus(5)
        txtBonus7.Text = ClientSalaryObject.txtBonus(6)
        txtBonus8.Text = ClientSalaryObject.txtBonus(7)
        txtBonus9.Text = ClientSalaryObject.txtBonus(8)
        txtBonus10.Text = ClientSalaryObject.txtBonus(9)
        txtBonus11.Text = ClientSalaryObject.txtBonus(10)
        txtBonus12.Text = ClientSalaryObject.txtBonus(11)

        ' Every box in this row is overwritten, so no value from a previous load survives here,
        ' even where the new entry is zero.
        txtLeaveSalaryBeforeRetirement1.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(0)
        txtLeaveSalaryBeforeRetirement2.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(1)
        txtLeaveSalaryBeforeRetirement3.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(2)
        txtLeaveSalaryBeforeRetirement4.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(3)
        txtLeaveSalaryBeforeRetirement5.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(4)
        txtLeaveSalaryBeforeRetirement6.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(5)
        txtLeaveSalaryBeforeRetirement7.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(6)
        txtLeaveSalaryBeforeRetirement8.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(7)
        txtLeaveSalaryBeforeRetirement9.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(8)
        txtLeaveSalaryBeforeRetirement10.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(9)
        txtLeaveSalaryBeforeRetirement11.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(10)
        txtLeaveSalaryBeforeRetirement12.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(11)

        ' Any other salary is the last zero-based row before the month-numbered taxable allowance
        ' row, so its index pattern must not be copied into that row.
        txtAnyOtherSalary1.Text = ClientSalaryObject.txtAnyOtherSalary(0)
        txtAnyOtherSalary2.Text = ClientSalaryObject.txtAnyOtherSalary(1)
        txtAnyOtherSalary3.Text = ClientSalaryObject.txtAnyOtherSalary(2)
        txtAnyOtherSalary4.Text = ClientSalaryObject.txtAnyOtherSalary(3)
        txtAnyOtherSalary5.Text = ClientSalaryObject.txtAnyOtherSalary(4)
        txtAnyOtherSalary6.Text = ClientSalaryObject.txtAnyOtherSalary(5)
        txtAnyOtherSalary7.Text = ClientSalaryObject.txtAnyOtherSalary(6)
        txtAnyOtherSalary8.Text = ClientSalaryObject.txtAnyOtherSalary(7)
        txtAnyOtherSalary9.Text = ClientSalaryObject.txtAnyOtherSalary(8)
        txtAnyOtherSalary10.Text = ClientSalaryObject.txtAnyOtherSalary(9)
        txtAnyOtherSalary11.Text = ClientSalaryObject.txtAnyOtherSalary(10)
        txtAnyOtherSalary12.Text = ClientSalaryObject.txtAnyOtherSalary(11)

        ' Unlike the other parts, taxable allowances are fetched by Salaryid and a month number
        ' from 1 to 12, not by a zero-based index. Box N therefore passes N here, for example
        ' txtTaxableAllowance3 passes 3, while txtBonus3 reads index 2.
        txtTaxableAllowance1.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 1)
        ' This row depends on SalaryObject.Salaryid as well as on ClientSalaryObject. SalaryObject
        ' must already hold the intended salary's id when SalaryTab is called, or these twelve
        ' boxes show allowances for a different id than the rows around them. The same id is
        ' passed in all twelve calls.
        txtTaxableAllowance2.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 2)
        txtTaxableAllowance3.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 3)
        txtTaxableAllowance4.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 4)
        txtTaxableAllowance5.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 5)
        txtTaxableAllowance6.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 6)
        txtTaxableAllowance7.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 7)
        txtTaxableAllowance8.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 8)
        txtTaxableAllowance9.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 9)
        txtTaxableAllowance10.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 10)
        txtTaxableAllowance11.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 11)
        ' Box 12 passes 12, one more than the index the neighbouring rows use for their twelfth
        ' box.
        txtTaxableAllowance12.Text = ClientSalaryObject.txtTaxableAllowances(SalaryObject.Salaryid, 12)


        ' This row goes back to the zero-based pattern, so txtTaxableEntAllowance1 reads index 0
        ' and not month 1.
        txtTaxableEntAllowance1.Text = ClientSalaryObject.txtTaxableEntAllowance(0)
        txtTaxableEntAllowance2.Text = ClientSalaryObject.txtTaxableEntAllowance(1)
        txtTaxableEntAllowance3.Text = ClientSalaryObject.txtTaxableEntAllowance(2)
        txtTaxableEntAllowance4.Text = ClientSalaryObject.txtTaxableEntAllowance(3)
        txtTaxableEntAllowance5.Text = ClientSalaryObject.txtTaxableEntAllowance(4)
        txtTaxableEntAllowance6.Text = ClientSalaryObject.txtTaxableEntAllowance(5)
        txtTaxableEntAllowance7.Text = ClientSalaryObject.txtTaxableEntAllowance(6)
        txtTaxableEntAllowance8.Text = ClientSalaryObject.txtTaxableEntAllowance(7)
        txtTaxableEntAllowance9.Text = ClientSalaryObject.txtTaxableEntAllowance(8)
        txtTaxableEntAllowance10.Text = ClientSalaryObject.txtTaxableEntAllowance(9)
        txtTaxableEntAllowance11.Text = ClientSalaryObject.txtTaxableEntAllowance(10)
        txtTaxableEntAllowance12.Text = ClientSalaryObject.txtTaxableEntAllowance(11)

        ' The stored totals are shown first, but SumFields runs straight after and recalculates
        ' them from the boxes filled above.
        txtTotal1.Text = ClientSalaryObject.txtRFATotal(0)
        ' The total boxes follow the zero-based pattern too, so txtTotal2 takes index 1.
        txtTotal2.Text = ClientSalaryObject.txtRFATotal(1)
        txtTotal3.Text = ClientSalaryObject.txtRFATotal(2)
        txtTotal4.Text = ClientSalaryObject.txtRFATotal(3)
        txtTotal5.Text = ClientSalaryObject.txtRFATotal(4)
        txtTotal6.Text = ClientSalaryObject.txtRFATotal(5)
        txtTotal7.Text = ClientSalaryObject.txtRFATotal(6)
        txtTotal8.Text = ClientSalaryObject.txtRFATotal(7)
        txtTotal9.Text = ClientSalaryObject.txtRFATotal(8)
        txtTotal10.Text = ClientSalaryObject.txtRFATotal(9)
        txtTotal11.Text = ClientSalaryObject.txtRFATotal(10)
        txtTotal12.Text = ClientSalaryObject.txtRFATotal(11)
        ' This call must come after every box has been assigned, or the sums would use values left
        ' over from an earlier load.
        SumFields()
        ' The flag is set only after SumFields returns, so the recalculation also runs while
        ' IsFormLoaded is False, and an exception in any month sum leaves it False.
        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Recalculates each month's totals and then the column totals. It is public, so it can be
    ''' called again after edits without reloading the boxes.
    ''' </summary>
    Public Sub SumFields()
        ' The months are summed from April through March, and the vertical sum runs last. Keep
        ' that order if the column totals read the month totals.
        SumFieldsMonthApril()
        ' Each month method takes no arguments, so it must find its inputs on the form itself, in
        ' the boxes SalaryTab has just filled.
        SumFieldsMonthMay()
        SumFieldsMonthJune()
        SumFieldsMonthJuly()
        SumFieldsMonthAugust()
        SumFieldsMonthSeptember()
        SumFieldsMonthOctober()
        SumFieldsMonthNovember()
        SumFieldsMonthDecember()
        ' January to March come after December, so the calls follow the April-to-March year and
        ' not calendar order.
        SumFieldsMonthJanuary()
        SumFieldsMonthFebruary()
        SumFieldsMonthMarch()
        ' The vertical sum runs once per SumFields call, and it must stay after every month call
        ' if a month method is added or removed.
        SumFieldsVertically()
    End Sub


#End Region

End Class
