Partial Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents HLP1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Chkbookentry2 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents PnlSurch201327Q As System.Windows.Forms.Panel
    Friend WithEvents CheckBox3 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBox2 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tlsBtnSaveNext As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnSaveNew As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnSaveClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton5 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnOtherCalcCancel As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton6 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadScrollablePanel1 As Telerik.WinControls.UI.RadScrollablePanel
End Class
