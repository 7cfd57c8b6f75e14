Partial Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtLeaveSalaryBeforeRetirement8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalary8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalary7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalary6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage6 As Telerik.WinControls.UI.RadTextBox
End Class
