<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTransactionParameter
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

    Friend WithEvents ToolStripMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripMenuItem2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents ToolStripMenuItem3 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportWithDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Public WithEvents Dgv_Deductee As Telerik.WinControls.UI.RadGridView
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsCmbQuarter As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsNewTrns As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditTrns As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteTrns As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripDropDownButton2 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents TlsRefresh As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TlsSearchType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsSearch As Telerik.WinControls.UI.CommandBarTextBox
    Friend WithEvents TlsGo As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TstrBtnImport As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TstrBtnExport As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripDropDownButton1 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
End Class
