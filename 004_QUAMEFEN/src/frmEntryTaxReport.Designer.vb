<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryTaxReport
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

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tlscmbChallan As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel4 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbEmployeeWiseName As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel2 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbFromMonth As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbToMonth As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel6 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbsection As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents tlslblchallanNo As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbChallanNo As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents pnlReport As System.Windows.Forms.Panel
End Class
