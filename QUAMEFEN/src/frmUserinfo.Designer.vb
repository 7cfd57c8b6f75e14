<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserinfo
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Layout: command bar (Create, Edit, Change Password, Delete, Close) over the user list; Panel1
    '(user name, passwords, security question, user group, OK / Close / Change password) and
    'PnlChngePswd (change own password) are shown centred over the list when needed.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar() : Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ttipCreateuser = New Telerik.WinControls.UI.CommandBarButton() : Me.ttipeditselecteduser = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton() : Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton4 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarSeparator1 = New Telerik.WinControls.UI.CommandBarSeparator() : Me.CommandBarSeparator2 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator3 = New Telerik.WinControls.UI.CommandBarSeparator() : Me.CommandBarSeparator4 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator5 = New Telerik.WinControls.UI.CommandBarSeparator() : Me.CommandBarSeparator6 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel() : Me.DataGridView1 = New Telerik.WinControls.UI.RadGridView()
        Me.Panel1 = New System.Windows.Forms.Panel() : Me.gbxUserInfo = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel() : Me.txtUsername = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel() : Me.txtpassword = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel() : Me.txtRePassword = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel() : Me.CmbSecurity = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel() : Me.txtSecAns = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel() : Me.txtcngepassword = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel() : Me.txtcngerepassword = New Telerik.WinControls.UI.RadTextBox()
        Me.gbxGroup = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton() : Me.RadioButton2 = New System.Windows.Forms.RadioButton() : Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadCommandBar3 = New Telerik.WinControls.UI.RadCommandBar() : Me.CommandBarRowElement3 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement3 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ttipOk = New Telerik.WinControls.UI.CommandBarButton() : Me.ttipclose = New Telerik.WinControls.UI.CommandBarButton()
        Me.ttipChangepassword = New Telerik.WinControls.UI.CommandBarButton()
        Me.PnlChngePswd = New System.Windows.Forms.Panel() : Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel() : Me.txtUName = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel() : Me.TxtOldPswd = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel() : Me.TxtNPswd = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel() : Me.TxtReNPswd = New Telerik.WinControls.UI.RadTextBox()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel() : Me.CmbSecurity1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel() : Me.txtSecAns2 = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RdbAdmin = New System.Windows.Forms.RadioButton() : Me.RdbDEntry = New System.Windows.Forms.RadioButton() : Me.RdbRV = New System.Windows.Forms.RadioButton()
        Me.RadCommandBar2 = New Telerik.WinControls.UI.RadCommandBar() : Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement2 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.TlsChngePswdSave = New Telerik.WinControls.UI.CommandBarButton() : Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'RadCommandBar1
        '
        Me.RadCommandBar1.Name = "RadCommandBar1" : Me.CommandBarRowElement1.Name = "CommandBarRowElement1" : Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ttipCreateuser, Me.CommandBarSeparator1, Me.ttipeditselecteduser, Me.CommandBarSeparator2,
            Me.ToolStripButton1, Me.CommandBarSeparator3, Me.ToolStripButton3, Me.CommandBarSeparator4, Me.ToolStripButton4})
        Me.ttipCreateuser.Name = "ttipCreateuser" : Me.ttipCreateuser.Text = "Create User"
        Me.ttipeditselecteduser.Name = "ttipeditselecteduser" : Me.ttipeditselecteduser.Text = "Edit User"
        Me.ToolStripButton1.Name = "ToolStripButton1" : Me.ToolStripButton1.Text = "Change Password"
        Me.ToolStripButton3.Name = "ToolStripButton3" : Me.ToolStripButton3.Text = "Delete User"
        Me.ToolStripButton4.Name = "ToolStripButton4" : Me.ToolStripButton4.Text = "Close"
        '
        'RadPanel1: the user list with the two entry panels over it
        '
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Controls.Add(Me.Panel1)
        Me.RadPanel1.Controls.Add(Me.PnlChngePswd)
        Me.RadPanel1.Controls.Add(Me.DataGridView1)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.AllowAddNewRow = False
        Dim questions As Object() = {"Select a question", "What is your mother's maiden name?", "What was the name of your first school?",
            "What is the name of your first pet?", "In which city were you born?", "What is your favourite colour?"}
        '
        'Panel1: create / edit / delete a user
        '
        Me.Panel1.Name = "Panel1" : Me.Panel1.Size = New System.Drawing.Size(440, 330) : Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Visible = False
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbxUserInfo, Me.Panel2, Me.gbxGroup, Me.RadCommandBar3})
        Me.gbxUserInfo.Name = "gbxUserInfo" : Me.gbxUserInfo.Text = "User Information" : Me.gbxUserInfo.SetBounds(8, 40, 420, 160)
        Me.gbxUserInfo.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtUsername, Me.Label2, Me.txtpassword, Me.Label3, Me.txtRePassword, Me.Label11, Me.CmbSecurity, Me.Label12, Me.txtSecAns})
        Me.Label1.Name = "Label1" : Me.Label1.Text = "User Name" : Me.Label1.SetBounds(10, 24, 130, 20)
        Me.txtUsername.Name = "txtUsername" : Me.txtUsername.SetBounds(150, 22, 250, 22) : Me.txtUsername.MaxLength = 50
        Me.Label2.Name = "Label2" : Me.Label2.Text = "Password" : Me.Label2.SetBounds(10, 50, 130, 20)
        Me.txtpassword.Name = "txtpassword" : Me.txtpassword.SetBounds(150, 48, 250, 22) : Me.txtpassword.PasswordChar = "*"c : Me.txtpassword.MaxLength = 50
        Me.Label3.Name = "Label3" : Me.Label3.Text = "Re-enter Password" : Me.Label3.SetBounds(10, 76, 130, 20)
        Me.txtRePassword.Name = "txtRePassword" : Me.txtRePassword.SetBounds(150, 74, 250, 22) : Me.txtRePassword.PasswordChar = "*"c : Me.txtRePassword.MaxLength = 50
        Me.Label11.Name = "Label11" : Me.Label11.Text = "Security Question" : Me.Label11.SetBounds(10, 102, 130, 20)
        Me.CmbSecurity.Name = "CmbSecurity" : Me.CmbSecurity.SetBounds(150, 100, 250, 22)
        Me.CmbSecurity.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        For Each q As Object In questions : Me.CmbSecurity.Items.Add(CStr(q)) : Next
        Me.Label12.Name = "Label12" : Me.Label12.Text = "Answer" : Me.Label12.SetBounds(10, 128, 130, 20)
        Me.txtSecAns.Name = "txtSecAns" : Me.txtSecAns.SetBounds(150, 126, 250, 22)
        Me.Panel2.Name = "Panel2" : Me.Panel2.SetBounds(8, 200, 420, 60) : Me.Panel2.Visible = False
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.txtcngepassword, Me.Label5, Me.txtcngerepassword})
        Me.Label4.Name = "Label4" : Me.Label4.Text = "New Password" : Me.Label4.SetBounds(10, 6, 130, 20)
        Me.txtcngepassword.Name = "txtcngepassword" : Me.txtcngepassword.SetBounds(150, 4, 250, 22) : Me.txtcngepassword.PasswordChar = "*"c
        Me.Label5.Name = "Label5" : Me.Label5.Text = "Re-enter Password" : Me.Label5.SetBounds(10, 32, 130, 20)
        Me.txtcngerepassword.Name = "txtcngerepassword" : Me.txtcngerepassword.SetBounds(150, 30, 250, 22) : Me.txtcngerepassword.PasswordChar = "*"c
        Me.gbxGroup.Name = "gbxGroup" : Me.gbxGroup.Text = "User Group" : Me.gbxGroup.SetBounds(8, 262, 420, 56)
        Me.gbxGroup.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton1, Me.RadioButton2, Me.RadioButton3})
        Me.RadioButton1.Name = "RadioButton1" : Me.RadioButton1.Text = "Administrator" : Me.RadioButton1.SetBounds(10, 24, 130, 22)
        Me.RadioButton2.Name = "RadioButton2" : Me.RadioButton2.Text = "Data Entry" : Me.RadioButton2.SetBounds(150, 24, 120, 22)
        Me.RadioButton3.Name = "RadioButton3" : Me.RadioButton3.Text = "Read Only" : Me.RadioButton3.SetBounds(280, 24, 120, 22)
        Me.RadCommandBar3.Name = "RadCommandBar3" : Me.CommandBarRowElement3.Name = "CommandBarRowElement3" : Me.CommandBarStripElement3.Name = "CommandBarStripElement3"
        Me.RadCommandBar3.Rows.Add(Me.CommandBarRowElement3)
        Me.CommandBarRowElement3.Strips.Add(Me.CommandBarStripElement3)
        Me.CommandBarStripElement3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ttipOk, Me.CommandBarSeparator6, Me.ttipclose, Me.ttipChangepassword})
        Me.ttipOk.Name = "ttipOk" : Me.ttipOk.Text = "OK"
        Me.ttipclose.Name = "ttipclose" : Me.ttipclose.Text = "Close"
        Me.ttipChangepassword.Name = "ttipChangepassword" : Me.ttipChangepassword.Text = "Change Password"
        '
        'PnlChngePswd: change the password of the selected user
        '
        Me.PnlChngePswd.Name = "PnlChngePswd" : Me.PnlChngePswd.Size = New System.Drawing.Size(440, 300) : Me.PnlChngePswd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlChngePswd.Visible = False
        Me.PnlChngePswd.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.GroupBox2, Me.RadCommandBar2})
        Me.GroupBox1.Name = "GroupBox1" : Me.GroupBox1.Text = "Change Password" : Me.GroupBox1.SetBounds(8, 40, 420, 186)
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label8, Me.txtUName, Me.Label6, Me.TxtOldPswd, Me.Label9, Me.TxtNPswd, Me.Label10, Me.TxtReNPswd, Me.Label13, Me.CmbSecurity1, Me.Label7, Me.txtSecAns2})
        Me.Label8.Name = "Label8" : Me.Label8.Text = "User Name" : Me.Label8.SetBounds(10, 24, 130, 20)
        Me.txtUName.Name = "txtUName" : Me.txtUName.SetBounds(150, 22, 250, 22) : Me.txtUName.ReadOnly = True
        Me.Label6.Name = "Label6" : Me.Label6.Text = "Old Password" : Me.Label6.SetBounds(10, 50, 130, 20)
        Me.TxtOldPswd.Name = "TxtOldPswd" : Me.TxtOldPswd.SetBounds(150, 48, 250, 22) : Me.TxtOldPswd.PasswordChar = "*"c
        Me.Label9.Name = "Label9" : Me.Label9.Text = "New Password" : Me.Label9.SetBounds(10, 76, 130, 20)
        Me.TxtNPswd.Name = "TxtNPswd" : Me.TxtNPswd.SetBounds(150, 74, 250, 22) : Me.TxtNPswd.PasswordChar = "*"c
        Me.Label10.Name = "Label10" : Me.Label10.Text = "Re-enter Password" : Me.Label10.SetBounds(10, 102, 130, 20)
        Me.TxtReNPswd.Name = "TxtReNPswd" : Me.TxtReNPswd.SetBounds(150, 100, 250, 22) : Me.TxtReNPswd.PasswordChar = "*"c
        Me.Label13.Name = "Label13" : Me.Label13.Text = "Security Question" : Me.Label13.SetBounds(10, 128, 130, 20)
        Me.CmbSecurity1.Name = "CmbSecurity1" : Me.CmbSecurity1.SetBounds(150, 126, 250, 22)
        Me.CmbSecurity1.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        For Each q As Object In questions : Me.CmbSecurity1.Items.Add(CStr(q)) : Next
        Me.Label7.Name = "Label7" : Me.Label7.Text = "Answer" : Me.Label7.SetBounds(10, 154, 130, 20)
        Me.txtSecAns2.Name = "txtSecAns2" : Me.txtSecAns2.SetBounds(150, 152, 250, 22)
        Me.GroupBox2.Name = "GroupBox2" : Me.GroupBox2.Text = "User Group" : Me.GroupBox2.SetBounds(8, 230, 420, 56) : Me.GroupBox2.Enabled = False
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.RdbAdmin, Me.RdbDEntry, Me.RdbRV})
        Me.RdbAdmin.Name = "RdbAdmin" : Me.RdbAdmin.Text = "Administrator" : Me.RdbAdmin.SetBounds(10, 24, 130, 22)
        Me.RdbDEntry.Name = "RdbDEntry" : Me.RdbDEntry.Text = "Data Entry" : Me.RdbDEntry.SetBounds(150, 24, 120, 22)
        Me.RdbRV.Name = "RdbRV" : Me.RdbRV.Text = "Read Only" : Me.RdbRV.SetBounds(280, 24, 120, 22)
        Me.RadCommandBar2.Name = "RadCommandBar2" : Me.CommandBarRowElement2.Name = "CommandBarRowElement2" : Me.CommandBarStripElement2.Name = "CommandBarStripElement2"
        Me.RadCommandBar2.Rows.Add(Me.CommandBarRowElement2)
        Me.CommandBarRowElement2.Strips.Add(Me.CommandBarStripElement2)
        Me.CommandBarStripElement2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsChngePswdSave, Me.CommandBarSeparator5, Me.ToolStripButton2})
        Me.TlsChngePswdSave.Name = "TlsChngePswdSave" : Me.TlsChngePswdSave.Text = "Save"
        Me.ToolStripButton2.Name = "ToolStripButton2" : Me.ToolStripButton2.Text = "Close"
        '
        'frmUserinfo
        '
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadCommandBar1)
        Me.Name = "frmUserinfo"
        Me.Text = "User Management"
        Me.ResumeLayout(False)
    End Sub


    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gbxUserInfo As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtRePassword As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtpassword As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtUsername As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents gbxGroup As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtcngerepassword As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtcngepassword As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents PnlChngePswd As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RdbRV As System.Windows.Forms.RadioButton
    Friend WithEvents RdbDEntry As System.Windows.Forms.RadioButton
    Friend WithEvents RdbAdmin As System.Windows.Forms.RadioButton
    Friend WithEvents TxtReNPswd As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtNPswd As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtUName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtOldPswd As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbSecurity As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtSecAns As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtSecAns2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbSecurity1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ttipCreateuser As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ttipeditselecteduser As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator3 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator4 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripButton4 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadCommandBar2 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsChngePswdSave As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator5 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadCommandBar3 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement3 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement3 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ttipOk As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator6 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ttipclose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ttipChangepassword As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DataGridView1 As Telerik.WinControls.UI.RadGridView
End Class
