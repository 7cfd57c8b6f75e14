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
End Class
