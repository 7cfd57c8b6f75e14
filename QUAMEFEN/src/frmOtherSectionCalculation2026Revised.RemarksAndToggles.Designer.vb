Partial Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm


    Friend WithEvents TextBox6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbRemarks As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents LblReason As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblstarnature As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMsg26Q194I194A As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblAmtPaymentA As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkLRSRemittance As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents TxtPaymentAmtA As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarRowElement3 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarRowElement4 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents chkBox194N3Preceeding As System.Windows.Forms.CheckBox
    Friend WithEvents LblAmtPaymentB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtPaymentAmtB As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox5 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBox4 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label37 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Friend WithEvents Label38 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents Label39 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblTCSDropCap As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDateOfChallan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblChallanDeposited As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDateOfChallan As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChallanDeposited As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents chkWhetherLibleTDS As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblWhetherLiableTDS As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TaxCollectible206C As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents TaxDeductible206C As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents NonFiler206AB_CCA As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CommandBarRowElement5 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents btn194NApplicability As Telerik.WinControls.UI.RadButton
    Friend WithEvents CommandBarRowElement6 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarRowElement7 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents btnInfo As Telerik.WinControls.UI.RadButton
    Friend WithEvents IsNewRegime27Q As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label40 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label41 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton41 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton42 As System.Windows.Forms.RadioButton
    Friend WithEvents Label42 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents threshLimit As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsGrossedUp As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cmbTotalAmountDeposited As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtEmpRefPPO As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
End Class
