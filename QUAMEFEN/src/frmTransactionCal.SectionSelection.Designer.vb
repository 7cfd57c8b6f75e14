Partial Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents TextBox5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblTaxDeductedandPayable As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox1 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btnOtherSelOption As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtSectionHeading As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbOtherSectionCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Lbl1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtTotalValueofPurchase As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Lbl25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Lbl24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LabelLessPresRate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TxtSHECPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtTDSPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtSurPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtECessPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Lbl27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTotalOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Lbl26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox20 As Telerik.WinControls.UI.RadTextBox
End Class
