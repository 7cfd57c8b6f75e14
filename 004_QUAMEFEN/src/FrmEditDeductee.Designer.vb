<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEditDeductee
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

    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents GenerateSelectionQuery1 As WindowsControlLibrary1.GenerateSelectionQuery
    Friend WithEvents PanelFind As System.Windows.Forms.Panel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbDeducteeType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CbxAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents BtnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Dgv_Deductee As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsNewDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnFind As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButtonRefresh As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDrpDownImport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents EmployeeToolStripMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RecipientToolStripMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents TlsDrpDownExport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents EmployeeToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents EmployeeWithDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents EmployeStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RecipientToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RecipientWithDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RecipientStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents LstDedType As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarButton3 As Telerik.WinControls.UI.CommandBarButton
End Class
