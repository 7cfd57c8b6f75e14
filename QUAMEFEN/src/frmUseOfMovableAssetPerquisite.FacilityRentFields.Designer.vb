Partial Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ddFacilityProvided24 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided23 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided22 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided21 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided20 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided19 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided18 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided17 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided16 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided15 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided14 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided13 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided12 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided11 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided10 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided9 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided8 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided7 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided6 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided5 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided4 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided3 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRentPaid24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid14 As Telerik.WinControls.UI.RadTextBox
End Class
