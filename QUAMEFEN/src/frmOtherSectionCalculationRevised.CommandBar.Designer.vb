Partial Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents Chkbookentry2 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Public WithEvents tlsBtnSaveNext As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnSaveNew As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnSaveClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton5 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnOtherCalcCancel As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton6 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadScrollablePanel1 As Telerik.WinControls.UI.RadScrollablePanel

End Class
