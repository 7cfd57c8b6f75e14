<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSearchDeducteeRevised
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

    Friend WithEvents GenerateSelectionQuery1 As WindowsControlLibrary1.GenerateSelectionQuery
    Friend WithEvents PanelFind As System.Windows.Forms.Panel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
  
    Friend WithEvents Dgv_Deductee As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
 

    'The form's designer layout is not in the repository: every declared control is created here, named,
    'labelled from its name and placed in the plainest way (tool bars docked, the rest in rows, scrolling).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GenerateSelectionQuery1 = New WindowsControlLibrary1.GenerateSelectionQuery()
        Me.PanelFind = New System.Windows.Forms.Panel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.Dgv_Deductee = New Telerik.WinControls.UI.RadGridView()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.SuspendLayout()
        Me.GenerateSelectionQuery1.Name = "GenerateSelectionQuery1"
        Me.PanelFind.Name = "PanelFind"
        Me.Label1.Name = "Label1" : Me.Label1.Text = "Label 1"
        Me.Button1.Name = "Button1" : Me.Button1.Text = "Button 1"
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.ToolStripButton2.Name = "ToolStripButton2" : Me.ToolStripButton2.Text = "Tool Strip Button 2"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.ToolStripButton3.Name = "ToolStripButton3" : Me.ToolStripButton3.Text = "Tool Strip Button 3"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.ToolStripButton1.Name = "ToolStripButton1" : Me.ToolStripButton1.Text = "Tool Strip Button 1"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.Dgv_Deductee.Name = "Dgv_Deductee"
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadTitleBar1.Name = "RadTitleBar1" : Me.RadTitleBar1.Text = "Title Bar 1"
        Dim y0 As Integer = 5 + 32
        Me.GenerateSelectionQuery1.Location = New System.Drawing.Point(5, y0 + 0) : Me.GenerateSelectionQuery1.Size = New System.Drawing.Size(850, 62)
        Me.PanelFind.Location = New System.Drawing.Point(5, y0 + 66) : Me.PanelFind.Size = New System.Drawing.Size(130, 24)
        Me.Label1.Location = New System.Drawing.Point(141, y0 + 66) : Me.Label1.Size = New System.Drawing.Size(130, 21)
        Me.Button1.Location = New System.Drawing.Point(277, y0 + 66) : Me.Button1.Size = New System.Drawing.Size(110, 24)
        Me.Dgv_Deductee.Location = New System.Drawing.Point(5, y0 + 94) : Me.Dgv_Deductee.Size = New System.Drawing.Size(960, 180)
        Me.RadPanel1.Location = New System.Drawing.Point(5, y0 + 278) : Me.RadPanel1.Size = New System.Drawing.Size(130, 24)
        Me.RadTitleBar1.Location = New System.Drawing.Point(5, y0 + 306) : Me.RadTitleBar1.Size = New System.Drawing.Size(960, 24)
        Me.Controls.Add(Me.GenerateSelectionQuery1)
        Me.Controls.Add(Me.PanelFind)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Dgv_Deductee)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.Controls.Add(Me.RadCommandBar1) : Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 426)
        Me.Name = "FrmSearchDeducteeRevised"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
