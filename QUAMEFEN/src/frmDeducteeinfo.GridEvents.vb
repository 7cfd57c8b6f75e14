' Event handlers for two Telerik grids on this form: a challan grid (DGChallanC3) and a deductee
' grid (DGDeducteeC3). Moving focus between the grids swaps which search controls are shown: the
' challan search set (lblSearch, cmbSearch, txtSearch, btnclear, btnGo) or the deductee search set
' (lblSearchDed, CboDeducteeSearch). The handlers share the form-level iRow, iCheck and cCheck
' fields. Most handlers leave btnModify disabled; only Enter in the deductee grid enables it.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI
Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Clears the add-new flag and hides btnCreateMaster before the form closes.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        btnCreateMaster.Visible = False
        bAddNew = False
        Me.Close()

    End Sub

    '    DGChallanC3_CellClick
    Private Sub DGChallanC3_CellClick(sender As Object, e As GridViewCellEventArgs) Handles DGChallanC3.CellClick
        ' Header-row clicks are ignored, so iRow only ever takes a data-row index.
        If TypeOf e.Row Is GridViewTableHeaderRowInfo Then Return
        ' iRow is also updated by CurrentRowChanged, so both mouse and keyboard moves keep it
        ' current.
        iRow = e.RowIndex
        CboDeducteeSearch.SelectedIndex = 0
        CboC3Section.SelectedIndex = -1
        SelectChallan(-1)
        btnModify.Enabled = False
        showbutton()
    End Sub

    Private Sub DGChallanC3_ContextMenuOpening(ByVal sender As Object, ByVal e As ContextMenuOpeningEventArgs) Handles DGChallanC3.ContextMenuOpening
        ' Only the row-header cell loses its context menu; other cells keep theirs.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DGChallanC3_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles DGChallanC3.CurrentRowChanged
        If e.CurrentRow IsNot Nothing Then
            iRow = e.CurrentRow.Index
        End If
    End Sub
    Private Sub DGChallanC3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGChallanC3.GotFocus
        CboDeducteeSearch.SelectedIndex = 0
        ' Mirrors DGDeducteeC3_GotFocus: hides the deductee search controls and restores the
        ' challan search controls.
        If lblSearchDed.Visible = True Then
            CboDeducteeSearch.Visible = False
            lblSearchDed.Visible = False
        End If
        If lblSearch.Visible = False Then
            lblSearch.Visible = True
            cmbSearch.Visible = True
            ' The text box, clear and Go buttons are shown only when a search field other than
            ' index 0 is picked.
            If cmbSearch.SelectedIndex > 0 Then
                txtSearch.Visible = True
                btnclear.Visible = True
                btnGo.Visible = True
            End If
        End If
        btnModify.Enabled = False
        showbutton()
    End Sub

    Private Sub DGChallanC3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGChallanC3.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            CboDeducteeSearch.SelectedIndex = 0
            btnModify.Enabled = False
            showbutton()
        End If
    End Sub

    Private Sub DGChallanC3_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DGChallanC3.KeyPress
        ' The Enter handling in KeyDown does not move focus; this KeyPress handler sends focus on
        ' to the deductee grid.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            DGDeducteeC3.Focus()
            btnModify.Enabled = False
            showbutton()
        End If
    End Sub
    Private Sub DGChallanC3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGChallanC3.KeyUp
        btnModify.Enabled = False
        showbutton()
    End Sub
    ''' <summary>
    ''' Syncs ChkSelectAll with column 0 of the deductee grid. iCheck marks any unchecked row and
    ''' cCheck marks any checked row.
    ''' </summary>
    Private Sub CheckSelect()
        DGDeducteeC3.Select()
        DGDeducteeC3.Focus()
        cCheck = False
        iCheck = False
        For i As Integer = 0 To DGDeducteeC3.Rows.Count - 1 Step 1
            If DGDeducteeC3.Rows(i).Cells(0).Value = False Then
                iCheck = True
            Else
                cCheck = True
            End If
        Next
        ' Example: with 3 rows and 2 of them checked, both flags are True, so the box is cleared
        ' and offers "Check All".
        If iCheck = True And cCheck = True Then
            ChkSelectAll.Checked = False
            ChkSelectAll.Text = "Check All"
            iCheck = False
        ElseIf iCheck = True And cCheck = False Then
            ChkSelectAll.Checked = False
            ChkSelectAll.Text = "Check All"
            iCheck = False
        Else
            iCheck = True
            ChkSelectAll.Checked = True
            ChkSelectAll.Text = "Clear"
            iCheck = False
        End If
    End Sub

    Private Sub DGDeducteeC3_CellClick(sender As Object, e As GridViewCellEventArgs) Handles DGDeducteeC3.CellClick
        If TypeOf e.Row Is GridViewTableHeaderRowInfo Then Return
        ' Column 0 is a check column: its value is flipped by hand, then CheckSelect updates the
        ' select-all box.
        If e.ColumnIndex = 0 Then
            If DGDeducteeC3.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True Then
                DGDeducteeC3.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False
            Else
                DGDeducteeC3.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
            End If
            CheckSelect()
        End If
        ' Runs on every non-header click, including clicks that toggle the check column.
        SelectDeducteeDoubleClick()
    End Sub

    Private Sub DGDeducteeC3_CellDoubleClick(sender As Object, e As GridViewCellEventArgs)
        If TypeOf e.Row Is GridViewTableHeaderRowInfo Then Return
        SelectDeducteeDoubleClick()
    End Sub
    Private Sub DGDeducteeC3_ContextMenuOpening(ByVal sender As Object, ByVal e As ContextMenuOpeningEventArgs) Handles DGDeducteeC3.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DGDeducteeC3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGDeducteeC3.GotFocus
        If lblSearch.Visible = True Then
            lblSearch.Visible = False
            cmbSearch.Visible = False
            txtSearch.Visible = False
            btnclear.Visible = False
            btnGo.Visible = False
            lblSearchDed.Visible = True
            CboDeducteeSearch.Visible = True
        End If
        btnModify.Enabled = False
    End Sub

    Private Sub DGDeducteeC3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGDeducteeC3.KeyDown
        ' Enter enables btnModify and moves focus to it; this is the only place in the file that
        ' enables it.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            btnModify.Enabled = True
            btnModify.Select()
        End If
    End Sub

    ''' <summary>
    ''' Any key released in the deductee grid, such as an arrow move, re-runs
    ''' SelectDeducteeDoubleClick and leaves btnModify disabled.
    ''' </summary>
    Private Sub DGDeducteeC3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGDeducteeC3.KeyUp
        SelectDeducteeDoubleClick()
        btnModify.Enabled = False
    End Sub
End Class
