' Builds and shows the pension form's sub-panels and recalculates its income figures. The
' allowances and Chapter VI-A 80C handlers work the same way: each hides the other panels, shows
' its own, binds a grid to a form-level table (DTAllow or Dt80C), and maps the designer-defined
' columns onto that table's fields. The TextChanged handler recomputes a chain of dependent totals
' whenever any listed box changes. It exits while fetchingdata or pauseUpdate is set, so bulk
' loads do not trigger partial recalculation. Option Compare Text makes the string comparisons
' here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Header
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmPensionDetails2021Revised
    Inherits RadForm

    ''' <summary>
    ''' Only one of the three panels is visible at a time. The panel is pinned to the left edge at
    ''' 800x200 and brought to the front.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(sender As Object, e As EventArgs)
        Try
            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = True

            PnlAllowances.BringToFront()
            PnlAllowances.Left = 0
            PnlAllowances.Size = New Size(800, 200)

            ' With AutoGenerateColumns off, the grid shows only its predefined columns. Each
            ' column gets data only through the FieldName set below, which maps column keys such
            ' as "Salaryid" to table fields such as "SalaryId".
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



            ' These casts require AllAmt to be a GridViewDecimalColumn. Minimum 0 stops negative
            ' allowance amounts from being entered through the editor.
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight
            If DGVAllowances.RowCount > 0 Then
                For iRow As Integer = 0 To DGVAllowances.RowCount - 1
                    ' Only the "other exemption under section 10" row lets the user type its own
                    ' description and section. Every other row keeps those two cells read-only.
                    ' Because of Option Compare Text, a case difference in the stored text still
                    ' matches.
                    If DGVAllowances.Rows.Item(iRow).Cells("ExemptSection").Value.ToString() = "Amount of any other exemption under section 10" Then
                        DGVAllowances.Rows.Item(iRow).Cells("AllDesc").ReadOnly = False
                        DGVAllowances.Rows.Item(iRow).Cells("Section").ReadOnly = False
                    Else
                        DGVAllowances.Rows.Item(iRow).Cells("AllDesc").ReadOnly = True
                        DGVAllowances.Rows.Item(iRow).Cells("Section").ReadOnly = True
                    End If


                Next
            End If
            DGVAllowances.Select()
            DGVAllowances.Focus()

        Catch ex As Exception
            ' Any failure above, such as an unknown column key or an empty ExemptSection cell,
            ' lands here. The panel may then be left only partly configured.
            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles BtnOpenSection80C.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PnlChapVIA80C.Visible = True

            ' The panel opens directly below its button. For example, a button at Top 40 with
            ' Height 25 places the panel at Top 65.
            PnlChapVIA80C.Top = BtnOpenSection80C.Top + BtnOpenSection80C.Height
            PnlChapVIA80C.Size = New Size(800, 204)
            PnlChapVIA80C.Left = 0

            DgvChapterVIA80C.AutoGenerateColumns = False
            DgvChapterVIA80C.DataSource = Dt80C

            ' The org, salary and row id columns stay bound but hidden, so they travel with each
            ' row without being shown.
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
    ''' Key filtering is handed to the shared DecimalValidWithMinus routine, so this box accepts the
    ''' minus sign.
    ''' </summary>
    Private Sub TxtFld7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFld7.KeyPress
        DecimalValidWithMinus(sender, e)
    End Sub

    Private Sub TxtFld1b_KeyUp(sender As Object, e As KeyEventArgs)
    End Sub
    ''' <summary>
    ''' TxtFld6, TxtFld8, TxtFld10 and TxtFld11 are written by this handler and are also in its
    ''' Handles list. Each write can therefore run the handler again before the current pass
    ''' finishes.
    ''' </summary>
    Private Sub TxtFld1a_TextChanged(sender As Object, e As EventArgs) Handles TxtFld1a.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged, TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged, TxtFld10.TextChanged, TxtRebate.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, TxtSurcharge.TextChanged, TxtFld337A.TextChanged, txtOtherSource1922B.TextChanged
        If fetchingdata Or pauseUpdate Then Exit Sub
        CheckStandardDeductionCal()
        Dim sVal As String
        ' '1(a)
        Dim dtot6 As Double
        ' Val reads only the leading numeric part of the text and gives 0 for blank text. For
        ' example, 500000 − (50000 + 2500) gives 447500.00, and any negative result is floored to
        ' 0.
        dtot6 = Val(TxtFld1a.Text) - (Val(TxtFld337A.Text) + Val(TxtFld4c.Text))
        If dtot6 < 0.0 Then dtot6 = 0.0
        sVal = Format(dtot6, "0.00")
        '6-17
        TxtFld6.Text = sVal
        If Val(TxtFld6.Text) < 0 Then TxtFld6.Text = "0"
        '17
        sVal = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
        TxtFld8.Text = sVal
        '10 - 18
        sVal = Format(Val(TxtFld9I.Text) + Val(TxtFld9II.Text), "0.00")
        TxtFld10.Text = sVal
        '11 -19
        Dim dt As Double
        ' 11 is 8 minus 10, floored at 0. For example, 446500 − 200000 gives 246500.00.
        dt = Val(TxtFld8.Text) - Val(TxtFld10.Text)
        If dt < 0 Then
            dt = 0
        End If
        sVal = Format(dt, "0.00")
        If roundoffsalflag Then
            ' Rounds to the nearest ten, with a remainder of exactly 5 rounding up. For example,
            ' 1234.00 becomes 1230, 1235.00 becomes 1240, 1236.00 becomes 1240, and 1234.50
            ' becomes 1230 because its remainder of 4.5 is below 5. The rounded result loses the
            ' "0.00" format.
            sVal = IIf(Val(sVal) Mod 10 = 0, sVal, IIf(Val(sVal) Mod 10 > 0 And Val(sVal) Mod 10 < 5, Val(sVal) - Val(sVal) Mod 10, Val(sVal) - Val(sVal) Mod 10 + 10))
        End If
        TxtFld11.Text = sVal
        ' The tax after rebate is 12 minus the rebate, floored at 0. For example, 12500 − 12500
        ' gives 0.
        txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
    End Sub
End Class
