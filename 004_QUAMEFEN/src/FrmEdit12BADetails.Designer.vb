<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEdit12BADetails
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

    Friend WithEvents PnlTop As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PanDgv As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsNew As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEdit As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDelete As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsReportbtn As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents SelectedEmployeesTlSMenu As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents AllEmployeesTlSM As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents TlsRefresh As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsSearch As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TlsSearchType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsSearchtxt As Telerik.WinControls.UI.CommandBarTextBox
    Friend WithEvents TlsGo As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlSExport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ExportStructureTlSM As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents TlSImports As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlSClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DgvDetails As Telerik.WinControls.UI.RadGridView
End Class
