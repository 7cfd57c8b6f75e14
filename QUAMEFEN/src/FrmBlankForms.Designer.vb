<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBlankForms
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripDropDownButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents Dgv As Telerik.WinControls.UI.RadGridView
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ToolStripDropDownButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarSeparator1 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.Dgv = New Telerik.WinControls.UI.RadGridView()
        Me.SuspendLayout()
        Me.Panel1.Name = "Panel1"
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.ToolStripDropDownButton2.Text = "Tool Strip Drop Down Button2"
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.CommandBarSeparator1.Name = "CommandBarSeparator1"
        Me.ToolStripButton3.Text = "Tool Strip Button3"
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.Dgv.Name = "Dgv"
        Me.Dgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.Dgv)
        Dim flow1 As New System.Windows.Forms.FlowLayoutPanel()
        flow1.AutoSize = True
        flow1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow1.Dock = System.Windows.Forms.DockStyle.Top
        flow1.Controls.Add(Me.Panel1)
        Me.Controls.Add(flow1)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripDropDownButton2)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarSeparator1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.Dgv.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn("SrNo", "SrNo"))
        Me.Dgv.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn("Headings", "Headings"))
        Me.Dgv.Columns("Headings").HeaderText = "Blank Forms"
        Me.Dgv.AllowUserToAddRows = False
        Me.ToolStripDropDownButton2.Text = "Open"
        Me.ToolStripButton3.Text = "Close"
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "FrmBlankForms"
        Me.Text = "Blank Forms"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
