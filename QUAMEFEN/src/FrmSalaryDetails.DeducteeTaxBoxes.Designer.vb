Partial Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents PnlChapterVIAOthers As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label46 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label47 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button11 As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DateTimePickerDOB As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label40 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label48 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbGender As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label49 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtPAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtRebate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtAftRebate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtFld17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtFld16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld13III As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFld16Edit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtSHEC As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label50 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtEcess As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtSurcharge As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton4 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DGVAllowances As Telerik.WinControls.UI.RadGridView
End Class
