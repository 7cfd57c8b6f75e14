Partial Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents YearlyTaxableHRATotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearlyHRAExemptTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearlyCommissionAsFixedPercentageOfTurnOverTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearlyDearnessTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearlySalaryTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearlyRentPaidTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearlyHRAReceivedTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCommissionAsFixedPercentageOfTurnOver0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived0 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxHRA1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExmpHRA8 As Telerik.WinControls.UI.RadTextBox
End Class
