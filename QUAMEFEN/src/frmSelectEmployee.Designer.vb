<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectEmployee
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

    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tlsButSelectAll As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsbutPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsButClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents lstview As Telerik.WinControls.UI.RadGridView
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.tlsButSelectAll = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsbutPrint = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsButClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.lstview = New Telerik.WinControls.UI.RadGridView()
        Me.SuspendLayout()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.tlsButSelectAll.Text = "Select All"
        Me.tlsButSelectAll.Name = "tlsButSelectAll"
        Me.tlsbutPrint.Text = "Print"
        Me.tlsbutPrint.Name = "tlsbutPrint"
        Me.tlsButClose.Text = "Close"
        Me.tlsButClose.Name = "tlsButClose"
        Me.lstview.Name = "lstview"
        Me.lstview.AllowAddNewRow = False
        Me.lstview.Columns.Add(New Telerik.WinControls.UI.GridViewCheckBoxColumn() With {.Name = "Select", .HeaderText = ""})
        Me.lstview.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "DeducteeID", .HeaderText = "ID", .IsVisible = False})
        Me.lstview.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "Code", .HeaderText = "Code", .Width = 80})
        Me.lstview.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "EmpName", .HeaderText = "Name", .Width = 250})
        Me.lstview.Columns.Add(New Telerik.WinControls.UI.GridViewTextBoxColumn() With {.Name = "PAN", .HeaderText = "PAN", .Width = 110})
        Me.lstview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.lstview)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.tlsButSelectAll)
        Me.CommandBarStripElement1.Items.Add(Me.tlsbutPrint)
        Me.CommandBarStripElement1.Items.Add(Me.tlsButClose)
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "frmSelectEmployee"
        Me.Text = "Select Employees"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
