' Shows the section 80C deduction grid and keeps the salary computation boxes in step with one
' another. The button handler hides the other deduction panels, docks PnlChapVIA80C under its
' button and binds Dt80C to designer-defined grid columns. The shared TextChanged handler rebuilds
' a chain of totals from the input boxes on every edit, skipped while fetchingdata or pauseUpdate
' is set. It ends by calling CheckStandardDeductionCal.
Imports System.Data.SqlClient
Imports DataAccessLayer.Connection
Imports System.Data.OleDb
Imports Newtonsoft

Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles BtnOpenSection80C.Click
        Try

            Me.PnlChapterVIAOthers.Visible = False
            Me.PnlAllowances.Visible = False

            Me.PnlChapVIA80C.Visible = True
            ' Placing the panel directly below the button makes it open like a dropdown under the
            ' button.
            Me.PnlChapVIA80C.Top = BtnOpenSection80C.Top + BtnOpenSection80C.Height
            Me.PnlChapVIA80C.Size = New System.Drawing.Size(800, 204)
            Me.PnlChapVIA80C.Left = 0
            ' With auto-generation off, only the designer's columns appear, and the FieldName
            ' assignments below bind each one to a Dt80C field.
            DgvChapterVIA80C.AutoGenerateColumns = False
            DgvChapterVIA80C.DataSource = Dt80C
            ' Orgid, SalaryId and RowID stay bound but hidden.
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

            Me.PnlChapVIA80C.BringToFront()
            Me.DgvChapterVIA80C.Select()
            Me.DgvChapterVIA80C.Focus()

        Catch ex As Exception
            ' Any failure while laying out or binding the grid is reported only by this message
            ' box, and the panel may be left partly set up.
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub TxtFld7_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld7.KeyPress
        DecimalValidWithMinus(sender, e)
    End Sub

    Private Sub TxtFld1b_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFld1b.KeyUp
    End Sub

    Private Sub TxtFld1a_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld1a.TextChanged, TxtFld1b.TextChanged, TxtFld2.TextChanged, TxtFld4b.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged, TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld1c.TextChanged, TxtRebate.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, TxtSurcharge.TextChanged, txtTaxDed.TextChanged, txtTaxSal.TextChanged
        ' Skipping while data is fetched or updates are paused stops loaded values from being
        ' overwritten halfway through a fill.
        If fetchingdata = True Then Exit Sub
        If pauseUpdate Then Exit Sub

        Dim CalcValueStr As String, CalcValueDbl As Double

        ' Gross salary parts less deductions, with TxtFld4b limited to 5000. For example, 300000 -
        ' (10000 + min(7000, 5000) + 2500) gives 282500.
        CalcValueDbl = Val(Me.TxtFld1a.Text) + Val(Me.TxtFld1b.Text) + Val(Me.TxtFld1c.Text) + Val(Me.txtTaxSal.Text) - (Val(Me.TxtFld2.Text) + System.Math.Min(Val(Me.TxtFld4b.Text), 5000) + Val(Me.TxtFld4c.Text))
        If CalcValueDbl < 0 Then CalcValueDbl = 0

        ' TxtFld4b counts at most 5000 in the total above; the field itself is capped here.
        If Val(Me.TxtFld4b.Text) > 5000 Then
            ' This write and the writes to TxtFld6, TxtFld8, TxtFld10 and TxtFld11 raise this
            ' handler again, because those boxes are in its Handles list.
            Me.TxtFld4b.Text = 5000
            Me.TxtFld4b.Focus()
            Me.TxtFld4b.SelectAll()
        End If

        CalcValueStr = Format(CalcValueDbl, "0.00")
        Me.TxtFld6.Text = CalcValueStr

        If Val(Me.TxtFld6.Text) < 0 Then Me.TxtFld6.Text = "0"

        ' TxtFld8 adds TxtFld7 to the net figure. For example, 1000 + 282500 gives 283500.
        CalcValueStr = Format(Val(Me.TxtFld7.Text) + Val(Me.TxtFld6.Text), "0.00")
        Me.TxtFld8.Text = CalcValueStr

        ' TxtFld9I and TxtFld9II are not in the Handles list, so edits to them alone do not rerun
        ' this calculation.
        CalcValueStr = Format(Val(Me.TxtFld9I.Text) + Val(Me.TxtFld9II.Text), "0.00")
        Me.TxtFld10.Text = CalcValueStr


        ' Taxable total is TxtFld8 less TxtFld10, floored at zero. For example, 283500 - 150000
        ' gives 133500.
        CalcValueDbl = Val(Me.TxtFld8.Text) - Val(Me.TxtFld10.Text)
        If CalcValueDbl < 0 Then CalcValueDbl = 0
        CalcValueStr = Format(CalcValueDbl, "0.00")
        If roundoffsalflag Then
            ' Rounds to the nearest ten, with a remainder of exactly 5 going up. For example,
            ' 12344 becomes 12340, 12345 becomes 12350, and 12346 becomes 12350. The remainder
            ' check uses the whole value, so 12344.50 has remainder 4.5 and rounds down to 12340.
            CalcValueStr = IIf(Val(CalcValueStr) Mod 10 = 0, CalcValueStr, IIf(Val(CalcValueStr) Mod 10 > 0 And Val(CalcValueStr) Mod 10 < 5, Val(CalcValueStr) - Val(CalcValueStr) Mod 10, Val(CalcValueStr) - Val(CalcValueStr) Mod 10 + 10))
        End If
        Me.TxtFld11.Text = CalcValueStr

        ' Unlike the other results, this is not formatted to two decimals and is not floored at
        ' zero.
        Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))

        ' txt337Total leaves out txtTaxSal, and txtTotalSal adds it back.
        txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")
        txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")


        CheckStandardDeductionCal()

    End Sub


End Class
