Partial Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents btnPerquisiteInterestFreeConcessionalLoan As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteLeaveTravelConcession As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteEducation As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteGasWaterElectricity As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteDomesticServant As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnGratuity As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtRetirmentsBenefitsTaxable1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitExempted1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents txtRetirmentBenefitReceived1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents btnPFInterest As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtRetirmentsBenefitsTaxable7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitExempted7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitReceived7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents btnRetrenchmentCompensation As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtRetirmentsBenefitsTaxable6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitExempted6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitReceived6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents btnVoluntaryRetirement As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtRetirmentsBenefitsTaxable5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitExempted5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitReceived5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents btnLeaveSalaryReceived As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtRetirmentsBenefitsTaxable4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitExempted4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitReceived4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents btnCommutedPension As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtRetirmentsBenefitsTaxable3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitExempted3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRetirmentBenefitReceived3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents btnUncommutedPension As Telerik.WinControls.UI.RadButton
End Class
