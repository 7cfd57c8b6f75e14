<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBulkUpdate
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

    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChkSelectAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btnOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CboSearchType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnRefresh As Telerik.WinControls.UI.RadButton
    Friend WithEvents PnlBottom As System.Windows.Forms.Panel
    Friend WithEvents PnlTop As System.Windows.Forms.Panel
    Friend WithEvents PnlMid As System.Windows.Forms.Panel
    Friend WithEvents PnlD As System.Windows.Forms.Panel
    Friend WithEvents ChkCh As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PnlG As System.Windows.Forms.Panel
    Friend WithEvents PnlF As System.Windows.Forms.Panel
    Friend WithEvents PnlE As System.Windows.Forms.Panel
    Friend WithEvents PnlI As System.Windows.Forms.Panel
    Friend WithEvents Pnlh As System.Windows.Forms.Panel
    Friend WithEvents btnChallan As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TbConMain As Telerik.WinControls.UI.RadPageView
    Friend WithEvents TbpChallan As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TbpTransaction As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPropertyGrid1 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents DgvChSelect As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DgvBulk As Telerik.WinControls.UI.RadGridView
    Friend WithEvents lblTrans As System.Windows.Forms.Label
End Class
