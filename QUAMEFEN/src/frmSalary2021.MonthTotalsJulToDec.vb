' Computes one row total per month for six months of a salary form. Each routine reads ten income
' text boxes that share one numeric suffix and adds them, counting any non-numeric entry as zero.
' It shows the sum in the matching total box and copies that text into ClientSalaryObject.txtTotal
' at an index one below the suffix, so suffix 4 goes to slot 3 and suffix 9 to slot 8. Only after
' both writes does it call SumFieldsVertically. All six routines repeat the same steps, so a
' change to the set of summed fields has to be made in every one of them.
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Export
Imports GenerateSelectionQuary.ClsGenerateSelectionQuary
Imports ExcelLib
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Partial Public Class frmSalary2021
    Inherits RadForm

    ''' <summary>
    ''' Totals the row whose controls end in 4. The whole body sits in a Try whose Catch is empty.
    ''' Any exception therefore ends the routine without notice and skips every step after the one
    ''' that failed, while writes already made stay in place.
    ''' </summary>
    Public Sub SumFieldsMonthJuly()
        Try
            ' Each term passes through IIf, so a blank or non-numeric box adds 0 instead of making
            ' CDbl throw. For example, basic 10000, dearness allowance 2000, bonus "abc" and the
            ' other seven boxes blank give 10000 + 2000 + 0 = 12000. The Double result is then
            ' converted implicitly to text for the total box.
            txtTotal4.Text = CDbl(IIf(IsNumeric(txtBasicSalary4.Text), txtBasicSalary4.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowance4.Text), txtDearnessAllowance4.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf4.Text), txtDearnessAllowanceNotInTermsOf4.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage4.Text), txtCommissionTurnoverPercentage4.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionFixed4.Text), txtCommissionFixed4.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtBonus4.Text), txtBonus4.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAdvanceSalary4.Text), txtAdvanceSalary4.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtArrearsOfSalary4.Text), txtArrearsOfSalary4.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement4.Text), txtLeaveSalaryBeforeRetirement4.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAnyOtherSalary4.Text), txtAnyOtherSalary4.Text, 0))

            ' What gets stored is the text just written to the total box, passed through
            ' CheckNumericValue, not the Double sum itself. Index 3 pairs with suffix 4.
            ClientSalaryObject.txtTotal(3) = CheckNumericValue(txtTotal4.Text)

            ' Called last, once the text box and the array slot both hold the new total. If an
            ' earlier line throws, this call is never reached.
            SumFieldsVertically()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the routine above, applied to the controls ending in 5.
    ''' </summary>
    Public Sub SumFieldsMonthAugust()
        Try
            ' The ten fields and their order must match the other five routines for the rows to
            ' stay comparable.
            txtTotal5.Text = CDbl(IIf(IsNumeric(txtBasicSalary5.Text), txtBasicSalary5.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowance5.Text), txtDearnessAllowance5.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf5.Text), txtDearnessAllowanceNotInTermsOf5.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage5.Text), txtCommissionTurnoverPercentage5.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionFixed5.Text), txtCommissionFixed5.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtBonus5.Text), txtBonus5.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAdvanceSalary5.Text), txtAdvanceSalary5.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtArrearsOfSalary5.Text), txtArrearsOfSalary5.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement5.Text), txtLeaveSalaryBeforeRetirement5.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAnyOtherSalary5.Text), txtAnyOtherSalary5.Text, 0))

            ' Slot 4 pairs with suffix 5. Keep the offset of one if controls or slots are ever
            ' renumbered.
            ClientSalaryObject.txtTotal(4) = CheckNumericValue(txtTotal5.Text)
            SumFieldsVertically()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for the controls ending in 6, with the total stored in slot 5.
    ''' </summary>
    Public Sub SumFieldsMonthSeptember()
        Try
            txtTotal6.Text = CDbl(IIf(IsNumeric(txtBasicSalary6.Text), txtBasicSalary6.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowance6.Text), txtDearnessAllowance6.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf6.Text), txtDearnessAllowanceNotInTermsOf6.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage6.Text), txtCommissionTurnoverPercentage6.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionFixed6.Text), txtCommissionFixed6.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtBonus6.Text), txtBonus6.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAdvanceSalary6.Text), txtAdvanceSalary6.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtArrearsOfSalary6.Text), txtArrearsOfSalary6.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement6.Text), txtLeaveSalaryBeforeRetirement6.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAnyOtherSalary6.Text), txtAnyOtherSalary6.Text, 0))

            ' Suffix 6 maps to slot 5 by the same offset of one.
            ClientSalaryObject.txtTotal(5) = CheckNumericValue(txtTotal6.Text)
            SumFieldsVertically()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for the controls ending in 7, with the total stored in slot 6.
    ''' </summary>
    Public Sub SumFieldsMonthOctober()
        Try
            txtTotal7.Text = CDbl(IIf(IsNumeric(txtBasicSalary7.Text), txtBasicSalary7.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowance7.Text), txtDearnessAllowance7.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf7.Text), txtDearnessAllowanceNotInTermsOf7.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage7.Text), txtCommissionTurnoverPercentage7.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionFixed7.Text), txtCommissionFixed7.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtBonus7.Text), txtBonus7.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAdvanceSalary7.Text), txtAdvanceSalary7.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtArrearsOfSalary7.Text), txtArrearsOfSalary7.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement7.Text), txtLeaveSalaryBeforeRetirement7.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAnyOtherSalary7.Text), txtAnyOtherSalary7.Text, 0))

            ' Suffix 7 maps to slot 6, so the row total lands beside the earlier months in the
            ' shared array.
            ClientSalaryObject.txtTotal(6) = CheckNumericValue(txtTotal7.Text)
            SumFieldsVertically()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for the controls ending in 8, with the total stored in slot 7.
    ''' </summary>
    Public Sub SumFieldsMonthNovember()
        Try
            txtTotal8.Text = CDbl(IIf(IsNumeric(txtBasicSalary8.Text), txtBasicSalary8.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowance8.Text), txtDearnessAllowance8.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf8.Text), txtDearnessAllowanceNotInTermsOf8.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage8.Text), txtCommissionTurnoverPercentage8.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionFixed8.Text), txtCommissionFixed8.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtBonus8.Text), txtBonus8.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAdvanceSalary8.Text), txtAdvanceSalary8.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtArrearsOfSalary8.Text), txtArrearsOfSalary8.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement8.Text), txtLeaveSalaryBeforeRetirement8.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAnyOtherSalary8.Text), txtAnyOtherSalary8.Text, 0))

            ' Suffix 8 maps to slot 7 under the same offset of one.
            ClientSalaryObject.txtTotal(7) = CheckNumericValue(txtTotal8.Text)
            SumFieldsVertically()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for the controls ending in 9, the last row handled here, with the total stored in
    ''' slot 8.
    ''' </summary>
    Public Sub SumFieldsMonthDecember()
        Try
            txtTotal9.Text = CDbl(IIf(IsNumeric(txtBasicSalary9.Text), txtBasicSalary9.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowance9.Text), txtDearnessAllowance9.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf9.Text), txtDearnessAllowanceNotInTermsOf9.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage9.Text), txtCommissionTurnoverPercentage9.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtCommissionFixed9.Text), txtCommissionFixed9.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtBonus9.Text), txtBonus9.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAdvanceSalary9.Text), txtAdvanceSalary9.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtArrearsOfSalary9.Text), txtArrearsOfSalary9.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement9.Text), txtLeaveSalaryBeforeRetirement9.Text, 0)) _
                           + CDbl(IIf(IsNumeric(txtAnyOtherSalary9.Text), txtAnyOtherSalary9.Text, 0))

            ' Slot 8 is the highest index written by these routines, filled from the total box
            ' with suffix 9.
            ClientSalaryObject.txtTotal(8) = CheckNumericValue(txtTotal9.Text)
            ' Runs only after slot 8 is set. An exception in the sum above skips both the store
            ' and this call.
            SumFieldsVertically()
        Catch ex As Exception
        End Try
    End Sub

End Class
