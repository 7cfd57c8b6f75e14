Partial Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtCommissionTurnoverPercentage5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalary4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalary3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary8 As Telerik.WinControls.UI.RadTextBox
End Class
