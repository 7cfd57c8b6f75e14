Imports Telerik.WinControls.UI
Partial Class frmUseOfMovableAssetInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ddFacilityProvided9 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided8 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided7 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided6 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided5 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided4 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided3 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtRentPaid1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaidTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtActualCostOfAsset As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBoxMain As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
End Class
