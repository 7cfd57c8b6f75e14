Partial Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtExmpHRA3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver6 As Telerik.WinControls.UI.RadTextBox

End Class
