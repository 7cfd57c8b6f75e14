<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAddGroup
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Layout: title bar, command bar (New, Edit, Save, Cancel, Delete, Close), the entry panel
    '(shown while adding or editing) and the list of groups.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.cmdnew = New Telerik.WinControls.UI.CommandBarButton()
        Me.CmdEdit = New Telerik.WinControls.UI.CommandBarButton()
        Me.cmdsave = New Telerik.WinControls.UI.CommandBarButton()
        Me.CmdCancel = New Telerik.WinControls.UI.CommandBarButton()
        Me.cmdDelete = New Telerik.WinControls.UI.CommandBarButton()
        Me.cmdClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.PnlAdd = New Telerik.WinControls.UI.RadPanel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.txtgroupId = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.txtGroupName = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel13 = New Telerik.WinControls.UI.RadLabel()
        Me.txtGroupCategry = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel21 = New Telerik.WinControls.UI.RadLabel()
        Me.txtGroupRemark = New Telerik.WinControls.UI.RadTextBox()
        Me.RadGroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.DgGroup = New Telerik.WinControls.UI.RadGridView()
        Me.SuspendLayout()
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Height = 28
        Me.RadTitleBar1.Text = "Group Master"
        '
        'RadCommandBar1
        '
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.cmdnew.Name = "cmdnew" : Me.cmdnew.Text = "New"
        Me.CmdEdit.Name = "CmdEdit" : Me.CmdEdit.Text = "Edit" : Me.CmdEdit.Enabled = False
        Me.cmdsave.Name = "cmdsave" : Me.cmdsave.Text = "Save" : Me.cmdsave.Enabled = False
        Me.CmdCancel.Name = "CmdCancel" : Me.CmdCancel.Text = "Cancel" : Me.CmdCancel.Enabled = False : Me.CmdCancel.VisibleInStrip = False
        Me.cmdDelete.Name = "cmdDelete" : Me.cmdDelete.Text = "Delete"
        Me.cmdClose.Name = "cmdClose" : Me.cmdClose.Text = "Close"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdnew, Me.CmdEdit, Me.cmdsave, Me.CmdCancel, Me.cmdDelete, Me.cmdClose})
        '
        'RadPanel1: entry panel on top, group list below
        '
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Controls.Add(Me.RadGroupBox1)
        Me.RadPanel1.Controls.Add(Me.PnlAdd)
        Me.PnlAdd.Name = "PnlAdd"
        Me.PnlAdd.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlAdd.Height = 100
        Me.PnlAdd.Visible = False
        Me.PnlAdd.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadLabel1, Me.txtgroupId, Me.RadLabel5, Me.txtGroupName, Me.RadLabel13, Me.txtGroupCategry, Me.RadLabel21, Me.txtGroupRemark})
        Me.RadLabel1.Name = "RadLabel1" : Me.RadLabel1.Text = "Group ID" : Me.RadLabel1.SetBounds(12, 12, 90, 20)
        Me.txtgroupId.Name = "txtgroupId" : Me.txtgroupId.SetBounds(110, 10, 80, 22) : Me.txtgroupId.ReadOnly = True
        Me.RadLabel5.Name = "RadLabel5" : Me.RadLabel5.Text = "Group Name" : Me.RadLabel5.SetBounds(210, 12, 90, 20)
        Me.txtGroupName.Name = "txtGroupName" : Me.txtGroupName.SetBounds(300, 10, 250, 22) : Me.txtGroupName.MaxLength = 100
        Me.RadLabel13.Name = "RadLabel13" : Me.RadLabel13.Text = "Category" : Me.RadLabel13.SetBounds(12, 44, 90, 20)
        Me.txtGroupCategry.Name = "txtGroupCategry" : Me.txtGroupCategry.SetBounds(110, 42, 190, 22) : Me.txtGroupCategry.MaxLength = 100
        Me.RadLabel21.Name = "RadLabel21" : Me.RadLabel21.Text = "Remarks" : Me.RadLabel21.SetBounds(12, 74, 90, 20)
        Me.txtGroupRemark.Name = "txtGroupRemark" : Me.txtGroupRemark.SetBounds(110, 72, 440, 22) : Me.txtGroupRemark.MaxLength = 200
        Me.RadGroupBox1.Name = "RadGroupBox1"
        Me.RadGroupBox1.Text = "Groups"
        Me.RadGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGroupBox1.Controls.Add(Me.DgGroup)
        Me.DgGroup.Name = "DgGroup"
        Me.DgGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgGroup.ReadOnly = True
        '
        'FrmAddGroup
        '
        Me.ClientSize = New System.Drawing.Size(700, 450)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadCommandBar1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.Name = "FrmAddGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Group Master"
        Me.ResumeLayout(False)
    End Sub


    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtgroupId As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGroupName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGroupCategry As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents DgGroup As Telerik.WinControls.UI.RadGridView
    Friend WithEvents txtGroupRemark As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents cmdnew As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents cmdsave As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents cmdDelete As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents cmdClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CmdEdit As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents PnlAdd As Telerik.WinControls.UI.RadPanel
    Friend WithEvents CmdCancel As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
