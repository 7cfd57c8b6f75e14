' Keeps a twelve-column salary grid on the form totalled in two directions. Each month method adds
' the ten category boxes of one column into that column's total box, copies the figure into
' ClientSalaryObject.txtTotal at the slot one below the column's suffix, and then calls
' SumFieldsVertically to re-add every category row across all twelve columns. Text that is not
' numeric counts as zero in the month sums, so a half-filled column still gives a total. The
' column total must be written before the row pass runs, because the grand total is built from the
' column total boxes as they stand at that moment.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Imports System.Print
Imports System.Math
Imports ICSharpCode.SharpZipLib.Zip
Imports QUAMEFEN.DigitalSignature
Imports QUAMEFEN.GenerateSelectionQuary
Imports Telerik.WinControls.UI.Export
Imports System.Data.OleDb
Imports Telerik.WinControls
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.Data
Imports GenricClass
Imports QUAMEFEN.ExcelLib
Imports QUAMEFEN.frmClientView
Imports Telerik.WinControls.UI

Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the Sum box of every row from the current text of its twelve column boxes, read
    ''' through CheckNumericValue. No running total is kept, so each call gives the same result for
    ''' the same box contents rather than adding to earlier sums.
    ''' </summary>
    Public Sub SumFieldsVertically()
        ' Every row follows this pattern: suffixes 1 to 12 are the columns and the result goes to
        ' the box with the Sum suffix. The number is written into a Text property, so it shows as
        ' its default string form.
        txtBasicSalarySum.Text = CheckNumericValue(txtBasicSalary1.Text) + CheckNumericValue(txtBasicSalary2.Text) +
                                        CheckNumericValue(txtBasicSalary3.Text) + CheckNumericValue(txtBasicSalary4.Text) +
                                        CheckNumericValue(txtBasicSalary5.Text) + CheckNumericValue(txtBasicSalary6.Text) +
                                        CheckNumericValue(txtBasicSalary7.Text) + CheckNumericValue(txtBasicSalary8.Text) +
                                        CheckNumericValue(txtBasicSalary9.Text) + CheckNumericValue(txtBasicSalary10.Text) +
                                        CheckNumericValue(txtBasicSalary11.Text) + CheckNumericValue(txtBasicSalary12.Text)

        ' The two dearness allowance rows are summed separately here, just as the month methods
        ' add them as two separate terms.
        txtDearnessAllowanceSum.Text = CheckNumericValue(txtDearnessAllowance1.Text) + CheckNumericValue(txtDearnessAllowance2.Text) +
                                        CheckNumericValue(txtDearnessAllowance3.Text) + CheckNumericValue(txtDearnessAllowance4.Text) +
                                        CheckNumericValue(txtDearnessAllowance5.Text) + CheckNumericValue(txtDearnessAllowance6.Text) +
                                        CheckNumericValue(txtDearnessAllowance7.Text) + CheckNumericValue(txtDearnessAllowance8.Text) +
                                        CheckNumericValue(txtDearnessAllowance9.Text) + CheckNumericValue(txtDearnessAllowance10.Text) +
                                        CheckNumericValue(txtDearnessAllowance11.Text) + CheckNumericValue(txtDearnessAllowance12.Text)

        txtDearnessAllowanceNotInTermsOfSum.Text = CheckNumericValue(txtDearnessAllowanceNotInTermsOf1.Text) + CheckNumericValue(txtDearnessAllowanceNotInTermsOf2.Text) +
                                        CheckNumericValue(txtDearnessAllowanceNotInTermsOf3.Text) + CheckNumericValue(txtDearnessAllowanceNotInTermsOf4.Text) +
                                        CheckNumericValue(txtDearnessAllowanceNotInTermsOf5.Text) + CheckNumericValue(txtDearnessAllowanceNotInTermsOf6.Text) +
                                        CheckNumericValue(txtDearnessAllowanceNotInTermsOf7.Text) + CheckNumericValue(txtDearnessAllowanceNotInTermsOf8.Text) +
                                        CheckNumericValue(txtDearnessAllowanceNotInTermsOf9.Text) + CheckNumericValue(txtDearnessAllowanceNotInTermsOf10.Text) +
                                        CheckNumericValue(txtDearnessAllowanceNotInTermsOf11.Text) + CheckNumericValue(txtDearnessAllowanceNotInTermsOf12.Text)

        ' The commission turnover percentage row is summed like the money rows, so its Sum box is
        ' the plain total of the twelve entered figures, not an average.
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

        txtAdvanceSalarySum.Text = CheckNumericValue(txtAdvanceSalary1.Text) + CheckNumericValue(txtAdvanceSalary2.Text) +
                                        CheckNumericValue(txtAdvanceSalary3.Text) + CheckNumericValue(txtAdvanceSalary4.Text) +
                                        CheckNumericValue(txtAdvanceSalary5.Text) + CheckNumericValue(txtAdvanceSalary6.Text) +
                                        CheckNumericValue(txtAdvanceSalary7.Text) + CheckNumericValue(txtAdvanceSalary8.Text) +
                                        CheckNumericValue(txtAdvanceSalary9.Text) + CheckNumericValue(txtAdvanceSalary10.Text) +
                                        CheckNumericValue(txtAdvanceSalary11.Text) + CheckNumericValue(txtAdvanceSalary12.Text)

        txtArrearsOfSalarySum.Text = CheckNumericValue(txtArrearsOfSalary1.Text) + CheckNumericValue(txtArrearsOfSalary2.Text) +
                                        CheckNumericValue(txtArrearsOfSalary3.Text) + CheckNumericValue(txtArrearsOfSalary4.Text) +
                                        CheckNumericValue(txtArrearsOfSalary5.Text) + CheckNumericValue(txtArrearsOfSalary6.Text) +
                                        CheckNumericValue(txtArrearsOfSalary7.Text) + CheckNumericValue(txtArrearsOfSalary8.Text) +
                                        CheckNumericValue(txtArrearsOfSalary9.Text) + CheckNumericValue(txtArrearsOfSalary10.Text) +
                                        CheckNumericValue(txtArrearsOfSalary11.Text) + CheckNumericValue(txtArrearsOfSalary12.Text)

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

        ' The grand total is added from the twelve column total boxes, not from the row Sum boxes
        ' above. It matches the sum of those Sum boxes only when every column total has been
        ' refreshed, which is why the month methods refresh their column before calling here.
        txtTotalSum.Text = CheckNumericValue(txtTotal1.Text) + CheckNumericValue(txtTotal2.Text) +
                                        CheckNumericValue(txtTotal3.Text) + CheckNumericValue(txtTotal4.Text) +
                                        CheckNumericValue(txtTotal5.Text) + CheckNumericValue(txtTotal6.Text) +
                                        CheckNumericValue(txtTotal7.Text) + CheckNumericValue(txtTotal8.Text) +
                                        CheckNumericValue(txtTotal9.Text) + CheckNumericValue(txtTotal10.Text) +
                                        CheckNumericValue(txtTotal11.Text) + CheckNumericValue(txtTotal12.Text)

    End Sub
    ''' <summary>
    ''' Totals the column with suffix 2 across the ten categories, records that total for the
    ''' client, then refreshes all row sums. For example, basic salary 20000, dearness allowance
    ''' 5000, bonus "abc" and the rest blank give 25000 in txtTotal2, because IsNumeric is false for
    ''' the empty boxes and for "abc", so they fall back to 0.
    ''' </summary>
    Public Sub SumFieldsMonthMay()
        ' Any exception raised inside, whether from a conversion or from the later calls, is
        ' swallowed by the empty Catch. The caller then gets no sign that some boxes or the stored
        ' total may not have been updated.
        Try
            ' IIf evaluates both arms, but each arm is only the box text or 0, so the IsNumeric
            ' test is what keeps CDbl from receiving text it cannot convert. The Double sum
            ' becomes a string when it is assigned to Text.
            txtTotal2.Text = CDbl(IIf(IsNumeric(txtBasicSalary2.Text), txtBasicSalary2.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtDearnessAllowance2.Text), txtDearnessAllowance2.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf2.Text), txtDearnessAllowanceNotInTermsOf2.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage2.Text), txtCommissionTurnoverPercentage2.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtCommissionFixed2.Text), txtCommissionFixed2.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtBonus2.Text), txtBonus2.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtAdvanceSalary2.Text), txtAdvanceSalary2.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtArrearsOfSalary2.Text), txtArrearsOfSalary2.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement2.Text), txtLeaveSalaryBeforeRetirement2.Text, 0)) +
                            CDbl(IIf(IsNumeric(txtAnyOtherSalary2.Text), txtAnyOtherSalary2.Text, 0))

            ' The array slot is one less than the box suffix, so column 2 is stored at index 1.
            ' The value is read back from the box that was just written, not taken from the sum
            ' expression directly.
            ClientSalaryObject.txtTotal(1) = CheckNumericValue(txtTotal2.Text)
            ' Runs only after the column total box has been set, so that txtTotalSum includes this
            ' column's new figure.
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Performs the same steps as SumFieldsMonthMay, but for the column with suffix 3, and stores
    ''' the result at index 2.
    ''' </summary>
    Public Sub SumFieldsMonthJune()
        ' The same empty Catch applies here: a failure partway through leaves the earlier boxes
        ' updated and the later ones unchanged, with nothing reported.
        Try


            ' Adds the same ten categories that SumFieldsVertically totals across. A box left
            ' blank or holding non-numeric text adds zero, so for example 30000 basic salary with
            ' every other box empty gives 30000.
            txtTotal3.Text = CDbl(IIf(IsNumeric(txtBasicSalary3.Text), txtBasicSalary3.Text, 0)) +
                                CDbl(IIf(IsNumeric(txtDearnessAllowance3.Text), txtDearnessAllowance3.Text, 0)) +
                                CDbl(IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf3.Text), txtDearnessAllowanceNotInTermsOf3.Text, 0)) +
                                CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage3.Text), txtCommissionTurnoverPercentage3.Text, 0)) +
                                CDbl(IIf(IsNumeric(txtCommissionFixed3.Text), txtCommissionFixed3.Text, 0)) +
                                CDbl(IIf(IsNumeric(txtBonus3.Text), txtBonus3.Text, 0)) +
                                CDbl(IIf(IsNumeric(txtAdvanceSalary3.Text), txtAdvanceSalary3.Text, 0)) +
                                CDbl(IIf(IsNumeric(txtArrearsOfSalary3.Text), txtArrearsOfSalary3.Text, 0)) +
                                CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement3.Text), txtLeaveSalaryBeforeRetirement3.Text, 0)) +
                                CDbl(IIf(IsNumeric(txtAnyOtherSalary3.Text), txtAnyOtherSalary3.Text, 0))

            ' Keeps the suffix-minus-one mapping. Index 3 would instead overwrite the slot that
            ' belongs to the column with suffix 4.
            ClientSalaryObject.txtTotal(2) = CheckNumericValue(txtTotal3.Text)
            ' Called last, for the same reason as in the May method, so the grand total reflects
            ' this column's new total.
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub

End Class
