Partial Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtDtEducationCess As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtEducationCess As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtSurcharge As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtIncomeTax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtSurcharge As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbTaxDepositMonthValue As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ComboBoxBnkAdd As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnEnterUTN As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckBox1 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CboSection As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CboAccountNO As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents TDSAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnAddBank As Telerik.WinControls.UI.RadButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtPenalty As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblPenalty As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CHKBookEntry As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents BtnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents ChkSelectAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents txtChlnSrNumber As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnTransaction As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents HLP1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblSection As Telerik.WinControls.UI.RadLabel
    Friend WithEvents rdbCheque As System.Windows.Forms.RadioButton
    Friend WithEvents rdsCash As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Grp24G As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtDDOSeq As Telerik.WinControls.UI.RadTextBox
End Class
