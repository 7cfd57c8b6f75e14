Partial Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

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
    Friend WithEvents txtTaxDed As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTaxSal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbYesNo As Telerik.WinControls.UI.RadDropDownList

    Friend WithEvents txt337Total As Telerik.WinControls.UI.RadTextBox

    Friend WithEvents Label26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtWholeTax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label32 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label33 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTotalSal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
End Class
