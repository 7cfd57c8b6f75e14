<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form16A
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

    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Comboseries As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Combomonth As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Combosection As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtdate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtplace As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDesignation As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPRes As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtwords As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtq4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtq3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtq2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtq1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtp2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtp1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEPAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtNP As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEaddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEname As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTCircle As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Txtaddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Txtname As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Txtsr1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalTaxDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents TabPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DataGridView16A As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
