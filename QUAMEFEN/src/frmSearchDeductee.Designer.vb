<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSearchDeductee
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

    'Written from the field list and the handlers (the designer code was not in the repository).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar() With {.Name = "RadTitleBar1", .Text = "Select Deductee"}
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel() With {.Name = "RadPanel1", .Dock = System.Windows.Forms.DockStyle.Fill}
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar() With {.Name = "RadCommandBar1"}
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement() With {.Name = "CommandBarStripElement1"}
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "ToolStripButton2", .Text = "Select"}
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "ToolStripButton3", .Text = "Find"}
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton() With {.Name = "ToolStripButton1", .Text = "Close"}
        Me.PanelFind = New System.Windows.Forms.Panel() With {.Name = "PanelFind", .Dock = System.Windows.Forms.DockStyle.Top, .Height = 36, .Visible = False}
        Me.GenerateSelectionQuery1 = New WindowsControlLibrary1.GenerateSelectionQuery() With {.Name = "GenerateSelectionQuery1", .Location = New System.Drawing.Point(3, 3)}
        Me.Button1 = New Telerik.WinControls.UI.RadButton() With {.Name = "Button1", .Text = "Find"}
        Me.Label1 = New Telerik.WinControls.UI.RadLabel() With {.Name = "Label1", .Text = "X"}
        Me.Dgv_Deductee = New Telerik.WinControls.UI.RadGridView() With {.Name = "Dgv_Deductee", .Dock = System.Windows.Forms.DockStyle.Fill, .ReadOnly = True}
        Me.SuspendLayout()
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton1})
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.Button1.SetBounds(610, 5, 80, 24)
        Me.Label1.SetBounds(700, 8, 20, 18)
        Me.PanelFind.Controls.AddRange(New System.Windows.Forms.Control() {Me.GenerateSelectionQuery1, Me.Button1, Me.Label1})
        Me.RadPanel1.Controls.Add(Me.Dgv_Deductee)
        Me.RadPanel1.Controls.Add(Me.PanelFind)
        Me.RadPanel1.Controls.Add(Me.RadCommandBar1)
        Me.ClientSize = New System.Drawing.Size(800, 480)
        Me.Controls.Add(Me.RadPanel1)
        Me.Name = "frmSearchDeductee"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Deductee"
        Me.ResumeLayout(False)
    End Sub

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
End Class
