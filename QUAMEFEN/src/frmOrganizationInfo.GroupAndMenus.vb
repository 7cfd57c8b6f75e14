' Event handlers for the organization form: they manage the group combo and its add/edit dialog,
' the TAN clipboard menu, the grid context menus, the error and warning navigation grids, the
' validation panel toggle and the deductor registration dialog. Row deletions in the
' authorised-person and bank grids are recorded by overwriting entries in the shared arrays
' AuthPerson and BSRCode and by raising the DAuth and DBank flags. Option Compare Text makes every
' string "=" here case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports System.Drawing.Bitmap
Imports System.ComponentModel
Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub btnAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddGroup.Click
        GrpCode = ""
        Try
            ' Optionstring is set through the type, not an instance, before the dialog is created.
            ' With nothing selected, SelectedItem is Nothing and the exception is ignored, so
            ' Optionstring keeps its previous value.
            FrmAddGroup.Optionstring = cmbGroup.SelectedItem.Value.ToString
        Catch ex As Exception

        End Try
        Dim objF As New FrmAddGroup
        objF.FromOrg = True
        objF.StartPosition = FormStartPosition.CenterScreen

        If objF.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' UNION drops duplicates, so the blank row appears once. Each other row shows as
            ' id-name, e.g. ID "00012" with name "Retail" shows "00012-Retail". The id '99999' row
            ' is excluded.
            fillCombo(cmbGroup, "Select '' As ID, '' As GrpName From GroupMaster UNION select ID, id + '-' + name as GrpName from GroupMaster where id <> '99999'", "ID", "GrpName")
            cmbGroup.SelectedValue = GrpCode
        Else
            ' The list is reloaded after a cancel too, but the previous selection is not restored.
            fillCombo(cmbGroup, "Select '' As ID, '' As GrpName From GroupMaster UNION select ID, id + '-' + name as GrpName from GroupMaster where id <> '99999'", "ID", "GrpName")
        End If
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Me.txtTAN.Copy()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        txtTAN.Paste()
    End Sub

    Private Sub dgvBankDetails_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles dgvBankDetails.ContextMenuOpening
        ' Only the row header menu is suppressed; data cells keep their context menu.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvBankDetails_UserAddedRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles dgvBankDetails.UserAddedRow
        ' The "IsNew" tag sets user-added rows apart from rows loaded into the grid.
        e.Row.Tag = "IsNew"
    End Sub

    Private Sub dgvForm16A_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles dgvForm16A.CellEditorInitialized
        Dim editor As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
        If editor IsNot Nothing Then
            Dim editorElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)
            ' Removing both handlers before adding them keeps at most one subscription per editor
            ' element when this event fires again for the same element.
            RemoveHandler editorElement.TextChanged, AddressOf txtTAN_TextChanged
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxForm16A_KeyPress
            ' Only column 3 gets the TextChanged handler that txtTAN also uses; every column gets
            ' the key filter.
            If e.ColumnIndex = 3 Then
                AddHandler editorElement.TextChanged, AddressOf txtTAN_TextChanged
            End If
            AddHandler editorElement.KeyPress, AddressOf txtBoxForm16A_KeyPress
        End If
    End Sub

    Private Sub dgvAuthorised_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles dgvAuthorised.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvAuthorised_UserAddedRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles dgvAuthorised.UserAddedRow
    End Sub

    Private Sub RadPanel5_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RadPanel5.MouseClick
        ' Toggles the validation panel and swaps the background image to match its state.
        If PnlValidation.Visible = True Then
            PnlValidation.Visible = False
            RadPanel5.BackgroundImage = My.Resources.PnlRightWhite
        Else
            PnlValidation.Visible = True
            RadPanel5.BackgroundImage = My.Resources.PnlRightTopWhite
        End If

    End Sub

    Private Sub frmOrganizationInfo_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The panel starts hidden each time the form is shown.
        PnlValidation.Visible = False
        RadPanel5.BackgroundImage = My.Resources.PnlRightWhite
    End Sub

    Private Sub dgvAuthorised_UserDeletingRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles dgvAuthorised.UserDeletingRow
        ' For each row being deleted, any array entry whose trimmed text equals cell 3 is
        ' overwritten with "Delete". The loop stops at Length - 2, so the last element is never
        ' checked. Example: {"abc ", "X", ""} and cell 3 "ABC" gives index 0 = "Delete". DAuth is
        ' set even when nothing matched.
        For Each row As GridViewDataRowInfo In e.Rows
            Dim i As Int32
            For i = 0 To AuthPerson.Length - 2
                If AuthPerson(i).Trim = dgvAuthorised.Rows(row.Index).Cells(3).Value Then
                    AuthPerson(i) = "Delete"
                End If
            Next
            DAuth = True
        Next

    End Sub
    Private Sub dgvBankDetails_UserDeletingRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles dgvBankDetails.UserDeletingRow
        ' Same marking as the authorised grid, applied to BSRCode with the DBank flag.
        For Each row As GridViewDataRowInfo In e.Rows
            Dim i As Int32
            For i = 0 To BSRCode.Length - 2
                If BSRCode(i).Trim = dgvBankDetails.Rows(row.Index).Cells(3).Value Then
                    BSRCode(i) = "Delete"
                End If
            Next
            DBank = True
        Next

    End Sub

    Private Sub DgvError_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvError.CellDoubleClick

        ' Header rows report a negative RowIndex and are ignored.
        If Not e.RowIndex > -1 Then
            Exit Sub
        End If
        If DgvError.RowCount > 0 Then
            ' Passes the text of the cell to the right of the clicked one to Setfocus.
            Setfocus(DgvError.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value.ToString)
        End If

    End Sub

    Private Sub DgvWarning_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvWarning.CellDoubleClick

        If Not e.RowIndex > -1 Then
            Exit Sub
        End If
        If DgvWarning.RowCount > 0 Then
            ' Same navigation as the error grid.
            Setfocus(DgvWarning.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value.ToString)
        End If
    End Sub

    Private Sub DgvError_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvError.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvForm16_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles dgvForm16.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvForm16A_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles dgvForm16A.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DgvWarning_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvWarning.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub cmbGroup_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbGroup.SelectedIndexChanged
        ' The literal "System.Data.DataRowView" text counts as empty, so the button shows ADD; any
        ' other text shows EDIT.
        If cmbGroup.Text.Trim = "" Or cmbGroup.Text = "System.Data.DataRowView" Then
            btnAddGroup.Text = "ADD"
        Else
            btnAddGroup.Text = "EDIT"

        End If
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Dim iLoop As Int32
        ' Opens the registration dialog modally up to four times. It stops after the first showing
        ' in which the shared FrmTracesNewSelenium.IsFormShownError is False.
        For iLoop = 0 To 3
            Dim objRecon As New FrmTracesNewSelenium()
            objRecon.NavigateUrl = "https://www.tdscpc.gov.in/app/dedregs1.xhtml?type=deductor"
            objRecon.tOrgidP = My.Settings.gCurrentOrgID
            objRecon.ReqType = 11
            objRecon.FinYear = Convert.ToString(gCurrentFinyear)
            objRecon.Qtr = Convert.ToString(gCurrentQuarter)
            objRecon.FormType = ""
            ' The TAN is passed trimmed and upper-cased.
            objRecon.TanNo = txtTAN.Text.Trim.ToUpper
            objRecon.ProcessFor = "RegisterTAN"
            objRecon.ShowDialog(Me)
            If FrmTracesNewSelenium.IsFormShownError = False Then
                Exit For
            End If
        Next


    End Sub

    Private Sub txtCountryName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCountryName.TextChanged
        Try
            ' Copies the text into objOrg on every change; any exception is ignored.
            objOrg.OCountryName = txtCountryName.Text.Trim
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtGstinNo_TextChanged(sender As Object, e As EventArgs) Handles txtGstinNo.TextChanged

    End Sub
    Private Function GetStateNameOrgInfo(ByVal SysCode As Integer) As String
        ' SysCode is an Integer, so only digits are concatenated into the query. For example, 27
        ' looks up the PickCode row with Pickcode=4 and Order1=27 and returns its Text value.
        Return ClsDLDataManager.GetScalarValue("SELECT Text from PickCode WHERE Pickcode=4 AND Order1=" & SysCode & " ")
    End Function
End Class
