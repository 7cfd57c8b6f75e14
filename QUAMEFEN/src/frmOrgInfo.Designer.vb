<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrgInfo
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents DGOrgInfo As Telerik.WinControls.UI.RadGridView
    Friend WithEvents PanelButtons As Telerik.WinControls.UI.RadPanel
    Friend WithEvents btnModify As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.DGOrgInfo = New Telerik.WinControls.UI.RadGridView()
        Me.PanelButtons = New Telerik.WinControls.UI.RadPanel()
        Me.btnModify = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.SuspendLayout()
        Me.RadTitleBar1.Name = "RadTitleBar1" : Me.RadTitleBar1.Text = "C1 - Deductor Details" : Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DGOrgInfo.Name = "DGOrgInfo" : Me.DGOrgInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGOrgInfo.AllowAddNewRow = False
        Me.PanelButtons.Name = "PanelButtons" : Me.PanelButtons.Dock = System.Windows.Forms.DockStyle.Bottom : Me.PanelButtons.Height = 34
        Me.btnModify.Name = "btnModify" : Me.btnModify.Text = "Modify" : Me.btnModify.Location = New System.Drawing.Point(5, 5) : Me.btnModify.Size = New System.Drawing.Size(90, 24)
        Me.btnSave.Name = "btnSave" : Me.btnSave.Text = "Save" : Me.btnSave.Location = New System.Drawing.Point(100, 5) : Me.btnSave.Size = New System.Drawing.Size(90, 24)
        Me.btnClose.Name = "btnClose" : Me.btnClose.Text = "Close" : Me.btnClose.Location = New System.Drawing.Point(195, 5) : Me.btnClose.Size = New System.Drawing.Size(90, 24)
        Me.PanelButtons.Controls.Add(Me.btnModify)
        Me.PanelButtons.Controls.Add(Me.btnSave)
        Me.PanelButtons.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.DGOrgInfo)
        Me.Controls.Add(Me.PanelButtons)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Name = "frmOrgInfo"
        Me.Text = "Deductor Details (C1)"
        Me.ResumeLayout(False)
    End Sub
End Class
