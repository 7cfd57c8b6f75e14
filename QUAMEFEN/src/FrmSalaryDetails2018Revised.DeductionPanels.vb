' These handlers switch between three deduction and allowance panels and recompute the salary and
' tax fields whenever an input box changes. Each panel button hides the other two panels, places
' its own panel just below the button, and binds a grid to a form-level table using the grid's own
' columns. The TextChanged handler turns the input boxes into totals and taxable income and writes
' them back into boxes, some of which it also listens to. Writing TxtFld10, TxtFld11, txtAftRebate
' and txtTotalSal also runs the tax-deposit and TDS update. Option Compare Text makes string
' comparisons, such as the exemption-text check below, ignore case.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Only one of the three panels is visible at a time. The panel is a fixed 800 by 204 and sits
    ''' under its button at the form's left edge.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenSectionOthers.Click
        Try
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = BtnOpenSectionOthers.Top + BtnOpenSectionOthers.Height
            PnlChapterVIAOthers.Size = New System.Drawing.Size(800, 204)
            PnlChapterVIAOthers.Left = 0

            ' With auto-generation off, only the columns made in the designer appear, and each one
            ' reads the table field named in its FieldName.
            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = DtOtherSalary
            DgvChapterVIAOthers.Refresh()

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
            ' Any failure during setup, such as a column name the grid does not have, ends here
            ' with one general message. The panel can be left partly configured.
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub BtnOpenAllowances_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles BtnOpenAllowances.Click
        Try
            Dim rowcount As Integer


            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False

            PnlAllowances.Visible = True
            PnlAllowances.BringToFront()
            PnlAllowances.Top = BtnOpenAllowances.Top + BtnOpenAllowances.Height
            PnlAllowances.Left = 0
            PnlAllowances.Size = New System.Drawing.Size(800, 200)
            DGVAllowances.AutoGenerateColumns = False
            DGVAllowances.DataSource = DTAllow


            ' The key and flag columns stay bound so they travel with each row, but they are
            ' hidden from the user.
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

            ' The cast only works if AllAmt is a decimal column. With Minimum set to 0, the editor
            ' cannot take a negative allowance.
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight

            ' Only the catch-all section 10 exemption row lets the user edit its description and
            ' section. Every other row keeps its fixed text. Because of Option Compare Text, the
            ' match ignores case.
            If DGVAllowances.RowCount > 0 Then
                For rowcount = 0 To DGVAllowances.RowCount - 1
                    If DGVAllowances.Rows(rowcount).Cells("ExemptSection").Value.ToString =
                        "Amount of any other exemption under section 10" Then
                        DGVAllowances.Rows(rowcount).Cells("AllDesc").ReadOnly = False
                        DGVAllowances.Rows(rowcount).Cells("Section").ReadOnly = False
                    Else
                        DGVAllowances.Rows(rowcount).Cells("AllDesc").ReadOnly = True
                        DGVAllowances.Rows(rowcount).Cells("Section").ReadOnly = True
                    End If
                Next
            End If

            DGVAllowances.Select()
            DGVAllowances.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Sets up the 80C panel the same way as the other-sections panel, but binds it to Dt80C and
    ''' makes the description column narrower.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenSection80C.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False

            PnlChapVIA80C.Visible = True
            PnlChapVIA80C.Top = BtnOpenSection80C.Top + BtnOpenSection80C.Height
            PnlChapVIA80C.Size = New System.Drawing.Size(800, 204)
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
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub TxtFld7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld7.KeyPress
        ' TxtFld7 accepts a minus sign, so it can lower the total that is written to TxtFld8.
        DecimalValidWithMinus(sender, e)
    End Sub
    Private Sub TxtFld1b_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFld1b.KeyUp


    End Sub
    Private Sub TxtFld1a_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld1a.TextChanged, TxtFld1b.TextChanged, TxtFld1c.TextChanged, TxtFld2.TextChanged, TxtFld4b.TextChanged,
        TxtFld7.TextChanged, TxtFld6.TextChanged, TxtFld8.TextChanged, TxtFld10.TextChanged, TxtFld11.TextChanged, TxtFld12.TextChanged,
        TxtRebate.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, TxtSurcharge.TextChanged, txtTaxDed.TextChanged, txtTaxSal.TextChanged,
        txtOtherSource1922B.TextChanged, txtHPIncome.TextChanged, TxtFld4c.TextChanged, TxtFld337A.TextChanged
        ' The birth date is copied before the pause check, so it stays current even while data is
        ' loading or updates are paused.
        ObjSalaryRevised.DateOfBirth = DateTimePickerDOB.Value

        ' These two flags are the only early exit. Writes to TxtFld6, TxtFld8, TxtFld10 and
        ' TxtFld11 further down raise this same handler again.
        If (fetchingdata = True Or pauseUpdate = True) Then Exit Sub
        'Calculate form II
        Dim s As String
        Dim l As Double
        CheckStandardDeductionCal()
        ' Val treats empty or non-numeric text as 0. For example, 300000 + 20000 + 0 + 0 - (10000
        ' + min(7000, 5000) + 2500 + 0) gives 302500.
        l = (Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) + Val(txtTaxSal.Text)) - (Val(TxtFld2.Text) + System.Math.Min(Val(TxtFld4b.Text), 5000) + Val(TxtFld4c.Text) + Val(TxtFld337A.Text))
        If (l < 0) Then l = 0

        ' TxtFld4b counts at most 5000 in the total above; the field itself is capped here.
        ' Selecting the text shows the user the value was clamped.
        If (Val(TxtFld4b.Text) > 5000) Then
            ' Assigning this raises TextChanged again, so the totals are recalculated using the
            ' capped value.
            TxtFld4b.Text = 5000
            TxtFld4b.Focus()
            TxtFld4b.SelectAll()
        End If

        s = Format(l, "0.00")
        TxtFld6.Text = s


        If (Val(TxtFld6.Text) < 0) Then TxtFld6.Text = "0"

        ' For example, TxtFld7 = -2500 and TxtFld6 = 302500 give 300000.00 in TxtFld8.
        s = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
        TxtFld8.Text = s


        ' TxtFld9I and TxtFld9II are not in this handler's list, so changing them alone does not
        ' start a recalculation.
        s = Format(Val(TxtFld9I.Text) + Val(TxtFld9II.Text), "0.00")
        TxtFld10.Text = s
        ' Taxable income is TxtFld8 less the deductions in TxtFld10, and it is floored at zero.
        l = Val(TxtFld8.Text) - Val(TxtFld10.Text)
        If (l < 0) Then l = 0
        s = Format(l, "0.00")
        ' With rounding on, taxable income goes to the nearest ten, and a remainder of exactly 5
        ' rounds up. For example, 12344 becomes 12340 and 12345 becomes 12350. Mod also works on
        ' the fraction, so 12344.50 (remainder 4.5) rounds down to 12340, and 12340.40 (remainder
        ' 0.4) rounds down to 12340.
        If roundoffsalflag = True Then
            'Modified Formula as on 09july2012
            s = IIf(Val(s) Mod 10 = 0, s, IIf(Val(s) Mod 10 > 0 And Val(s) Mod 10 < 5, Val(s) - (Val(s) Mod 10), Val(s) - (Val(s) Mod 10) + 10))
        End If
        ' When rounding changes the value, s holds a plain number such as "12340" instead of
        ' "12340.00". Values already a multiple of ten keep the two-decimal format.
        TxtFld11.Text = s

        ' The rebate can bring the tax down only to zero. For example, 15000 less 2000 gives
        ' 13000, while 15000 less 20000 gives 0. The result is not formatted to two decimals.
        txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
        ' This total is not floored at zero and leaves out TxtFld4b, TxtFld4c and TxtFld337A.
        ' txtTotalSal then adds txtTaxSal to it.
        txt337Total.Text = Format((Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text)), "0.00")
        txtTotalSal.Text = Format((Val(txt337Total.Text) + Val(txtTaxSal.Text)), "0.00")

    End Sub
    ''' <summary>
    ''' This has no pause check. One pass of the calculation handler writes several of these boxes,
    ''' so CalcTaxDeposit and UpdateTDSDetails can run more than once per edit.
    ''' </summary>
    Public Sub txtTotalSal_textchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld10.TextChanged, TxtFld11.TextChanged, TxtFld13III.TextChanged, txtAftRebate.TextChanged, TxtEcess.TextChanged, txtTotalSal.TextChanged
        CalcTaxDeposit()
        UpdateTDSDetails()
    End Sub

End Class
