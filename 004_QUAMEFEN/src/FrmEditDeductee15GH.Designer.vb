<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEditDeductee15GH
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
    Friend WithEvents btnCopyMaster As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbDeducteeType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CbxAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents BtnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Dgv_Deductee As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Deductee15GToolStripMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Deductee15HToolStripMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Exp15GToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Exp15GWithDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Exp15GStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Exp15HToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Exp15HWithDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Exp15HStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents LstDedType As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsNewDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteDed As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnFind As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButtonRefresh As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDrpDownImport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents TlsDrpDownExport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents CommandBarButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarButtonCopyMaster As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarRowElement3 As Telerik.WinControls.UI.CommandBarRowElement
End Class
