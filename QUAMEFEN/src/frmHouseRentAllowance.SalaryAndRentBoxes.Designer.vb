Partial Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtDearnessAllowance6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDearnessAllowance1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicSalary1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHraReceived11 As Telerik.WinControls.UI.RadTextBox
End Class
