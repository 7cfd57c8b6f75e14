<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnnualQuarterReturns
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

    Friend WithEvents pnlFind As System.Windows.Forms.Panel
    Friend WithEvents pnlAcknowledgement As Telerik.WinControls.UI.RadPanel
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
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents cmbAndOr As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnFind As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmbfinddata2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbfinddata1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtfinddata2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtfinddata1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbwhere2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbwhere1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbField2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbField1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsCmbQuarter As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbAnnualOtherSection As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents tlsBtnAnnualPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnAnnualPrint2 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents PrintForSelectedEmployeesToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents PrintForAllEmployeesToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents tlsBtnAcknowledgment As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnAnnualClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents dgGridViewOrgEmp As Telerik.WinControls.UI.RadGridView
End Class
