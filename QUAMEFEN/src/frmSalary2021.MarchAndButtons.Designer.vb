Partial Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtAdvanceSalary11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotal12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAnyOtherSalary12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLeaveSalaryBeforeRetirement12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAdvanceSalary12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBonus12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionFixed12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionTurnoverPercentage12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowanceNotInTermsOf12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtArrearsOfSalary9 As Telerik.WinControls.UI.RadTextBox
    Private WithEvents btnCancel As Telerik.WinControls.UI.RadButton
    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Private WithEvents btnSaveClose As Telerik.WinControls.UI.RadButton
    Private WithEvents btnDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Private WithEvents btnAllowanceDelete As Telerik.WinControls.UI.RadButton
    Private WithEvents btnAllowanceSaveClose As Telerik.WinControls.UI.RadButton
    Private WithEvents btnAllowanceCancel As Telerik.WinControls.UI.RadButton
    Private WithEvents btnAllowanceSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents pnlAllowances As System.Windows.Forms.Panel
    Friend WithEvents txtOtherTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherExemptedAllowance As Telerik.WinControls.UI.RadTextBox
End Class
