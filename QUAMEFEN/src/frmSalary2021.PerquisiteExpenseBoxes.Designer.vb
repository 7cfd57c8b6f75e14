Partial Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtGasWaterElecTP As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDomesticServantTP As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherThanHotelTP As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHotelTP As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFundAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFundExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherPerAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherPerExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtESOPAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtESOPExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxPerAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxPerExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtClubAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtClubExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCardAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCardExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGiftAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGiftExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTraTouAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTraTouExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLunchAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLunchExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFreeTransAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFreeTransExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtConveyanceAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtConveyanceExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMoCarAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMoCarExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMedOutAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMedOutExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMedIndiaAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMedIndiaExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMovAssSoldAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMovAssSoldExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLoanAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtLoanExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMovAssAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMovAssExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssuranceAR As Telerik.WinControls.UI.RadTextBox
End Class
