Partial Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtChildHostelTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChildHostelExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChildHostelAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label61 As Label
    Friend WithEvents txtChildEduTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChildEduExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChildEduAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label50 As Label
    Friend WithEvents txtGrantedTranspoTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGrantedTranspoExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGrantedTranspoAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents txtSplCompTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSplCompExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSplCompAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label48 As Label
    Friend WithEvents txtHillyTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHillyExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHillyAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents txtUniformTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtUniformExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtUniformAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label46 As Label
    Friend WithEvents txtHelperTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHelperExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHelperAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label45 As Label
    Friend WithEvents txtResProTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtResProExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtResProAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label44 As Label
    Friend WithEvents txtConveyTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtConveyExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtConveyAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label43 As Label
    Friend WithEvents txtTranspTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTranspExemptedAllowance As Telerik.WinControls.UI.RadTextBox
End Class
