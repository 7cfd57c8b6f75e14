Partial Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCreateEmp As Telerik.WinControls.UI.RadButton
    Friend WithEvents tlsBtnSaveNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsBtnSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Lbl3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox4 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents HLP1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Chkbookentry2 As Telerik.WinControls.UI.RadCheckBox
End Class
