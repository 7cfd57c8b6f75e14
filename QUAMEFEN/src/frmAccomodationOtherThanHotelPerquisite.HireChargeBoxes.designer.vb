Partial Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtHireCharge12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharge1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharge10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharge9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharge8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharge7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharge6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharge5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharge4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharge3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture7 As Telerik.WinControls.UI.RadTextBox
End Class
