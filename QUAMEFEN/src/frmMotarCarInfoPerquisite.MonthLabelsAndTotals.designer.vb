Partial Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents lblMon7 As Label
    Friend WithEvents lblMon6 As Label
    Friend WithEvents lblMon5 As Label
    Friend WithEvents lblMon4 As Label
    Friend WithEvents lblMon3 As Label
    Friend WithEvents lblMon2 As Label
    Friend WithEvents lblMon1 As Label
    Friend WithEvents ValueofPerquisiteLabel As Label
    Friend WithEvents AmountRecoveredLabel As Label
    Friend WithEvents RunandMaintainLabel As Label
    Friend WithEvents SalaryofDriverLabel As Label
    Friend WithEvents HireChargesLabel As Label
    Friend WithEvents WearandTearLabel As Label
    Friend WithEvents CostOfCarLabel As Label
    Friend WithEvents lblMon As Label
    Friend WithEvents lblMonTot As Label
    Friend WithEvents txtValueofPerquisiteTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecoveredTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunandMaintainTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtsalaryofDriverTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireChargesTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTearTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCarTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtValueofPerquisite1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered5 As Telerik.WinControls.UI.RadTextBox
End Class
