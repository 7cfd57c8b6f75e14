<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEditSalary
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
    Friend WithEvents pnlAcknowledgement As System.Windows.Forms.Panel
    Friend WithEvents gbAcknowledgement As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents butCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents butOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtFourthQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtThirdQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSecondQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFirstQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblSecond As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblFirst As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditChln As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteChallan As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripDropDownButton1 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ForSelectedEmployeesToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ForAllEmployeesToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents tlsBtnAcknowledgment As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TlsSearchType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsListType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsSearch As Telerik.WinControls.UI.CommandBarTextBox
    Friend WithEvents TlsGo As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripDropDownButton2 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ExportStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportWIthDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripDropDownButton3 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents SalaryToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents AllowanceToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Deduction80CToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DeductionsOTHToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripButton4 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton5 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton6 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DgvEmp As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents LandlordToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents LenderToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents SuperannuationToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents PerquisiteToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents TracePartBPdfConvertor As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ImportAnnexureIIStripMenu As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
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
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents RadMenuSeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents RadMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem2 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents RadMenuItem2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem3 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem3 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents RadMenuItem4 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents PerformCalc As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
End Class
