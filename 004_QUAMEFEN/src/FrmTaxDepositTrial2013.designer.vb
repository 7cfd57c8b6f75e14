Partial Class FrmTaxDepositTrial2013
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CHKBookEntry As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtBankName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbDtBankName As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtDtDateDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtBankCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtBankCode As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtDateDeposit As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtChallanNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtChallanNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtTotalAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtTotalAmount As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtIncomeTax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtOthers As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtOthers As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtInterest As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtInterest As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtEducationCess As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtEducationCess As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtSurcharge As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtIncomeTax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtSurcharge As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDDOSeq As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt24G As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDDOSeq As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbl24G As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PnlChallDetails As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PnlChallanDetal2 As Telerik.WinControls.UI.RadPanel

    Friend WithEvents ToolTip1 As ToolTip
End Class
