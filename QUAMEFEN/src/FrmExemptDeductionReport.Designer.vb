<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmExemptDeductionReport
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
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ForSelectedEmployeesToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ForAllEmployeesToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportWIthDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents SalaryToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents AllowanceToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Deduction80CToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DeductionsOTHToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DgvEmp As Telerik.WinControls.UI.RadGridView
    Friend WithEvents LandlordToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents LenderToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents SuperannuationToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents PerquisiteToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripDropDownButton1 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents btnMergePdf As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement

    'The designer layout of this form is not in the repository: every declared control is created here and placed
    'where the code uses it (command bar on top, list grid below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.Name = "Panel1"
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel2.Name = "Panel2"
        Me.ForSelectedEmployeesToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ForSelectedEmployeesToolStripMenuItem.Name = "ForSelectedEmployeesToolStripMenuItem"
        Me.ForAllEmployeesToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ForAllEmployeesToolStripMenuItem.Name = "ForAllEmployeesToolStripMenuItem"
        Me.ExportStructureToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ExportStructureToolStripMenuItem.Name = "ExportStructureToolStripMenuItem"
        Me.ExportWIthDataToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ExportWIthDataToolStripMenuItem.Name = "ExportWIthDataToolStripMenuItem"
        Me.SalaryToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.SalaryToolStripMenuItem.Name = "SalaryToolStripMenuItem"
        Me.AllowanceToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.AllowanceToolStripMenuItem.Name = "AllowanceToolStripMenuItem"
        Me.Deduction80CToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.Deduction80CToolStripMenuItem.Name = "Deduction80CToolStripMenuItem"
        Me.DeductionsOTHToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DeductionsOTHToolStripMenuItem.Name = "DeductionsOTHToolStripMenuItem"
        Me.DgvEmp = New Telerik.WinControls.UI.RadGridView()
        Me.DgvEmp.Name = "DgvEmp"
        Me.LandlordToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.LandlordToolStripMenuItem.Name = "LandlordToolStripMenuItem"
        Me.LenderToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.LenderToolStripMenuItem.Name = "LenderToolStripMenuItem"
        Me.SuperannuationToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.SuperannuationToolStripMenuItem.Name = "SuperannuationToolStripMenuItem"
        Me.PerquisiteToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.PerquisiteToolStripMenuItem.Name = "PerquisiteToolStripMenuItem"
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.ToolStripDropDownButton1 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.btnMergePdf = New Telerik.WinControls.UI.CommandBarButton()
        Me.btnMergePdf.Name = "btnMergePdf"
        Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement2.Name = "CommandBarRowElement2"
        Me.SuspendLayout()
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.RadCommandBar1)
        Me.Panel1.Controls.Add(Me.DgvEmp)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement2)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripDropDownButton1)
        Me.CommandBarStripElement1.Items.Add(Me.btnMergePdf)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.ToolStripDropDownButton1.Items.Add(Me.ForSelectedEmployeesToolStripMenuItem)
        Me.ToolStripDropDownButton1.Items.Add(Me.ForAllEmployeesToolStripMenuItem)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DgvEmp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Height = 4
        Me.ToolStripDropDownButton1.Text = "Print Report"
        Me.btnMergePdf.Text = "Merge PDF"
        Me.ToolStripButton1.Text = "Close"
        Me.ForSelectedEmployeesToolStripMenuItem.Text = "For Selected Employees"
        Me.ForAllEmployeesToolStripMenuItem.Text = "For All Employees"
        Me.Text = "Exempt / Deduction Report"
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
