' Maintains the GroupMaster table: a grid lists the groups, and a panel adds, edits or deletes one
' group at a time. The reserved group 99999 is never shown and cannot be edited or deleted.
' Get_GroupID is the shared refresh step: it reloads the grid, leaves edit mode and puts the next
' zero-padded id in the id box. Editflag, set by EditData, tells cmdsave whether to run an update
' or an insert. A caller may preset the shared Optionstring to open one group, or set FromOrg to
' run the form as an add-only dialog. Option Compare Text makes every "=" and "<>" string test
' below case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI
Imports DataAccessLayer

Public Class FrmAddGroup
    ''' <summary>
    ''' Latest GroupMaster query result; the grid is bound to it whenever groups exist.
    ''' </summary>
    Private tblGroup As DataTable
    ''' <summary>
    ''' Id proposed for the next insert, or the id of the preselected group, as written to
    ''' txtgroupId.
    ''' </summary>
    Private GroupID As String
    ''' <summary>
    ''' True only while the panel holds an existing row loaded by EditData; cmdsave reads it to
    ''' choose update over insert.
    ''' </summary>
    Private Editflag As Boolean = False
    ''' <summary>
    ''' Set by the caller before showing. In this mode the form opens in new mode, and it closes
    ''' with OK after an insert or with Cancel from CmdCancel.
    ''' </summary>
    Public FromOrg As Boolean = False
    ''' <summary>
    ''' Shared so a caller can set it before the form exists; Load clears it after the first
    ''' Get_GroupID, so later refreshes compute a fresh id instead.
    ''' </summary>
    Public Shared Optionstring As String

    Private Sub FrmAddGroup_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Get_GroupID must run while Optionstring is still set; only then is Optionstring cleared.
    ''' </summary>
    Private Sub FrmAddGroup_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Call Get_GroupID()
        If FromOrg = True Then
            cmdnew.PerformClick()
        End If
        Optionstring = ""
    End Sub
    ''' <summary>
    ''' With an empty table, it seeds the reserved 'Unassigned' row 99999, proposes 00001 and leaves
    ''' the grid unbound. Otherwise it binds the grid to every row except 99999.
    ''' </summary>
    Private Sub Get_GroupID()
        Editflag = False
        cmdDelete.Enabled = False
        tblGroup = ClsDLDataManager.getTable("select * from GroupMaster order by id", True, False)
        If tblGroup.Rows.Count = 0 Then
            GroupID = "00001"

            ClsDLDataManager.executequery("Insert into GroupMaster(id,Name) values('99999','Unassigned')", True)


        Else
            tblGroup = ClsDLDataManager.getTable("select * from GroupMaster where id<>'99999' order by id", True, False)
            DgGroup.DataSource = tblGroup
            DgGroup.AllowMultiColumnSorting = False
            ' Sets the widths of the id, name and category columns; for example, an 800-pixel grid
            ' gives 90, 195 and 195.
            DgGroup.Columns(0).Width = DgGroup.Width / 8 - 10
            DgGroup.Columns(1).Width = DgGroup.Width / 4 - 5
            DgGroup.Columns(2).Width = DgGroup.Width / 4 - 5
            If tblGroup.Rows.Count = 0 Then
                GroupID = "00001"
            Else
                ' The preset group is opened by scanning the grid for a matching id and passing
                ' that row to EditData.
                If Optionstring <> "" Then
                    GroupID = Optionstring
                    For i As Long = 0 To DgGroup.Rows.Count - 1
                        If DgGroup.Rows(i).Cells(0).Value = Optionstring Then
                            EditData(i)
                        End If
                    Next

                Else
                    ' Next id is the highest remaining ID plus one, left-padded with zeros to five
                    ' characters. For example, a maximum of 00042 gives 43, then "00043". Ids of
                    ' five or more digits get no padding. Leaving out 99999 keeps it from driving
                    ' the next id.
                    GroupID = CInt(CDbl(tblGroup.Compute("Max(ID)", "").ToString()) + 1)
                    Dim LenId As Integer = 5 - GroupID.Length
                    Dim str As String = String.Empty
                    For j As Integer = 1 To LenId
                        str = str + "0"
                    Next

                    GroupID = str & GroupID
                End If
            End If
        End If
        txtgroupId.Text = GroupID
    End Sub
    ''' <summary>
    ''' Ignores double-clicks on header rows (negative index) and clicks made when no row is
    ''' current.
    ''' </summary>
    Private Sub DgGroup_CellDoubleClick(sender As Object, e As GridViewCellEventArgs) Handles DgGroup.CellDoubleClick
        If e.RowIndex < 0 Then
            Return
        End If
        If DgGroup.CurrentRow Is Nothing Then Return
        Call EditData(e.RowIndex)
    End Sub
    ''' <summary>
    ''' Copies id, name, category and remarks from row iRow into the panel, switches the toolbar to
    ''' edit state, and marks Editflag so that save updates instead of inserting.
    ''' </summary>
    Private Sub EditData(ByVal iRow As Integer)
        If DgGroup.CurrentRow.Index < 0 Then Exit Sub
        txtgroupId.Text = DgGroup.Rows(iRow).Cells(0).Value.ToString()
        txtGroupName.Text = DgGroup.Rows(iRow).Cells(1).Value.ToString()
        txtGroupCategry.Text = DgGroup.Rows(iRow).Cells(2).Value.ToString()
        txtGroupRemark.Text = DgGroup.Rows(iRow).Cells(3).Value.ToString()
        cmdsave.Enabled = True
        cmdnew.Enabled = False
        CmdEdit.Enabled = False
        CmdCancel.Enabled = True
        CmdCancel.VisibleInStrip = True
        cmdDelete.Enabled = True
        PnlAdd.Visible = True
        Editflag = True
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub
    ''' <summary>
    ''' The id box is left alone because Get_GroupID always rewrites it.
    ''' </summary>
    Private Sub ClearAll()
        txtGroupName.Text = ""
        txtGroupCategry.Text = ""
        txtGroupRemark.Text = ""

    End Sub
    ''' <summary>
    ''' The form is cleared and a fresh id is generated before the panel opens. In FromOrg mode,
    ''' Cancel is hidden from the strip.
    ''' </summary>
    Private Sub btnnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnew.Click
        Editflag = False
        ClearAll()
        Get_GroupID()
        cmdsave.Enabled = True
        CmdCancel.Enabled = True
        CmdCancel.VisibleInStrip = True
        cmdnew.Enabled = False
        CmdEdit.Enabled = False
        If FromOrg = True Then
            CmdCancel.VisibleInStrip = False
        End If
        PnlAdd.Visible = True

    End Sub

    ''' <summary>
    ''' Name and category are required; remarks may be empty. Single quotes are doubled in every
    ''' value, so A'B becomes A''B inside the SQL literal.
    ''' </summary>
    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click

        If txtGroupName.Text = "" Then
            ShowMessage("Please enter Group Name", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        If txtGroupCategry.Text = "" Then
            ShowMessage("Please enter Group Category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Try
            If Editflag = True Then
                ' The reserved group is refused even if it has been loaded into the panel.
                If txtgroupId.Text.Trim = "99999" Then
                    ShowMessage("This group will not be edited", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                ' The update runs through executeTransaction as a one-statement list.
                Dim iQryList As New ArrayList
                iQryList.Add("update GroupMaster set Name='" & Replace(txtGroupName.Text.Trim, "'", "''") & "', Category='" & Replace(txtGroupCategry.Text.Trim, "'", "''") & "',Remarks='" & Replace(txtGroupRemark.Text.Trim, "'", "''") & "'  where id='" & Replace(txtgroupId.Text.Trim, "'", "''") & "'")
                ClsDLDataManager.executeTransaction(iQryList)
                iQryList = Nothing
                cmdsave.Enabled = False
                CmdCancel.Enabled = False
                CmdCancel.VisibleInStrip = False
                If DgGroup.CurrentRow.Index >= 0 Then cmdDelete.Enabled = True
                cmdnew.Enabled = True
                If DgGroup.CurrentRow.Index >= 0 Then CmdEdit.Enabled = False
                PnlAdd.Visible = False
                ClearAll()
                ShowMessage("Group update successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Call Get_GroupID()
            Else
                ' The insert uses the id shown in txtgroupId. On a False return nothing is reset
                ' and the panel stays open.
                If ClsDLDataManager.executequery("Insert into GroupMaster(id,Name,Category,Remarks) values('" & Replace(txtgroupId.Text.Trim, "'", "''") & "','" & Replace(txtGroupName.Text.Trim, "'", "''") & "','" & Replace(txtGroupCategry.Text.Trim, "'", "''") & "','" & Replace(txtGroupRemark.Text.Trim, "'", "''") & "')", True) Then
                    ' The new id is exposed through GrpCode so code outside this form can pick it
                    ' up.
                    GrpCode = txtgroupId.Text
                    cmdsave.Enabled = False
                    CmdCancel.Enabled = False
                    CmdCancel.VisibleInStrip = False
                    ShowMessage("Group Added successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Call Get_GroupID()
                    If DgGroup.CurrentRow.Index >= 0 Then cmdDelete.Enabled = True
                    cmdnew.Enabled = True
                    If DgGroup.CurrentRow.Index >= 0 Then CmdEdit.Enabled = False
                    ' In FromOrg mode the dialog ends here with OK, right after the insert.
                    If FromOrg = True Then
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                    PnlAdd.Visible = False
                    ClearAll()
                End If
            End If
        Catch ex As Exception
            ' Any failure is reported as two dialogs: the message, then the stack trace.
            ShowMessage(ex.Message, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            ShowMessage(ex.StackTrace, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click


        If DgGroup.CurrentRow Is Nothing Then Return
        ' Outside edit mode, the current grid row's id and name are copied into the boxes so the
        ' checks and queries below have values to use.
        If Editflag = False Then
            If DgGroup.CurrentRow.Index >= 0 Then
                txtgroupId.Text = DgGroup.Rows(DgGroup.CurrentRow.Index).Cells(0).Value.ToString()
                txtGroupName.Text = DgGroup.Rows(DgGroup.CurrentRow.Index).Cells(1).Value.ToString()
            End If
        End If
        Dim msg As String = String.Empty
        Dim IsDeletable As Boolean = True
        If DgGroup.CurrentRow.Index >= 0 Then
            If txtGroupName.Text = "" Then
                ShowMessage("Please select rows to delete", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' The reserved test reads the grid row itself, not the text box.
            If DgGroup.Rows(DgGroup.CurrentRow.Index).Cells(0).Value.ToString() = "99999" Then
                ShowMessage("This group will not be deleted", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            msg = "Are you sure to delete this group"

            ' The group counts as in use when any OrganizationMaster groupname starts with this
            ' id; any match blocks the delete.
            Dim dtorg As DataTable = ClsDLDataManager.getTable("select Groupname from OrganizationMaster where groupname like '" & Replace(txtgroupId.Text, "'", "''") & "%'", True, False)
            If dtorg.Rows.Count > 0 Then
                msg = "It is already being used in some organization you cann't delete"
                IsDeletable = False
            End If

            ' A blocked delete shows the reason and resets the form to its idle state without
            ' touching the database.
            If Not IsDeletable Then
                ShowMessage(msg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                Call ClearAll()
                Call Get_GroupID()
                cmdsave.Enabled = False
                CmdCancel.Enabled = False
                CmdCancel.VisibleInStrip = False
                If DgGroup.CurrentRow.Index >= 0 Then cmdDelete.Enabled = True
                cmdnew.Enabled = True
                If DgGroup.CurrentRow.Index >= 0 Then CmdEdit.Enabled = False
                PnlAdd.Visible = False
                Exit Sub
            Else
                ' Deletes by id only after the user answers Yes.
                If ShowMessage(msg, MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    If ClsDLDataManager.executequery("delete from GroupMaster where id='" & Replace(txtgroupId.Text, "'", "''") & "'", True) Then
                        If dtorg.Rows.Count > 0 Then
                            ClsDLDataManager.executequery("update OrganizationMaster set GroupName=null where groupname='" & Replace(dtorg.Rows(0)("groupname").ToString(), "'", "''") & "'", True)
                        End If
                        ShowMessage("Group Deleted successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Call ClearAll()
                        Call Get_GroupID()
                        cmdsave.Enabled = False
                        CmdCancel.Enabled = False
                        CmdCancel.VisibleInStrip = False
                        cmdDelete.Enabled = False
                        ' Delete stays enabled only if rows remain and one is current.
                        If DgGroup.RowCount > 0 Then
                            If DgGroup.CurrentRow.Index >= 0 Then cmdDelete.Enabled = True
                            If DgGroup.CurrentRow.Index >= 0 Then CmdEdit.Enabled = False
                        End If
                        cmdnew.Enabled = True
                    End If
                Else
                    ' Answering No simply refreshes the form.
                    Call ClearAll()
                    Call Get_GroupID()
                End If
            End If
        End If
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Closes the panel and restores the toolbar; Edit and Delete come back only when a row is
    ''' current. In FromOrg mode the dialog ends with Cancel.
    ''' </summary>
    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click

        cmdsave.Enabled = False
        CmdCancel.Enabled = False
        CmdCancel.VisibleInStrip = False
        cmdnew.Enabled = True
        If DgGroup.RowCount > 0 Then
            If DgGroup.CurrentRow.Index >= 0 Then cmdDelete.Enabled = True
            If DgGroup.CurrentRow.Index >= 0 Then CmdEdit.Enabled = True
        End If
        PnlAdd.Visible = False
        If FromOrg = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Suppresses the context menu only when it is opened from a row header cell.
    ''' </summary>
    Private Sub DgGroup_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles DgGroup.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DgGroup_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles DgGroup.CurrentRowChanged

        ' Edit and Delete are enabled only while the panel is hidden, so a row change during an
        ' add or edit does not alter the toolbar.
        If e.CurrentRow IsNot Nothing AndAlso e.CurrentRow.Index >= 0 And Not PnlAdd.Visible = True Then
            CmdEdit.Enabled = True
            cmdDelete.Enabled = True
        End If
    End Sub
    Private Sub CmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEdit.Click

        ' Only the first selected row is opened.
        For Each i As GridViewDataRowInfo In DgGroup.SelectedRows
            EditData(i.Index)
            Exit For
        Next
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED to the window's extended style, which makes Windows paint the form
        ' and its children with double buffering.
        Dim windowParamMask As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        windowParamMask = windowParamMask Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, windowParamMask)


        ' Add any initialization after the InitializeComponent() call.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Runs the name normalisation again when the box loses focus, in case the text was set without
    ''' a TextChanged pass.
    ''' </summary>
    Private Sub txtGroupName_LostFocus(sender As Object, e As System.EventArgs) Handles txtGroupName.LostFocus

        CheckIfKhetiBankSpelling()

    End Sub

    ''' <summary>
    ''' If the name starts with "KH" and contains "BANK", in any case, it is replaced by a fixed
    ''' upper-case bank name. Names shorter than two characters make Substring throw; the empty
    ''' Catch leaves them unchanged.
    ''' </summary>
    Public Sub CheckIfKhetiBankSpelling()
        Try
            If txtGroupName.Text.Substring(0, 2).ToUpper = "KH" And txtGroupName.Text.ToUpper.Contains("BANK") Then
                If txtGroupName.Text.ToUpper <> "KHETI BANK" Then
                    txtGroupName.Text = "KHETI BANK"
                End If
                If txtGroupName.Text.ToUpper = "KHETI BANK" Then
                    txtGroupName.Text = "KHETI BANK"
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Normalisation runs on every keystroke, so the replacement appears as soon as the pattern
    ''' matches.
    ''' </summary>
    Private Sub txtGroupName_TextChanged(sender As Object, e As EventArgs) Handles txtGroupName.TextChanged
        CheckIfKhetiBankSpelling()
    End Sub
End Class
