<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxChallanInfo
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
    Friend WithEvents tlslblChallanOrganisation As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripLabel1 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TSAssyr As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents tlslblChallanChallan As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbChallanChallan As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel2 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbsection As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents tlslblmonth As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbmonth As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents tlsbtnPrintChallan As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DataGridViewChallan As Telerik.WinControls.UI.RadGridView
    Friend WithEvents tlscmbChallanOrganisation As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
