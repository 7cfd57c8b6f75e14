<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFDIGrid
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
    Friend WithEvents TlsCmbQuarter As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsNewChln As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditChln As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteChallan As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TlsSearchType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsSearch As Telerik.WinControls.UI.CommandBarTextBox
    Friend WithEvents TlsGo As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsExportImport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ExportToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripDropDownButton1 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ToolStripMenuItem4 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents BtnClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DgvOrgList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarStripElement3 As Telerik.WinControls.UI.CommandBarStripElement
End Class
