<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm12ba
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents DgvPerquisites As Telerik.WinControls.UI.RadGridView
    Private WithEvents PnlTop As Telerik.WinControls.UI.RadPanel
    Private WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Private WithEvents PnlBottom As Telerik.WinControls.UI.RadPanel
    Private WithEvents txtName As Telerik.WinControls.UI.RadTextBox
    Private WithEvents LblName As Telerik.WinControls.UI.RadLabel
    Private WithEvents lbPan As Telerik.WinControls.UI.RadLabel
    Private WithEvents ChkEmpCompany As Telerik.WinControls.UI.RadCheckBox
    Private WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Private WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Private WithEvents txtDate As Telerik.WinControls.UI.RadTextBox
    Private WithEvents txtTaxpaid As Telerik.WinControls.UI.RadTextBox
    Private WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Private WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Private WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Private WithEvents TlSSave As Telerik.WinControls.UI.CommandBarButton
    Private WithEvents TlSClose As Telerik.WinControls.UI.CommandBarButton
    Private WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Private WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
