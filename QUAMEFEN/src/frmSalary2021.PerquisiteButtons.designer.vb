Partial Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtAssuranceExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtObligationAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtObligationExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTravelAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTravelExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEducationAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEducationExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGasWaterElecAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGasWaterElecExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDomesticServantAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDomesticServantExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherThanHotelAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherThanHotelExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHotelAR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHotelExp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label87 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents Label89 As Label
    Friend WithEvents Label86 As Label
    Private WithEvents PerquisitesDeleteBtn As Telerik.WinControls.UI.RadButton
    Private WithEvents SavePerquisiteCloseBtn As Telerik.WinControls.UI.RadButton
    Private WithEvents PerquisiteCancelBtn As Telerik.WinControls.UI.RadButton
    Private WithEvents SavePerquisitesBtn As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label91 As Label
    Friend WithEvents btnPerquisiteAccomodationHotel As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteAccomodationOtherThanHotel As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteOther As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteEsop As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteTaxOnPerquisitePaidByEmployer As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteClubFacility As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteCreditCard As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteTravelTourAccomodation As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteLunchRefreshment As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteFreeTransport As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteAutomativeConveyance As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteCar As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteMedicalOutsideIndia As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteMedicalIndia As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteMovableAsset As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPerquisiteUseOfMovableAsset As Telerik.WinControls.UI.RadButton
End Class
