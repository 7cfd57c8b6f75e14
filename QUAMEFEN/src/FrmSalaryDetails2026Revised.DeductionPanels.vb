' Runs the deduction and exemption pop-up panels of the salary details form and the chain of
' text-box totals behind them. Each Open handler hides the other panels, binds one grid to its
' DataTable (DTAllow, DTGratuity, Dt80C or DtOtherSalary), maps designer columns to table fields
' and places the panel just below its button. A closing click then sums a grid column into a text
' field. Those fields feed TxtFld1a_TextChanged, which recomputes the income chain from gross
' salary down to taxable income, and several of its outputs fire txtTotalSal_textchanged to
' refresh tax deposit and TDS details. The shared LoadType flag stops both handlers when set,
' while fetchingdata and pauseUpdate stop only the first; Option Compare Text makes string
' comparison with = in this file case-insensitive.
Option Compare Text

Imports DataAccessLayer.DataClass
Imports Telerik.WinControls
Imports System.Data.Odbc
Imports QUAMEFEN.DataSetInvestment
Imports QUAMEFEN.DigitalSignature
Imports Telerik.WinControls.UI
Imports CrystalDecisions.ReportSource
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Maps each gratuity row's exemption text to its table reference in Section, fills an empty
    ''' AllDesc from the exemption text and sums AllAmt into TxtFld1c, whose TextChanged reruns the
    ''' income chain. Both sides of each match are upper-cased, so case never matters, and unmatched
    ''' text clears Section. Any exception, such as a row whose ExemptSection is Nothing, skips the
    ''' total and shows the exception message instead.
    ''' </summary>
    Private Sub btnSaveGrauity_Click(sender As Object, e As EventArgs) Handles RadLabel15.Click, btnSaveGrauity.Click
        Dim Total As Double
        Try
            PnlAllowances.Visible = False
            pnlGrauity.Visible = False

            For i As Integer = 0 To DGVGratuity.Rows.Count - 1
                Dim ExemptValue As String = DGVGratuity.Rows(i).Cells("ExemptSection").Value.ToString().ToUpper()

                If ExemptValue = "Gratuity under section 19(1)".ToUpper() Then
                    DGVGratuity.Rows(i).Cells("Section").Value = "[Table: Sl. No. 3,4,5,6]"
                ElseIf ExemptValue = "Commuted value of pension under section 19(1)".ToUpper() Then
                    DGVGratuity.Rows(i).Cells("Section").Value = "[Table: Sl. No. 7,8,9]"
                ElseIf ExemptValue = "Compensation as received by workmen under section 19(1)".ToUpper() Then
                    DGVGratuity.Rows(i).Cells("Section").Value = "[Table Sl. No. 10,11]"
                ElseIf ExemptValue = "Amount received on voluntary retirement or termination of service under section 19(1)".ToUpper() Then
                    DGVGratuity.Rows(i).Cells("Section").Value = "[Table Sl. No. 12]"
                ElseIf ExemptValue = "Cash equivalent of leave salary encashment under section 19(1)".ToUpper() Then
                    DGVGratuity.Rows(i).Cells("Section").Value = "[Table: Sl. No. 13,14]"
                Else
                    DGVGratuity.Rows(i).Cells("Section").Value = ""
                End If


                ' Or does not short-circuit here, but both tests accept Nothing, so a missing or
                ' DBNull description takes the exemption text.
                If IsDBNull(DGVGratuity.Rows(i).Cells("AllDesc").Value) Or DGVGratuity.Rows(i).Cells("AllDesc").Value Is Nothing Then
                    DGVGratuity.Rows(i).Cells("AllDesc").Value = DGVGratuity.Rows(i).Cells("ExemptSection").Value
                End If

                ' A DBNull amount counts as 0; IIf evaluates both branches before choosing, which
                ' is harmless here because neither has side effects.
                Total = Total + Convert.ToDouble(IIf(IsDBNull(DGVGratuity.Rows(i).Cells("AllAmt").Value), 0, DGVGratuity.Rows(i).Cells("AllAmt").Value))

            Next

            ' Math.Round rounds halves to even by default, so with the flag set a total of 1234.5
            ' becomes 1234 while 1235.5 becomes 1236.
            If roundoffsalflag = True Then
                TxtFld1c.Text = Math.Round(Total, 0)
            Else
                TxtFld1c.Text = Math.Round(Total, 2)
            End If

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the Others panel and sums the deductible column into TxtFld9II with no rounding or
    ''' fixed format, DBNull counting as 0. TxtFld9II does not appear in the Handles list of
    ''' TxtFld1a_TextChanged, which reads it when building TxtFld10.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Label47.Click
        Dim total As Double
        Try
            PnlChapterVIAOthers.Visible = False
            For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                total = total + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), (0), (DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value)))
            Next
            TxtFld9II.Text = total.ToString
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the Others grid bound to DtOtherSalary just below its button at the left edge. With
    ''' AutoGenerateColumns off only the designer's columns appear, and each FieldName ties one of
    ''' them to a DtOtherSalary column; the id and section columns stay bound but hidden. Any error
    ''' shows a fixed message rather than the exception text.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(sender As Object, e As EventArgs) Handles BtnOpenSectionOthers.Click
        Try
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            pnlGrauity.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = BtnOpenSectionOthers.Top + BtnOpenSectionOthers.Height
            PnlChapterVIAOthers.Size = New Size(800, 204)
            PnlChapterVIAOthers.Left = 0

            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = DtOtherSalary
            Me.DgvChapterVIAOthers.Refresh()

            DgvChapterVIAOthers.Columns("ColumnOrgidOther").IsVisible = False
            DgvChapterVIAOthers.Columns("ColumnSalaryidOther").IsVisible = False
            DgvChapterVIAOthers.Columns("ColumnRowidOther").IsVisible = False
            DgvChapterVIAOthers.Columns("ColumnSectionOther").IsVisible = False

            DgvChapterVIAOthers.Columns("ColumnOrgidOther").FieldName = "Orgid"
            DgvChapterVIAOthers.Columns("ColumnSalaryidOther").FieldName = "SalaryId"
            DgvChapterVIAOthers.Columns("ColumnRowidOther").FieldName = "RowID"
            DgvChapterVIAOthers.Columns("ColumnGrossAmtOther").FieldName = "GrossAmt"
            DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther").FieldName = "DeductibleAmt"
            DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther").FieldName = "QualifyingAmt"
            DgvChapterVIAOthers.Columns("ColumnSectionOther").FieldName = "Section"
            DgvChapterVIAOthers.Columns("ColumnDescriptionOther").FieldName = "Description"

            DgvChapterVIAOthers.Columns("ColumnDescriptionOther").Width = 430

            PnlChapterVIAOthers.BringToFront()

            DgvChapterVIAOthers.Select()
            DgvChapterVIAOthers.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the allowances grid on DTAllow using the same pattern as the Others panel; AllAmt is
    ''' set to refuse negative values and to show no spin buttons.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(sender As Object, e As EventArgs) Handles BtnOpenAllowances.Click
        Dim ST As Integer
        Try
            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = True
            PnlAllowances.BringToFront()

            PnlAllowances.Top = BtnOpenAllowances.Top + BtnOpenAllowances.Height
            PnlAllowances.Left = 0
            PnlAllowances.Size = New Size(800, 200)
            DGVAllowances.AutoGenerateColumns = False
            DGVAllowances.DataSource = DTAllow

            DGVAllowances.Columns("RecordFlag").IsVisible = False
            DGVAllowances.Columns("Orgid").IsVisible = False
            DGVAllowances.Columns("Salaryid").IsVisible = False
            DGVAllowances.Columns("Rowid").IsVisible = False
            DGVAllowances.Columns("FinYear").IsVisible = False

            DGVAllowances.Columns("RecordFlag").FieldName = "RecordFlag"
            DGVAllowances.Columns("Orgid").FieldName = "Orgid"
            DGVAllowances.Columns("Salaryid").FieldName = "SalaryId"
            DGVAllowances.Columns("Rowid").FieldName = "RowID"
            DGVAllowances.Columns("FinYear").FieldName = "FinYear"
            DGVAllowances.Columns("ExemptSection").FieldName = "ExemptSection"
            DGVAllowances.Columns("Section").FieldName = "Section"
            DGVAllowances.Columns("AllDesc").FieldName = "AllDesc"
            DGVAllowances.Columns("AllAmt").FieldName = "AllAmt"

            DGVAllowances.Columns("ExemptSection").Width = 350
            DGVAllowances.Columns("Section").Width = 150
            DGVAllowances.Columns("AllDesc").Width = 300
            DGVAllowances.Columns("AllAmt").Width = 150

            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight

            ' Only the catch-all row for any other section 10 exemption lets the user type its own
            ' description and section; every other row keeps its preset text. Under Option Compare
            ' Text this match ignores case.
            If DGVAllowances.RowCount > 0 Then
                For ST = 0 To DGVAllowances.RowCount - 1
                    Dim val1 As String = DGVAllowances.Rows(ST).Cells("ExemptSection").Value.ToString()
                    If val1 = "Amount of any other exemption under section 10" Then
                        DGVAllowances.Rows(ST).Cells("AllDesc").ReadOnly = False
                        DGVAllowances.Rows(ST).Cells("Section").ReadOnly = False
                    Else
                        DGVAllowances.Rows(ST).Cells("AllDesc").ReadOnly = True
                        DGVAllowances.Rows(ST).Cells("Section").ReadOnly = True
                    End If
                Next
            End If
            DGVAllowances.Select()
            DGVAllowances.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the gratuity grid on DTGratuity with the same column layout as the allowances grid;
    ''' SendToBack keeps the allowance panel from covering it.
    ''' </summary>
    Private Sub btnOpenGratuity_Click(sender As Object, e As EventArgs) Handles btnOpenGratuity.Click
        Dim ST As Integer
        Try
            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            pnlGrauity.Visible = True
            PnlAllowances.SendToBack()
            pnlGrauity.BringToFront()

            pnlGrauity.Top = btnOpenGratuity.Top + btnOpenGratuity.Height
            pnlGrauity.Left = 0
            pnlGrauity.Size = New Size(800, 200)
            DGVGratuity.AutoGenerateColumns = False
            DGVGratuity.DataSource = DTGratuity

            DGVGratuity.Columns("RecordFlag").IsVisible = False
            DGVGratuity.Columns("Orgid").IsVisible = False
            DGVGratuity.Columns("Salaryid").IsVisible = False
            DGVGratuity.Columns("Rowid").IsVisible = False
            DGVGratuity.Columns("FinYear").IsVisible = False

            DGVGratuity.Columns("RecordFlag").FieldName = "RecordFlag"
            DGVGratuity.Columns("Orgid").FieldName = "Orgid"
            DGVGratuity.Columns("Salaryid").FieldName = "SalaryId"
            DGVGratuity.Columns("Rowid").FieldName = "RowID"
            DGVGratuity.Columns("FinYear").FieldName = "FinYear"
            DGVGratuity.Columns("ExemptSection").FieldName = "ExemptSection"
            DGVGratuity.Columns("Section").FieldName = "Section"
            DGVGratuity.Columns("AllDesc").FieldName = "AllDesc"
            DGVGratuity.Columns("AllAmt").FieldName = "AllAmt"

            DGVGratuity.Columns("ExemptSection").Width = 350
            DGVGratuity.Columns("Section").Width = 150
            DGVGratuity.Columns("AllDesc").Width = 300
            DGVGratuity.Columns("AllAmt").Width = 150

            CType(DGVGratuity.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVGratuity.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVGratuity.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight

            ' Description and Section are read-only on every row because btnSaveGrauity_Click
            ' derives Section from the exemption text and fills an empty description itself.
            If DGVGratuity.RowCount > 0 Then
                For ST = 0 To DGVGratuity.RowCount - 1
                    DGVGratuity.Rows(ST).Cells("AllDesc").ReadOnly = True
                    DGVGratuity.Rows(ST).Cells("Section").ReadOnly = True
                Next
            End If
            DGVGratuity.Select()
            DGVGratuity.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Gratuity Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the section 80C grid bound to Dt80C; unlike the Others grid, its section column stays
    ''' visible, and its description column is narrower at 330.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles BtnOpenSection80C.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PnlChapVIA80C.Visible = True
            PnlChapVIA80C.Top = BtnOpenSection80C.Top + BtnOpenSection80C.Height
            PnlChapVIA80C.Size = New Size(800, 204)
            PnlChapVIA80C.Left = 0

            DgvChapterVIA80C.AutoGenerateColumns = False
            DgvChapterVIA80C.DataSource = Dt80C
            DgvChapterVIA80C.Columns("ColumnOrgid80C").IsVisible = False
            DgvChapterVIA80C.Columns("ColumnSalaryid80C").IsVisible = False
            DgvChapterVIA80C.Columns("ColumnRowid80C").IsVisible = False

            DgvChapterVIA80C.Columns("ColumnOrgid80C").FieldName = "Orgid"
            DgvChapterVIA80C.Columns("ColumnSalaryid80C").FieldName = "SalaryId"
            DgvChapterVIA80C.Columns("ColumnRowid80C").FieldName = "RowID"
            DgvChapterVIA80C.Columns("ColumnGrossAmt80C").FieldName = "GrossAmt"
            DgvChapterVIA80C.Columns("ColumnDeductibleAmt80C").FieldName = "DeductibleAmt"
            DgvChapterVIA80C.Columns("ColumnQualifyingAmt80C").FieldName = "QualifyingAmt"
            DgvChapterVIA80C.Columns("ColumnSection80C").FieldName = "Section"
            DgvChapterVIA80C.Columns("ColumnDescription80C").FieldName = "Description"

            DgvChapterVIA80C.Columns("ColumnDescription80C").Width = 330

            PnlChapVIA80C.BringToFront()

            DgvChapterVIA80C.Select()
            DgvChapterVIA80C.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' TxtFld7 is the one field here whose keystrokes are checked by DecimalValidWithMinus, so it
    ''' may hold a negative value that lowers TxtFld8 below TxtFld6.
    ''' </summary>
    Private Sub TxtFld7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld7.KeyPress
        DecimalValidWithMinus(DirectCast(sender, RadTextBox), e)
    End Sub

    Private Sub TxtFld1b_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtFld1b.KeyUp

    End Sub
    ''' <summary>
    ''' Recomputes the income chain when any listed field changes: total337 into TxtFld6, plus
    ''' TxtFld7 into TxtFld8, TxtFld9I plus TxtFld9II into TxtFld10, TxtFld8 less TxtFld10 into
    ''' TxtFld11, then the rebate, salary and tax totals. Val turns empty text into 0 and reads only
    ''' a leading number, so "1,234" counts as 1. TxtFld4b, TxtFld6, TxtFld8, TxtFld10 and TxtFld11
    ''' are both written here and in the Handles list, so writing them can re-enter this handler
    ''' mid-run.
    ''' </summary>
    Private Sub TxtFld1a_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld1a.TextChanged, TxtFld1b.TextChanged, TxtFld2.TextChanged, TxtFld4b.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged, TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld1c.TextChanged, TxtRebate.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, TxtSurcharge.TextChanged, txtTaxDed.TextChanged, txtTaxSal.TextChanged, TxtFld337A.TextChanged, txtOtherSource1922B.TextChanged, txtHPIncome.TextChanged, TxtFld388A.TextChanged
        If LoadType Then Exit Sub
        ' The date of birth is copied before the fetchingdata and pauseUpdate check, so it is kept
        ' current even when the totals are not recalculated; only LoadType skips it.
        ObjSalaryRevised.DateOfBirth = DateTimePickerDOB.Value
        If fetchingdata Or pauseUpdate Then Exit Sub

        Dim stdval As String

        CheckStandardDeductionCal()

        Dim total337 As Double
        ' Example: 1a 500000, 1b 20000, 1c and txtTaxSal 0, field 2 10000, 4b 6000, 4c 2500 and
        ' 337A 50000 give 520000 less 67500, so 452500, with 4b counted as 5000.
        total337 = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) + Val(txtTaxSal.Text) - (Val(TxtFld2.Text) + System.Math.Min(Val(TxtFld4b.Text), 5000) + Val(TxtFld4c.Text) + Val(TxtFld337A.Text))

        ' A negative result is shown as 0, so TxtFld6 is never negative.
        If total337 < 0 Then total337 = 0
        ' Field 4b counts at most 5000 in total337 above; the field itself is capped here.
        If Val(TxtFld4b.Text) > 5000 Then
            TxtFld4b.Text = 5000
            TxtFld4b.Focus()
            TxtFld4b.SelectAll()
        End If
        stdval = Format(total337, "0.00")
        TxtFld6.Text = stdval
        If Val(TxtFld6.Text) < 0 Then TxtFld6.Text = "0"

        stdval = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
        TxtFld8.Text = stdval

        stdval = Format(Val(TxtFld9I.Text) + Val(TxtFld9II.Text), "0.00")
        TxtFld10.Text = stdval

        Dim totalTown As Double
        ' Deductions larger than TxtFld8 leave taxable income at 0; for example 452500 less 500000
        ' gives 0, not a negative figure.
        totalTown = Val(TxtFld8.Text) - Val(TxtFld10.Text)
        If totalTown < 0 Then totalTown = 0
        stdval = Format(totalTown, "0.00")
        If roundoffsalflag = True Then
            ' With the round-off flag set, taxable income is rounded to a multiple of ten, and a
            ' remainder below 5 rounds down. For example, 1234 becomes 1230, 1235
            ' becomes 1240, 1236 becomes 1240 and 1234.5 becomes 1230. Mod on a Double keeps the
            ' fraction, which is why 4.5 rounds down.
            stdval = IIf(Val(stdval) Mod 10 = 0, stdval, IIf(Val(stdval) Mod 10 > 0 And Val(stdval) Mod 10 < 5, Val(stdval) - (Val(stdval) Mod 10), Val(stdval) - (Val(stdval) Mod 10) + 10))
        End If

        ' When rounding changes the value, IIf returns a Double, so TxtFld11 shows "1230" rather
        ' than "1230.00"; an exact multiple of ten keeps the two-decimal text.
        TxtFld11.Text = stdval

        ' Tax after rebate is TxtFld12 less TxtRebate, floored at 0 and left unformatted: 15000
        ' less 12500 gives 2500, while a 20000 rebate gives 0.
        txtAftRebate.Text = Convert.ToString(IIf(((Val(TxtFld12.Text)) - ((Val(TxtRebate.Text))) < 0), 0, ((Val(TxtFld12.Text)) - ((Val(TxtRebate.Text))))))

        ' Unlike total337, this salary total deducts only field 2, not 4b, 4c or 337A, and it is
        ' not floored at 0.
        txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")
        txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")
        ' TxtFld16 feeds this total but is not among the fields that raise this handler.
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")
    End Sub

    ''' <summary>
    ''' Refreshes tax deposit and then TDS details when taxable income, field 10, field 13III, the
    ''' cess or total salary changes. It checks only LoadType, so fetchingdata and pauseUpdate do
    ''' not stop it even when they stop the first handler.
    ''' </summary>
    Sub txtTotalSal_textchanged(sender As Object, e As EventArgs) Handles TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld13III.TextChanged, TxtEcess.TextChanged, txtTotalSal.TextChanged
        If LoadType Then Exit Sub

        CalcTaxDeposit()
        UpdateTDSDetails()

    End Sub
End Class
