Partial Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsBtnOtherCalcCancel1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton61 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCreateEmp As Telerik.WinControls.UI.RadButton
    Friend WithEvents tlsBtnSaveNext1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsBtnSaveClose1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Lbl3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox4 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents HLP1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Chkbookentry2 As Telerik.WinControls.UI.RadCheckBox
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

End Class
