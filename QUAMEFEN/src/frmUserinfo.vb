' Manages application user accounts from a Telerik grid: listing users, creating them, editing a
' user's group, security question and password, deleting a user after the password is re-entered,
' and a separate change-password panel. load1 binds the grid and renames its columns, and the
' other handlers read the chosen row through SelectedRows(0) by those names. The flag field
' records the action the toolbar last started, and ttipOk_Click dispatches on it. Values to save
' are copied into General's shared U_ members before General.SaveUser or General.UpdateUser is
' called. Option Compare Text makes every = and <> string comparison in this file
' case-insensitive, including the password and "Admin" checks.
Option Compare Text

#Region "Imports"
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
#End Region

#Region "Class frmUserinfo"
Public Class frmUserinfo
#Region "Variable Declarations"

#Region "Private Variables"
    ''' <summary>
    ''' Pending action read by ttipOk_Click: 1 is create (ttipCreateuser_click), 2 is delete
    ''' (ToolStripButton3_Click), 4 is edit or password change (Show_SelectedUser and
    ''' ttipChangepassword_Click). At its starting value of 0, pressing OK only shows "Password is
    ''' not correct".
    ''' </summary>
    Private flag As Integer = 0
    ''' <summary>
    ''' Access level taken from the group radio buttons (RadioButton1 gives 0, RadioButton2 gives 1,
    ''' RadioButton3 gives 2), later written to General.U_AccessLevel.
    ''' </summary>
    Private userType As Integer = 0
    ''' <summary>
    ''' True when the panel works on the selected grid row, so AddUserInfoToProperties reuses that
    ''' row's Userid; False makes it generate a new Guid for a new user.
    ''' </summary>
    Private IsEdit As Boolean = False
    ''' <summary>
    ''' When True, AddUserInfoToProperties saves the new-password box instead of txtpassword; set
    ''' only after the current password has been verified in ttipChangepassword_Click.
    ''' </summary>
    Private ChangePassword As Boolean = False
    ''' <summary>
    ''' Stored password of the selected user, cached by RefreshAndChangePswd(0) so
    ''' TlsChngePswdSave_Click can compare the typed old password against it.
    ''' </summary>
    Private OldPswd As String
#End Region

#End Region

#Region "Subs And Functions"

    Public Sub FormSize()
        ' Pins the form one pixel from the top-left corner of its container.
        Me.Top = 1 : Me.Left = 1
    End Sub

    Private Sub frmUserinfo_Disposed(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles Me.Disposed
    End Sub

    Private Sub frmUserinfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' load1 runs before the enable flags below, so the txtpassword and txtUsername settings
        ' here override the enabled state load1 leaves.
        ChangeBackGroundImage(Me)
        load1()
        FormSize()

        '------------- Setup Help Text telerik Property changed 09.06.2011 -------------
        HelpProvider1.SetHelpString(Me.txtpassword, "Enter the Password")
        HelpProvider1.SetHelpString(Me.txtUsername, "User Name")
        HelpProvider1.SetHelpString(Me.txtRePassword, "Re-Enter the Password")
        HelpProvider1.SetHelpString(Me.txtcngepassword, "Enter the New Password")
        HelpProvider1.SetHelpString(Me.txtcngerepassword, "Re-Enter the New Password")

        With DataGridView1
            .Width = Me.Width
            ' Sizes the grid to the primary screen's height less 137 pixels, e.g. 1080 - 137 =
            ' 943, whatever the form's own height is.
            .Height = Screen.PrimaryScreen.Bounds.Height - 137
        End With

        ' Both boxes stay disabled until a toolbar action turns them on, so nothing can be typed
        ' before create, edit or delete is chosen.
        txtpassword.Enabled = False : txtUsername.Enabled = False
        CmbSecurity.SelectedIndex = 0
    End Sub

    Public Sub load1()
        Dim getAllUser As String
        ' The query text is built once to test whether a table comes back; the grid is then bound
        ' to a second fetch of the same query.
        getAllUser = ReturnQueryStr("GetUserName", "", "", "", "", "", False, "")
        Dim tbl As System.Data.DataTable
        tbl = getTable(getAllUser, True, False)

        ' When getTable returns Nothing the grid and the input panels keep their current state.
        If IsNothing(tbl) = False Then
            ' Clearing the data source and the columns first lets the grid regenerate columns from
            ' the new table, so the renames below always find the original column names.
            DataGridView1.DataSource = Nothing
            DataGridView1.Columns.Clear()
            DataGridView1.DataSource = getTable(ReturnQueryStr("GetUserName", "", "", "", "", "", False, ""), True, False)
            RadioButton1.Checked = True
            DataGridView1.SelectionMode = GridViewSelectionMode.FullRowSelect
            txtUsername.Text = ""
            txtpassword.Text = ""
            txtRePassword.Text = ""
            txtcngepassword.Text = ""
            txtcngerepassword.Text = ""
            Panel1.Visible = False
            Panel2.Visible = False
            txtpassword.Enabled = True : txtRePassword.Enabled = True
            gbxGroup.Enabled = True

            ' The renamed columns are what the rest of the form reads: Cells("UserName") in
            ' Show_SelectedUser and ToolStripButton3_Click depends on this step.
            DataGridView1.Columns("LoginId").HeaderText = "UserName"
            DataGridView1.Columns("LoginId").Name = "UserName"
            DataGridView1.Columns("UserType").HeaderText = "UserGroup"
            DataGridView1.Columns("UserType").Name = "UserGroup"
            DataGridView1.Columns("Userid").IsVisible = False
            DataGridView1.Columns("AccessLevel").IsVisible = False
            DataGridView1.Columns("LGPAssword").IsVisible = False
            ' Selecting row 0 gives SelectedRows(0) a row to return for the edit, delete and
            ' change-password handlers; an empty grid leaves nothing selected.
            If DataGridView1.Rows.Count > 0 Then DataGridView1.Rows(0).IsSelected = True
        End If
    End Sub

    Private Sub DataGridView1_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DataGridView1.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            ' Stops a shortcut menu from being shown for the GridRowHeaderCellElement instance.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens it for editing, the same as ttipeditselecteduser_Click except
    ''' that focus is not moved to the password box.
    ''' </summary>
    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        IsEdit = True
        ttipChangepassword.Visibility = Telerik.WinControls.ElementVisibility.Hidden
        ' A General object is built from this form's name and the selected row's Userid before the
        ' row is shown for editing.
        Dim ObjGeneral As New General(Me.Name, DataGridView1.SelectedRows(0).Cells("Userid").Value)
        Show_SelectedUser("Edit")
        ttipChangepassword.Visibility = Telerik.WinControls.ElementVisibility.Hidden
    End Sub

    ''' <summary>
    ''' Copies the panel's fields into General's shared U_ members so that General.SaveUser or
    ''' General.UpdateUser can save them. Passing "Delete" also builds a General object for the
    ''' selected row first.
    ''' </summary>
    Private Sub AddUserInfoToProperties(Optional ByVal whataction As String = "")

        If UCase(whataction) = UCase("Delete") Then
            Dim ObjGeneral As New General(Me.Name, DataGridView1.SelectedRows(0).Cells("Userid").Value)
        End If

        ' Edit and delete keep the selected row's id; a new user gets a fresh Guid string such as
        ' "3f2504e0-4f89-11d3-9a0c-0305e82c3301".
        If IsEdit = True Then
            General.U_UserID = DataGridView1.SelectedRows(0).Cells("Userid").Value
        ElseIf IsEdit = False Then
            General.U_UserID = Convert.ToString(Guid.NewGuid)
        End If
        General.U_LoginID = txtUsername.Text.Trim()
        If ChangePassword Then
            General.U_LGPassword = txtcngepassword.Text.Trim()
        Else
            General.U_LGPassword = txtpassword.Text.Trim()
        End If
        ' userType is already an Integer, so Val only converts it to Double before it is assigned;
        ' e.g. RadioButton3 gives 2.
        General.U_AccessLevel = Val(userType)
        General.U_QuestIndex = CmbSecurity.SelectedIndex
        General.U_QuestAns = txtSecAns.Text.Trim
    End Sub

    ''' <summary>
    ''' Starts the create flow: flag 1, a cleared and enabled panel, and IsEdit and ChangePassword
    ''' reset so the save uses a new Guid and txtpassword.
    ''' </summary>
    Private Sub ttipCreateuser_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttipCreateuser.Click
        IsEdit = False : ChangePassword = False
        Dim ObjGeneral As New General(Me.Name, Convert.ToString(Guid.NewGuid))

        ' Centres Panel1 inside RadPanel1. For example, with widths 801 and 300, 400.5 - 150 =
        ' 250.5 is rounded to an even Integer, giving 250.
        Panel1.Left = (Me.RadPanel1.Width / 2) - (Panel1.Width / 2)
        Panel1.Top = (Me.RadPanel1.Height / 2) - (Panel1.Height / 2)

        Panel1.Visible = True
        '--- Aded 09.06.2011
        gbxGroup.Enabled = True
        ttipChangepassword.Visibility = Telerik.WinControls.ElementVisibility.Hidden
        txtUsername.Text = ""
        txtpassword.Enabled = True : txtRePassword.Enabled = True
        txtpassword.Text = "" : txtRePassword.Text = ""
        CmbSecurity.SelectedIndex = 0
        txtSecAns.Text = ""
        txtUsername.Enabled = True

        txtUsername.Focus()
        ' flag is set after the fields are cleared, so ttipOk_Click takes the insert path with
        ' duplicate checking in rec1.
        flag = 1
        RadioButton1.Checked = True
        txtpassword.Visible = True
        txtRePassword.Visible = True
        txtUsername.Focus()
    End Sub

    ''' <summary>
    ''' Confirms the current password before opening the new-password panel (Panel2) and setting
    ''' flag 4. A user whose stored password is DBNull goes straight to Panel2 without the check.
    ''' </summary>
    Private Sub ttipChangepassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttipChangepassword.Click
        If IsDBNull(DataGridView1.SelectedRows(0).Cells("LGPassword").Value) = False Then
            ' The typed password and its repeat must match before they are compared with the
            ' stored value; a mismatch only shows a message.
            If Not txtpassword.Text = txtRePassword.Text Then
                ShowMessage("Password or Re-Enter password is not correct", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            ElseIf txtpassword.Text = Convert.ToString(DataGridView1.SelectedRows(0).Cells("LGPassword").Value) Then
                flag = 4
                Panel2.Visible = True
                txtpassword.Enabled = False : txtRePassword.Enabled = False : ChangePassword = True
                txtpassword.Enabled = True : txtUsername.Enabled = True
            ElseIf Not txtpassword.Text = Convert.ToString(DataGridView1.SelectedRows(0).Cells("LGPassword").Value) Then
                ShowMessage("Password is not correct", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Else
            ' With no stored password, ChangePassword is not set here, so it keeps whatever value
            ' it had before.
            flag = 4
            Panel2.Visible = True
            txtpassword.Enabled = False : txtRePassword.Enabled = False
        End If
        ' Runs after every branch, including the error messages: both entry boxes are emptied and
        ' the new-password boxes are enabled.
        txtpassword.Text = "" : txtRePassword.Text = "" : txtcngepassword.Enabled = True : txtcngerepassword.Enabled = True
    End Sub

    ''' <summary>
    ''' All three radio buttons share this handler; the first checked button in the order 1, 2, 3
    ''' decides userType.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, _
                                                                                                               RadioButton2.CheckedChanged, _
                                                                                                               RadioButton3.CheckedChanged
        If RadioButton1.Checked Then
            userType = 0
        ElseIf RadioButton2.Checked Then
            userType = 1
        ElseIf RadioButton3.Checked Then
            userType = 2
        End If

    End Sub

    ''' <summary>
    ''' Validates the shared fields, then runs the action chosen by flag. Any exception is shown as
    ''' an error message instead of propagating.
    ''' </summary>
    Private Sub ttipOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttipOk.Click
        Try

            ' Trimmed comparisons: a name of only spaces counts as blank, and "abc " matches "abc"
            ' in the re-entry check.
            If Trim(txtUsername.Text) = "" Then
                ShowMessage("User name cannot be blank", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return
            ElseIf Trim(txtpassword.Text) <> Trim(txtRePassword.Text) Then
                ShowMessage("Password and Re-enter password are not same.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return
            End If

            If flag = 1 Then
                'Insert
                If Not rec1() Then
                    Exit Sub
                ElseIf txtpassword.Text = "" Then
                    ' A blank password still creates the user only if the user answers Yes;
                    ' InsertValue then shows the result message and reloads.
                    Dim passwordAlert As DialogResult = ShowMessage("Password is blank.Do u want to continue..", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    If passwordAlert = DialogResult.Yes Then
                        AddUserInfoToProperties("")
                        InsertValue()
                        load1()
                    End If
                Else
                    ' This path calls SaveUser directly, so no message is shown and load1 runs
                    ' whatever SaveUser returns.
                    AddUserInfoToProperties("")
                    General.SaveUser("")
                    load1()
                End If

            ElseIf flag = 2 Then
                'Delete

                Dim LGPassword2 As String
                ' Deletion needs the selected user's stored password typed again; it is fetched
                ' fresh by Userid rather than read from the grid's hidden column.
                LGPassword2 = Convert.ToString(GetScalarValue(ReturnQueryStr("ReturnLGPassword", Convert.ToString(DataGridView1.SelectedRows(0).Cells("Userid").Value), "", "", "", "", False, "")))
                If LGPassword2 = txtpassword.Text Then
                    ' IsEdit is forced True so AddUserInfoToProperties keeps the selected row's id
                    ' instead of generating one.
                    IsEdit = True
                    AddUserInfoToProperties("Delete")
                    ' UpdateUser is called with True on the delete path and with False on every
                    ' update path in this form.
                    If General.UpdateUser(Convert.ToString(DataGridView1.SelectedRows(0).Cells("UserID").Value), True) Then
                        ShowMessage("Record has been successfully deleted", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Panel1.Visible = False
                        load1()
                    Else
                        ShowMessage("Cannot delete User.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Panel1.Visible = False
                        load1()
                    End If
                Else
                    ShowMessage("Password is not correct", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    txtpassword.Text = ""
                    txtRePassword.Text = ""
                End If

            ElseIf flag = 4 Then
                'Password Change
                If Panel2.Visible = True Then
                    ' Only the new password and its repeat are compared; the old password was
                    ' checked in ttipChangepassword_Click before Panel2 was shown.
                    If (txtcngepassword.Text <> txtcngerepassword.Text) Then
                        ShowMessage("Password are Not same", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    Else
                        AddUserInfoToProperties("")
                        If General.UpdateUser(Convert.ToString(DataGridView1.SelectedRows(0).Cells("Userid").Value), False) Then
                            ShowMessage("Record has been successfully Updated ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            Panel1.Visible = False
                            Panel2.Visible = False
                            txtUsername.Enabled = True
                            load1()
                        Else
                            ShowMessage("Cannot update User.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                    End If
                Else
                    ' Edit without a password change: a non-empty stored password must be typed in
                    ' txtpassword before the group and security question are saved.
                    Dim LGPassword2 As String
                    LGPassword2 = GetScalarValue(ReturnQueryStr("ReturnLGPassword", Convert.ToString(DataGridView1.SelectedRows(0).Cells("Userid").Value), "", "", "", "", False, ""))
                    If LGPassword2 <> "" Then
                        If txtpassword.Text = LGPassword2 Then
                            AddUserInfoToProperties("")
                            UpdateValue()
                        Else
                            ShowMessage("Wrong Password", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            txtpassword.Text = "" : txtRePassword.Text = ""
                        End If
                    Else
                        AddUserInfoToProperties("")
                        UpdateValue()
                    End If
                End If
            Else
                ' Reached when no action has been started (flag still 0).
                ShowMessage("Password is not correct", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Saves an edit through General.UpdateUser using the selected row's Userid. On success it
    ''' closes both panels and reloads; on failure the panels stay open with the values typed.
    ''' </summary>
    Private Sub UpdateValue()
        If General.UpdateUser(Convert.ToString(DataGridView1.SelectedRows(0).Cells("Userid").Value), False) Then
            ShowMessage("User has been updated", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Panel1.Visible = False : Panel2.Visible = False
            txtUsername.Enabled = True
            load1()
        Else
            ShowMessage("Can't update User.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Creates the user through General.SaveUser with the values AddUserInfoToProperties set. On
    ''' success it closes both panels and reloads the grid.
    ''' </summary>
    Private Sub InsertValue()
        If General.SaveUser("") Then
            ShowMessage("User has been created", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Panel1.Visible = False : Panel2.Visible = False
            txtUsername.Enabled = True
            load1()
        Else
            ShowMessage("Cannot create User. Try after Some Time", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes and trims so the text can sit inside a SQL string literal, e.g. "
    ''' O'Neil " becomes "O''Neil".
    ''' </summary>
    Private Function GetText(ByVal str As String) As String
        Return Trim(str.Replace("'", "''"))
    End Function

    ''' <summary>
    ''' Returns True only when the name is non-empty and the count query for that login finds no
    ''' match. A count of 1 or more shows a message, clears the name and refocuses it.
    ''' </summary>
    Private Function rec1() As Boolean
        If txtUsername.Text <> "" Then
            Dim outval As Double
            outval = GetScalarValue(ReturnQueryStr("count(LoginID)", GetText(txtUsername.Text), "", "", "", "", False, ""))
            If outval > 0 Then
                ShowMessage("This UserName is already exist", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                txtUsername.Text = ""
                txtUsername.Focus()
                rec1 = False
            Else
                rec1 = True
            End If
        Else
            rec1 = False
        End If
    End Function

    Private Sub ttipeditselecteduser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttipeditselecteduser.Click
        IsEdit = True
        ttipChangepassword.Visibility = Telerik.WinControls.ElementVisibility.Hidden
        Dim ObjGeneral As New General(Me.Name, DataGridView1.SelectedRows(0).Cells("Userid").Value)
        Show_SelectedUser("Edit")
        ttipChangepassword.Visibility = Telerik.WinControls.ElementVisibility.Hidden
        txtpassword.Focus()
    End Sub

    ''' <summary>
    ''' "Edit" also sets up the panel (flag 4, centred, name locked); any other value, such as
    ''' "Delete" from ToolStripButton3_Click, only fills the fields and keeps the caller's flag.
    ''' </summary>
    Private Sub Show_SelectedUser(ByVal PurPose As String)
        If PurPose = "Edit" Then

            ' The user named "Admin" (in any letter case under Option Compare Text) cannot have
            ' its group changed because the group box is disabled.
            If DataGridView1.SelectedRows(0).Cells("UserName").Value = "Admin" Then
                gbxGroup.Enabled = False
            Else
                gbxGroup.Enabled = True
            End If
            txtpassword.Enabled = True : txtRePassword.Enabled = True

            ttipChangepassword.Visibility = Telerik.WinControls.ElementVisibility.Hidden
            flag = 4 : ChangePassword = False
            Panel1.Left = (Me.RadPanel1.Width / 2) - (Panel1.Width / 2)
            Panel1.Top = (Me.RadPanel1.Height / 2) - (Panel1.Height / 2)
            Panel1.Visible = True
            'Add 09.06.2011
            txtUsername.Enabled = False

        End If
        Try

            txtUsername.Text = (DataGridView1.SelectedRows(0).Cells("UserName").Value)
            txtpassword.Text = ""
            txtRePassword.Text = ""

            ' Val of the scalar gives 0 for an empty result, and a stored -1 also falls back to
            ' the first question, so SelectedIndex is never set to -1 here.
            Dim QIndex As Integer = Val(GetScalarValue("Select QuestIndex From UserMaster Where UserID = '" & DataGridView1.SelectedRows(0).Cells("UserID").Value.ToString.Replace("'", "''") & "'"))
            If QIndex = -1 Then
                CmbSecurity.SelectedIndex = 0
            Else
                CmbSecurity.SelectedIndex = QIndex
            End If
            txtSecAns.Text = GetScalarValue("Select QuestAns From UserMaster Where UserID = '" & DataGridView1.SelectedRows(0).Cells("UserID").Value.ToString.Replace("'", "''") & "'")

            ' The radio buttons are set from the hidden AccessLevel column; a value matching none
            ' of the three enum members leaves the previous choice checked.
            If DataGridView1.SelectedRows(0).Cells("AccessLevel").Value = enumUserLegel.Admin Then
                RadioButton1.Checked = True
            ElseIf DataGridView1.SelectedRows(0).Cells("AccessLevel").Value = enumUserLegel.DataEntryUser Then
                RadioButton2.Checked = True
            ElseIf DataGridView1.SelectedRows(0).Cells("AccessLevel").Value = enumUserLegel.ReadOnlyUser Then
                RadioButton3.Checked = True
            End If
        Catch ef As Exception
            ShowMessage(ef.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the user panel and the change-password panel without clearing their fields; the next
    ''' toolbar action resets them.
    ''' </summary>
    Private Sub ttipclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttipclose.Click
        Panel1.Visible = False
        PnlChngePswd.Visible = False
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        ' The Admin check reads the grid's current row, while Show_SelectedUser and ttipOk_Click
        ' read SelectedRows(0).
        If Me.DataGridView1.MasterTemplate.CurrentRow.Cells("UserName").Value = "Admin" Then
            ShowMessage("Admin user cannot be deleted", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Return
        End If

        Dim Result As Integer
        txtpassword.Enabled = True : txtRePassword.Enabled = True
        Result = ShowMessage("Do u want to delete the user?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        If Result = DialogResult.Yes Then
            Panel1.Visible = True
            txtUsername.Enabled = False
            ' flag 2 is set before Show_SelectedUser("Delete"), which fills the fields but leaves
            ' flag unchanged, so OK runs the delete branch.
            flag = 2
            ttipChangepassword.Visibility = Telerik.WinControls.ElementVisibility.Hidden
        Else
            Return
        End If
        Show_SelectedUser("Delete")
        txtpassword.Visible = True
        txtRePassword.Visible = True
        txtpassword.Focus()
    End Sub

    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView1.KeyPress
        ' Character 27 is Escape; the close prompt defaults to No (Button2), so pressing Enter on
        ' it keeps the form open.
        If Asc(e.KeyChar) = 27 Then
            Dim Result As Integer
            Result = ShowMessage("Do you want to Close the Form?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing)
            If Result = DialogResult.Yes Then
                Me.Close()
                Me.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the separate change-password panel centred in RadPanel1 and loads the selected user
    ''' into it through RefreshAndChangePswd(0).
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        PnlChngePswd.Left = (Me.RadPanel1.Width / 2) - (PnlChngePswd.Width / 2)
        PnlChngePswd.Top = (Me.RadPanel1.Height / 2) - (PnlChngePswd.Height / 2)
        PnlChngePswd.Visible = True
        RefreshAndChangePswd(0)
        TxtOldPswd.Focus()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        txtUName.Text = "" : TxtNPswd.Text = "" : TxtReNPswd.Text = "" : TxtOldPswd.Text = ""
        RdbAdmin.Checked = False : RdbRV.Checked = False : RdbDEntry.Checked = False
        PnlChngePswd.Visible = False
    End Sub

    ''' <summary>
    ''' Action 0 loads the selected user into the change-password panel and caches OldPswd. Action 1
    ''' copies the new password and security answer into General and calls UpdateUser; only success
    ''' shows a message and clears and hides the panel.
    ''' </summary>
    Private Sub RefreshAndChangePswd(ByVal WhatAction As Integer)
        ' The General object is built before either action, and the values are then read from or
        ' written to General's shared U_ members.
        Dim ObjGeneral As New General(Me.Name, DataGridView1.SelectedRows(0).Cells("Userid").Value)
        If WhatAction = 0 Then
            ' OldPswd holds the stored password so TlsChngePswdSave_Click can check the old
            ' password before action 1 is allowed.
            txtUName.Text = General.U_LoginID : OldPswd = General.U_LGPassword
            Dim QIndex As Integer = Val(GetScalarValue("Select QuestIndex From UserMaster Where UserID = '" & Convert.ToString(General.U_UserID).Replace("'", "''") & "'"))
            If QIndex = -1 Then
                CmbSecurity1.SelectedIndex = 0
            Else
                CmbSecurity1.SelectedIndex = QIndex
            End If
            txtSecAns2.Text = GetScalarValue("Select QuestAns From UserMaster Where UserID = '" & Convert.ToString(General.U_UserID).Replace("'", "''") & "'")
            If General.U_AccessLevel = enumUserLegel.Admin Then
                RdbAdmin.Checked = True
            ElseIf General.U_AccessLevel = enumUserLegel.DataEntryUser Then
                RdbDEntry.Checked = True
            ElseIf General.U_AccessLevel = enumUserLegel.ReadOnlyUser Then
                RdbRV.Checked = True
            End If
        ElseIf WhatAction = 1 Then
            ' Only the password and security question are set here; the other U_ values are
            ' whatever is already held in General.
            General.U_LGPassword = TxtNPswd.Text : General.U_QuestIndex = CmbSecurity1.SelectedIndex : General.U_QuestAns = txtSecAns2.Text.Trim
            If General.UpdateUser(DataGridView1.SelectedRows(0).Cells("Userid").Value, False) Then
                ShowMessage("Password Updated Succesfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                txtUName.Text = "" : TxtNPswd.Text = "" : TxtReNPswd.Text = "" : TxtOldPswd.Text = ""
                RdbAdmin.Checked = False : RdbRV.Checked = False : RdbDEntry.Checked = False
                PnlChngePswd.Visible = False
            End If
        End If
    End Sub

    Private Sub TlsChngePswdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsChngePswdSave.Click
        ' Both checks must pass before anything is saved; a wrong old password or mismatched new
        ' passwords returns without a message.
        If TxtOldPswd.Text = OldPswd Then
            If TxtNPswd.Text = TxtReNPswd.Text Then
                RefreshAndChangePswd(1)
            End If
        End If
    End Sub

    Private Sub PnlChngePswd_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.VisibleChanged, PnlChngePswd.VisibleChanged
        If Panel1.Visible = False And PnlChngePswd.Visible = False Then
        End If
    End Sub

    Private Sub txtcngepassword_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcngepassword.KeyPress
        ' Space (32) is swallowed, so a new password typed here cannot contain spaces. This box
        ' has no Enter handling of its own.
        If Asc(e.KeyChar) = 32 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Shared by the login, password and change-password boxes: spaces are dropped, and Enter (13)
    ''' submits whichever panel has a name filled in.
    ''' </summary>
    Private Sub txtpassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpassword.KeyPress, txtUsername.KeyPress, TxtNPswd.KeyPress, TxtReNPswd.KeyPress, txtUName.KeyPress, txtcngerepassword.KeyPress, TxtOldPswd.KeyPress, txtRePassword.KeyPress
        If Asc(e.KeyChar) = 32 Then e.Handled = True
        ' Both tests run independently, so if txtUsername and txtUName both hold text, one Enter
        ' press clicks OK and then the change-password save.
        If Asc(e.KeyChar) = 13 Then
            If Len(txtUsername.Text) > 0 Then
                ttipOk.PerformClick()
            End If

            If Len(txtUName.Text) > 0 Then
                TlsChngePswdSave.PerformClick()
            End If

        End If
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED to the window's extended style so Windows paints the form and its
        ' children together, which reduces flicker while the grid and panels redraw. Reading
        ' Me.Handle here forces the window handle to be created.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = (exStyle Or NativeWinAPI.WS_EX_COMPOSITED)
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)

        ' The same handler serves all three command bars and cancels their customize menus.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf Me.CustomizeContextMenu_DropDownOpening
        AddHandler RadCommandBar2.CustomizeContextMenu.DropDownOpening, AddressOf Me.CustomizeContextMenu_DropDownOpening
        AddHandler RadCommandBar3.CustomizeContextMenu.DropDownOpening, AddressOf Me.CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Cancelling means the command bars' customize drop-down never opens.
        e.Cancel = True
    End Sub

#End Region

End Class

#End Region
