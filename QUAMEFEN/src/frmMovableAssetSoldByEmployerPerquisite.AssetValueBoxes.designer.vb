Partial Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm
#Region "Windows Form Designer generated code"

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
    Friend WithEvents txtRentPaid13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRentPaid1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAssetCostEmployer13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer17 As Telerik.WinControls.UI.RadTextBox
#End Region

End Class
