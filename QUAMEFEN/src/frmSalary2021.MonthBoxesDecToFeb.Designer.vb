Partial Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtDearnessAllowanceNotInTermsOf6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalary9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalary10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary11 As Telerik.WinControls.UI.RadTextBox
End Class
