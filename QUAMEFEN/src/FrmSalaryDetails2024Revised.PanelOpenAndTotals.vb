' Shows one of three editing panels on the salary form, for other Chapter VIA sections, allowances
' and section 80C, and keeps the salary totals current as boxes change. Each open button hides the
' other two panels, places its own panel just below itself at width 800 and binds its grid to an
' in-memory table. A shared TextChanged handler recomputes the chain of totals, and a second
' handler reruns the tax deposit and TDS updates. Option Compare Text makes the section 10 label
' match below case-insensitive.
Option Compare Text
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Hides the 80C and allowance panels first, so only this panel is open. The id and section
    ''' columns are hidden but still mapped, so each grid row stays tied to its Orgid, SalaryId and
    ''' RowID in DtOtherSalary.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenSectionOthers.Click
        Try
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = BtnOpenSectionOthers.Top + BtnOpenSectionOthers.Height
            PnlChapterVIAOthers.Size = New Size(800, 204)
            PnlChapterVIAOthers.Left = 0
            ' With auto-generation off, only the designer columns appear, and each one shows data
            ' only once its FieldName below names a table column.
            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = DtOtherSalary
            DgvChapterVIAOthers.Refresh()
            ' A column name that isn't in the grid throws here, and the catch reports it as a load
            ' error.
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
            ' Brought to front after sizing, so the panel covers the controls below the button.
            PnlChapterVIAOthers.BringToFront()
            DgvChapterVIAOthers.Select()
            DgvChapterVIAOthers.Focus()


        Catch ex As Exception
            ' Any failure ends in this message, and the panel can stay visible but only partly set
            ' up.
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the allowances panel in the same way, then decides cell by cell which rows may be
    ''' edited.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenAllowances.Click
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


            ' The cast needs AllAmt to be a decimal column, or it throws into the catch. Minimum 0
            ' keeps the editor from accepting negative allowance amounts.
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight

            ' Only rows whose ExemptSection is the "any other exemption under section 10" label
            ' get editable description and section cells. All other rows keep fixed labels. An
            ' ExemptSection value of Nothing throws at ToString and reaches the catch.
            If DGVAllowances.RowCount > 0 Then
                For i As Integer = 0 To DGVAllowances.RowCount - 1
                    If DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString = "Amount of any other exemption under section 10" Then
                        DGVAllowances.Rows(i).Cells("AllDesc").ReadOnly = False
                        DGVAllowances.Rows(i).Cells("Section").ReadOnly = False
                    Else
                        DGVAllowances.Rows(i).Cells("AllDesc").ReadOnly = True
                        DGVAllowances.Rows(i).Cells("Section").ReadOnly = True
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
    ''' Opens the section 80C panel; the handler is wired to BtnOpenSection80C despite its name.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenSection80C.Click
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
    ''' Key presses in TxtFld7 go through DecimalValidWithMinus; its value is added into TxtFld8
    ''' below.
    ''' </summary>
    Private Sub TxtFld7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld7.KeyPress
        DecimalValidWithMinus(CType(sender, RadTextBox), e)
    End Sub

    Private Sub TxtFld1b_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFld1b.KeyUp

    End Sub

    ''' <summary>
    ''' Several boxes this handler writes, such as TxtFld6, TxtFld8, TxtFld10 and TxtFld11, are also
    ''' in its Handles list. Assigning them raises this handler again before the outer run finishes.
    ''' </summary>
    Private Sub TxtFld1a_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFld1a.TextChanged, TxtFld1b.TextChanged, TxtFld2.TextChanged, TxtFld4b.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged, TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld1c.TextChanged, TxtRebate.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, TxtSurcharge.TextChanged, txtTaxDed.TextChanged, txtTaxSal.TextChanged, TxtFld337A.TextChanged, txtOtherSource1922B.TextChanged, txtHPIncome.TextChanged, TxtFld388A.TextChanged
        If LoadType = True Then Exit Sub
        Dim s As String
        Dim sSalNum As Double
        ' DateOfBirth is copied before the fetchingdata and pauseUpdate checks, so it stays
        ' current even when those flags skip the recalculation.
        ObjSalaryRevised.DateOfBirth = Me.DateTimePickerDOB.Value
        If fetchingdata = True Then Exit Sub
        If pauseUpdate = True Then Exit Sub
        CheckStandardDeductionCal()
        ' Caps TxtFld4b at 5000: typing 6000 resets it to 5000 and selects it. That assignment
        ' re-raises this handler, which then computes with 5000.
        If Val(Me.TxtFld4b.Text) > 5000 Then
            Me.TxtFld4b.Text = 5000
            Me.TxtFld4b.Focus()
            Me.TxtFld4b.SelectAll()
        End If
        ' Val reads only leading numeric text, so "1,000" counts as 1. Example: 1a 500000 plus 1b
        ' 20000, minus 2 10000, 4b 2500 and 337A 50000, with the rest 0, gives 457500, shown in
        ' TxtFld6 as 457500.00.
        sSalNum = Val(Me.TxtFld1a.Text) + Val(Me.TxtFld1b.Text) + Val(Me.TxtFld1c.Text) + Val(txtTaxSal.Text) - (Val(Me.TxtFld2.Text) + Val(Me.TxtFld4b.Text) + Val(Me.TxtFld4c.Text) + Val(TxtFld337A.Text))
        If sSalNum < 0 Then sSalNum = 0
        s = Format(sSalNum, "0.00")
        Me.TxtFld6.Text = s

        If Val(Me.TxtFld6.Text) < 0 Then Me.TxtFld6.Text = "0"

        ' TxtFld7 is added to TxtFld6; any negative TxtFld7 lowers TxtFld8.
        s = Format(Val(Me.TxtFld7.Text) + Val(Me.TxtFld6.Text), "0.00")
        Me.TxtFld8.Text = s

        ' TxtFld9I and TxtFld9II aren't in this Handles list, so editing them alone does not
        ' recompute TxtFld10 here.
        s = Format(Val(Me.TxtFld9I.Text) + Val(Me.TxtFld9II.Text), "0.00")
        Me.TxtFld10.Text = s

        Dim TaxPayable As Double

        ' Floored at zero: TxtFld8 457500 less TxtFld10 150000 gives 307500.00, and a larger
        ' TxtFld10 gives 0.00.
        TaxPayable = Val(Me.TxtFld8.Text) - Val(Me.TxtFld10.Text)
        If TaxPayable < 0 Then TaxPayable = 0
        s = Format(TaxPayable, "0.00")

        If roundoffsalflag = True Then
            ' Rounds to tens using the remainder after dividing by ten, fraction included. A
            ' remainder below 5 rounds down and 5 or above rounds up: 12345.00 gives 12350,
            ' 12344.50 gives 12340 and 12346 gives 12350. A rounded result is written as a plain
            ' number without the "0.00" format, but a value already ending in 0 keeps it.
            s = IIf(Val(s) Mod 10 = 0, s, IIf(Val(s) Mod 10 > 0 And Val(s) Mod 10 < 5, Val(s) - Val(s) Mod 10, Val(s) - Val(s) Mod 10 + 10))
        End If
        ' TxtFld11 is also handled by txtTotalSal_textchanged, so this assignment can start the
        ' tax deposit and TDS updates too.
        Me.TxtFld11.Text = s

        ' Floored at zero but not formatted: TxtFld12 13000 with a rebate of 12500 gives "500",
        ' and a rebate of 14000 gives "0".
        Me.txtAftRebate.Text = Convert.ToString(IIf(Val(Me.TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(Me.TxtFld12.Text) - Val(TxtRebate.Text)))
        ' txt337Total leaves out txtTaxSal and the 4b, 4c and 337A deductions. txtTotalSal then
        ' adds txtTaxSal back by re-reading the formatted text.
        txt337Total.Text = Format(Val(Me.TxtFld1a.Text) + Val(Me.TxtFld1b.Text) + Val(Me.TxtFld1c.Text) - Val(Me.TxtFld2.Text), "0.00")
        Me.txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")
        ' TxtFld16 feeds this sum but is not in the Handles list, so a change to it alone does not
        ' refresh txtWholeTax here.
        Me.txtWholeTax.Text = Format(Val(Me.txtTaxDed.Text) + Val(Me.TxtFld16.Text) + Val(Me.TxtFld388A.Text), "0.00")


    End Sub
    ''' <summary>
    ''' TxtFld11, TxtFld10 and TxtFld13III are handled by both handlers, so one change runs both.
    ''' This one checks only LoadType, so CalcTaxDeposit and UpdateTDSDetails still run while
    ''' fetchingdata or pauseUpdate is set.
    ''' </summary>
    Public Sub txtTotalSal_textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld13III.TextChanged, TxtEcess.TextChanged, txtTotalSal.TextChanged
        If LoadType = True Then Exit Sub
        CalcTaxDeposit()
        UpdateTDSDetails()
    End Sub

End Class
