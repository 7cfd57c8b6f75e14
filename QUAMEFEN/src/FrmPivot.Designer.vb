<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPivot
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

    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents Dgv As Telerik.WinControls.UI.RadPivotGrid
    Friend WithEvents TlsExport As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents exporter As Telerik.WinControls.UI.Export.PivotExportToExcelML
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.Dgv = New Telerik.WinControls.UI.RadPivotGrid()
        Me.TlsExport = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarSeparator1 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.exporter = New Telerik.WinControls.UI.Export.PivotExportToExcelML(Me.Dgv)
        Me.SuspendLayout()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.ToolStripButton2.Text = "Close"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.Dgv.Name = "Dgv"
        Me.TlsExport.Text = "Export"
        Me.TlsExport.Name = "TlsExport"
        Me.CommandBarSeparator1.Name = "CommandBarSeparator1"
        Me.Dgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.Dgv)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.CommandBarStripElement1.Items.Add(Me.TlsExport)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarSeparator1)
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "FrmPivot"
        Me.Text = "Detailed Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
