Partial Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtTotal1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalaryAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirementAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalaryAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalaryAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonusAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixedAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentageAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOfAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalaryAnnually0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalary2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalary5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed5 As Telerik.WinControls.UI.RadTextBox
End Class
