Imports Telerik.WinControls
Partial Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtHireCharges12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharges1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar7 As Telerik.WinControls.UI.RadTextBox
End Class
