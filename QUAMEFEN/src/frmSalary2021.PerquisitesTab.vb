' Loads the perquisite figures for one salary record into the perquisites tab and sets the enabled
' state of every box. PerquisitesTab first clears the form's IsFormLoaded and IsFormDirty flags.
' It then builds the shared ClientPerquisiteDetails object from SalaryObject.Salaryid and the
' current user ID, and reads every flag and amount from that object. Partway through, one scalar
' query fetches the deductee's SpeciNonSpeci setting, and that single string decides the override
' for the groups that follow it. The boxes are filled group by group, in tab order, and no group's
' values depend on another group's boxes.
Option Compare Text

Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer
Imports GenerateSelectionQuary.SelectionQuary
Imports System.Web.Script.Serialization
Imports System.Net.Http
Imports Newtonsoft.Json
Imports itextsharp.text.pdf
Imports itextsharp.text

Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

#Region "Formload/Formclose"

#End Region

#Region "Perquisites"
    ''' <summary>
    ''' Fills every perquisite group on the tab. Each group has an Exp, an AR and a TP box, enabled
    ''' by the group's IsComp flag and filled from the matching EmpExp, AmoRec and TaxPer values of
    ''' ClientPerquisiteDetails. For a deductee marked Non-Specified, eight groups are handled
    ''' differently: domestic servant, gas/water/electricity, education, travel, medical in India,
    ''' medical outside India, car and conveyance.
    ''' </summary>
    Sub PerquisitesTab()
        ' Both flags are cleared before any box is touched, and IsFormLoaded is set back to True
        ' only at the end. Any code that checks it therefore sees False while the boxes are being
        ' filled.
        IsFormLoaded = False
        ' IsFormDirty is cleared here and not set again anywhere in this method, so after the call
        ' it is False unless other code sets it while the boxes below are being assigned.
        IsFormDirty = False
        ' A new instance replaces any earlier one on each call, so every box below shows values
        ' from this object and not from earlier edits on the tab.
        ClientPerquisiteDetails = New ClsClientSalaryPerquisiteDetails2021(SalaryObject.Salaryid, My.Settings.gCurrentUserID)

        ''Accomodation HotelsSummary 
        EnableDisableAllowanceFields(txtHotelExp, ClientPerquisiteDetails.IsCompPerquisiteAccomodationHotelSummary)
        ' The two accommodation groups run before SpeciNonSpeciVal is read, so they never depend
        ' on it. They follow only their own IsComp flag.
        EnableDisableAllowanceFields(txtHotelAR, ClientPerquisiteDetails.IsCompPerquisiteAccomodationHotelSummary)
        ' The same Boolean is passed for all three boxes of this group, so Exp, AR and TP always
        ' share one enabled state here.
        EnableDisableAllowanceFields(txtHotelTP, ClientPerquisiteDetails.IsCompPerquisiteAccomodationHotelSummary)

        ' Text is assigned whatever the IsComp flag holds, so a group whose flag is False still
        ' shows its stored EmpExp, AmoRec and TaxPer amounts. Only the enable calls depend on the
        ' flag. In every group the three enable calls come first and the three Text assignments
        ' follow.
        txtHotelExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteAccomodationHotelSummary
        txtHotelAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteAccomodationHotelSummary
        ' No arithmetic joins the three boxes in this method: TP shows its own stored TaxPer value
        ' and is not computed from Exp and AR.
        txtHotelTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteAccomodationHotelSummary

        ''Accomodation OtherThanHotelsSummary 
        EnableDisableAllowanceFields(txtOtherThanHotelExp, ClientPerquisiteDetails.IsCompPerquisiteAccomodationOtherThanHotelSummary)
        EnableDisableAllowanceFields(txtOtherThanHotelAR, ClientPerquisiteDetails.IsCompPerquisiteAccomodationOtherThanHotelSummary)
        EnableDisableAllowanceFields(txtOtherThanHotelTP, ClientPerquisiteDetails.IsCompPerquisiteAccomodationOtherThanHotelSummary)

        ' Each value goes into Text through Visual Basic's implicit conversion, and no formatting
        ' is applied here, so the box shows the property's value exactly as it converts to a
        ' string.
        txtOtherThanHotelExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteAccomodationOtherThanHotelSummary
        txtOtherThanHotelAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteAccomodationOtherThanHotelSummary
        txtOtherThanHotelTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteAccomodationOtherThanHotelSummary

        ' A NULL or empty SpeciNonSpeci is read as 'Specified', so only a stored 'Non-Specified'
        ' turns on the overrides below. Option Compare Text makes that check case-insensitive:
        ' 'non-specified' also matches. The apostrophes in both IDs are doubled so that one cannot
        ' end the SQL string literal early.
        Dim SpeciNonSpeciVal As String = GetScalarValue("SELECT ISNULL(NULLIF(SpeciNonSpeci,''), 'Specified') FROM DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
        ''Perqusite Domestic SummaryS 
        EnableDisableAllowanceFields(txtDomesticServantExp, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteDomesticServantSummary))
        ' Inside IIf the override wins over the flag. With SpeciNonSpeciVal 'Non-Specified' and
        ' IsCompPerquisiteDomesticServantSummary False, IIf returns True and the box is enabled.
        ' With 'Specified', the flag passes through unchanged. The string test is repeated on
        ' every line, but SpeciNonSpeciVal is read once above, so all 48 override lines (8 groups,
        ' 6 lines each) see the same value.
        EnableDisableAllowanceFields(txtDomesticServantAR, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteDomesticServantSummary))
        EnableDisableAllowanceFields(txtDomesticServantTP, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteDomesticServantSummary))

        ' For Non-Specified the box shows 0, and the stored amount is not shown. Example: with a
        ' stored EmpExp of 12000 and SpeciNonSpeciVal 'Non-Specified', the box shows 0 and is
        ' editable. With 'Specified', it shows 12000 and is enabled only if the IsComp flag is
        ' True.
        txtDomesticServantExp.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.EmpExpPerquisiteDomesticServantSummary)
        ' IIf is an ordinary function, not a short-circuit operator, so the property after the 0
        ' is still read in the Non-Specified case, and any exception from that getter still
        ' surfaces. The result comes back as Object, and the Integer 0 becomes the string "0" when
        ' it is assigned to Text.
        txtDomesticServantAR.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.AmoRecPerquisiteDomesticServantSummary)
        txtDomesticServantTP.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.TaxPerPerquisiteDomesticServantSummary)

        ''Perquisite Gas Water Electricity
        EnableDisableAllowanceFields(txtGasWaterElecExp, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteGasWaterElectricitySummary))
        EnableDisableAllowanceFields(txtGasWaterElecAR, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteGasWaterElectricitySummary))
        EnableDisableAllowanceFields(txtGasWaterElecTP, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteGasWaterElectricitySummary))

        ' Gas/water/electricity follows the same two rules as the domestic servant group. Example:
        ' with a stored AmoRec of 3000, IsComp True and 'Specified', txtGasWaterElecAR shows 3000
        ' and is enabled. With 'Non-Specified', it shows 0 and is enabled whatever the flag holds.
        txtGasWaterElecExp.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.EmpExpPerquisiteGasWaterElectricitySummary)
        txtGasWaterElecAR.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.AmoRecPerquisiteGasWaterElectricitySummary)
        txtGasWaterElecTP.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.TaxPerPerquisiteGasWaterElectricitySummary)

        ''Perquisite Education Summary
        EnableDisableAllowanceFields(txtEducationExp, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteEducationSummary))
        EnableDisableAllowanceFields(txtEducationAR, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteEducationSummary))
        EnableDisableAllowanceFields(txtEducationTP, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteEducationSummary))

        ' An override group needs both halves: True in the enable lines and 0 in the Text lines.
        ' If only the Text lines were changed, a group with IsComp False would show 0 in boxes the
        ' enable call keeps locked to the flag.
        txtEducationExp.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.EmpExpPerquisiteEducationSummary)
        txtEducationAR.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.AmoRecPerquisiteEducationSummary)
        txtEducationTP.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.TaxPerPerquisiteEducationSummary)

        ''Perquisite Travel summary
        EnableDisableAllowanceFields(txtTravelExp, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteLeaveTravelConcessionSummary))
        EnableDisableAllowanceFields(txtTravelAR, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteLeaveTravelConcessionSummary))
        EnableDisableAllowanceFields(txtTravelTP, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteLeaveTravelConcessionSummary))

        ' The txtTravel boxes read the LeaveTravelConcession members, so searching for the
        ' property name finds this group and not a box named after it.
        txtTravelExp.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.EmpExpPerquisiteLeaveTravelConcessionSummary)
        txtTravelAR.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.AmoRecPerquisiteLeaveTravelConcessionSummary)
        txtTravelTP.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.TaxPerPerquisiteLeaveTravelConcessionSummary)

        ''Perquisite Employer Obligation Summary
        EnableDisableAllowanceFields(txtObligationExp, ClientPerquisiteDetails.IsCompPerquisiteEmployerObligationSummary)
        ' Employer obligation sits between two overridden groups but has no override of its own.
        ' Its three boxes depend only on IsCompPerquisiteEmployerObligationSummary, whatever
        ' SpeciNonSpeciVal holds.
        EnableDisableAllowanceFields(txtObligationAR, ClientPerquisiteDetails.IsCompPerquisiteEmployerObligationSummary)
        EnableDisableAllowanceFields(txtObligationTP, ClientPerquisiteDetails.IsCompPerquisiteEmployerObligationSummary)

        txtObligationExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteEmployerObligationSummary
        txtObligationAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteEmployerObligationSummary
        txtObligationTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteEmployerObligationSummary

        ''Perquisite Employee Assurance Summary
        EnableDisableAllowanceFields(txtAssuranceExp, ClientPerquisiteDetails.IsCompPerquisiteEmployeeAssuranceSummary)
        EnableDisableAllowanceFields(txtAssuranceAR, ClientPerquisiteDetails.IsCompPerquisiteEmployeeAssuranceSummary)
        EnableDisableAllowanceFields(txtAssuranceTP, ClientPerquisiteDetails.IsCompPerquisiteEmployeeAssuranceSummary)

        txtAssuranceExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteEmployeeAssuranceSummary
        txtAssuranceAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteEmployeeAssuranceSummary
        txtAssuranceTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteEmployeeAssuranceSummary

        ''Perquisite Interest Free Concessional Loan Summary
        EnableDisableAllowanceFields(txtLoanExp, ClientPerquisiteDetails.IsCompPerquisiteInterestFreeConcessionalLoanSummary)
        EnableDisableAllowanceFields(txtLoanAR, ClientPerquisiteDetails.IsCompPerquisiteInterestFreeConcessionalLoanSummary)
        EnableDisableAllowanceFields(txtLoanTP, ClientPerquisiteDetails.IsCompPerquisiteInterestFreeConcessionalLoanSummary)

        ' Loan and the two movable asset groups that follow use the plain pattern: the flag goes
        ' to all three boxes, and the stored values go into Text.
        txtLoanExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteInterestFreeConcessionalLoanSummary
        txtLoanAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteInterestFreeConcessionalLoanSummary
        txtLoanTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteInterestFreeConcessionalLoanSummary

        ''Perquisite Use Of Movable Asset Summary
        EnableDisableAllowanceFields(txtMovAssExp, ClientPerquisiteDetails.IsCompPerquisiteUseOfMovableAssetSummary)
        EnableDisableAllowanceFields(txtMovAssAR, ClientPerquisiteDetails.IsCompPerquisiteUseOfMovableAssetSummary)
        EnableDisableAllowanceFields(txtMovAssTP, ClientPerquisiteDetails.IsCompPerquisiteUseOfMovableAssetSummary)

        txtMovAssExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteUseOfMovableAssetSummary
        txtMovAssAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteUseOfMovableAssetSummary
        txtMovAssTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteUseOfMovableAssetSummary

        ''Perquisite Movable Asset Summary
        EnableDisableAllowanceFields(txtMovAssSoldExp, ClientPerquisiteDetails.IsCompPerquisiteMovableAssetSummary)
        ' The txtMovAssSold boxes read the MovableAssetSummary members, while txtMovAss above
        ' reads UseOfMovableAssetSummary. The two groups are easy to swap when editing.
        EnableDisableAllowanceFields(txtMovAssSoldAR, ClientPerquisiteDetails.IsCompPerquisiteMovableAssetSummary)
        EnableDisableAllowanceFields(txtMovAssSoldTP, ClientPerquisiteDetails.IsCompPerquisiteMovableAssetSummary)

        txtMovAssSoldExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteMovableAssetSummary
        txtMovAssSoldAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteMovableAssetSummary
        txtMovAssSoldTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteMovableAssetSummary

        ''Perquisite Medical India Summary
        EnableDisableAllowanceFields(txtMedIndiaExp, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteMedicalIndiaSummary))
        EnableDisableAllowanceFields(txtMedIndiaAR, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteMedicalIndiaSummary))
        EnableDisableAllowanceFields(txtMedIndiaTP, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteMedicalIndiaSummary))

        ' For a Non-Specified deductee, both medical groups are enabled with 0 in every box, even
        ' when IsCompPerquisiteMedicalIndiaSummary is False. The stored amounts in
        ' ClientPerquisiteDetails are not changed by this method; they are only left undisplayed.
        txtMedIndiaExp.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.EmpExpPerquisiteMedicalIndiaSummary)
        txtMedIndiaAR.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.AmoRecPerquisiteMedicalIndiaSummary)
        txtMedIndiaTP.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.TaxPerPerquisiteMedicalIndiaSummary)

        ''Perquisite Medical Outside India Summary
        EnableDisableAllowanceFields(txtMedOutExp, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteMedicalOutsideIndiaSummary))
        EnableDisableAllowanceFields(txtMedOutAR, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteMedicalOutsideIndiaSummary))
        EnableDisableAllowanceFields(txtMedOutTP, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteMedicalOutsideIndiaSummary))

        txtMedOutExp.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.EmpExpPerquisiteMedicalOutsideIndiaSummary)
        txtMedOutAR.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.AmoRecPerquisiteMedicalOutsideIndiaSummary)
        txtMedOutTP.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.TaxPerPerquisiteMedicalOutsideIndiaSummary)

        ''Perquisite Car Summary
        EnableDisableAllowanceFields(txtMoCarExp, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteCarSummary))
        EnableDisableAllowanceFields(txtMoCarAR, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteCarSummary))
        EnableDisableAllowanceFields(txtMoCarTP, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteCarSummary))

        ' The txtMoCar boxes take their flag and values from the CarSummary members.
        txtMoCarExp.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.EmpExpPerquisiteCarSummary)
        txtMoCarAR.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.AmoRecPerquisiteCarSummary)
        txtMoCarTP.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.TaxPerPerquisiteCarSummary)

        ''Perquisite Automative Conveyance Summary
        EnableDisableAllowanceFields(txtConveyanceExp, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteAutomativeConveyanceSummary))
        EnableDisableAllowanceFields(txtConveyanceAR, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteAutomativeConveyanceSummary))
        EnableDisableAllowanceFields(txtConveyanceTP, IIf(SpeciNonSpeciVal = "Non-Specified", True, ClientPerquisiteDetails.IsCompPerquisiteAutomativeConveyanceSummary))

        ' Conveyance is the last group that tests SpeciNonSpeciVal; none of the groups after it
        ' look at that value.
        txtConveyanceExp.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.EmpExpPerquisiteAutomativeConveyanceSummary)
        txtConveyanceAR.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.AmoRecPerquisiteAutomativeConveyanceSummary)
        txtConveyanceTP.Text = IIf(SpeciNonSpeciVal = "Non-Specified", 0, ClientPerquisiteDetails.TaxPerPerquisiteAutomativeConveyanceSummary)

        ' Free transport follows only IsCompPerquisiteFreeTransportSummary and has no
        ' Non-Specified override.
        EnableDisableAllowanceFields(txtFreeTransExp, ClientPerquisiteDetails.IsCompPerquisiteFreeTransportSummary)
        EnableDisableAllowanceFields(txtFreeTransAR, ClientPerquisiteDetails.IsCompPerquisiteFreeTransportSummary)
        EnableDisableAllowanceFields(txtFreeTransTP, ClientPerquisiteDetails.IsCompPerquisiteFreeTransportSummary)

        txtFreeTransExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteFreeTransportSummary
        txtFreeTransAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteFreeTransportSummary
        txtFreeTransTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteFreeTransportSummary

        ''Perquisite Lunch Refreshment Summary
        EnableDisableAllowanceFields(txtLunchExp, ClientPerquisiteDetails.IsCompPerquisiteLunchRefreshmentSummary)
        EnableDisableAllowanceFields(txtLunchAR, ClientPerquisiteDetails.IsCompPerquisiteLunchRefreshmentSummary)
        EnableDisableAllowanceFields(txtLunchTP, ClientPerquisiteDetails.IsCompPerquisiteLunchRefreshmentSummary)

        txtLunchExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteLunchRefreshmentSummary
        txtLunchAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteLunchRefreshmentSummary
        txtLunchTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteLunchRefreshmentSummary

        ''Perquisite Travel Tour Accomodation Summary
        EnableDisableAllowanceFields(txtTraTouExp, ClientPerquisiteDetails.IsCompPerquisiteTravelTourAccomodationSummary)
        EnableDisableAllowanceFields(txtTraTouAR, ClientPerquisiteDetails.IsCompPerquisiteTravelTourAccomodationSummary)
        EnableDisableAllowanceFields(txtTraTouTP, ClientPerquisiteDetails.IsCompPerquisiteTravelTourAccomodationSummary)

        ' The txtTraTou boxes read the TravelTourAccomodation members, which are separate from the
        ' LeaveTravelConcession members behind the txtTravel boxes.
        txtTraTouExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteTravelTourAccomodationSummary
        txtTraTouAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteTravelTourAccomodationSummary
        txtTraTouTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteTravelTourAccomodationSummary

        ''Perquisite Gift InKind Summary
        EnableDisableAllowanceFields(txtGiftExp, ClientPerquisiteDetails.IsCompPerquisiteGiftInKindSummary)
        EnableDisableAllowanceFields(txtGiftAR, ClientPerquisiteDetails.IsCompPerquisiteGiftInKindSummary)
        ' TP is always enabled, while Exp and AR follow IsCompPerquisiteGiftInKindSummary. This is
        ' the only group where the three boxes can differ in enabled state.
        EnableDisableAllowanceFields(txtGiftTP, True)

        ' Gift values are loaded whatever the flag holds. Example: with
        ' IsCompPerquisiteGiftInKindSummary False and a stored TaxPer of 5000, txtGiftTP shows
        ' 5000 in a box passed True, while txtGiftExp and txtGiftAR were passed False.
        txtGiftExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteGiftInKindSummary
        txtGiftAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteGiftInKindSummary
        txtGiftTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteGiftInKindSummary

        ''Perquisite Credit Card Summary
        EnableDisableAllowanceFields(txtCardExp, ClientPerquisiteDetails.IsCompPerquisiteCreditCardSummary)
        EnableDisableAllowanceFields(txtCardAR, ClientPerquisiteDetails.IsCompPerquisiteCreditCardSummary)
        EnableDisableAllowanceFields(txtCardTP, ClientPerquisiteDetails.IsCompPerquisiteCreditCardSummary)

        txtCardExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteCreditCardSummary
        txtCardAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteCreditCardSummary
        txtCardTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteCreditCardSummary

        ''Perquisite Club Facility Summary
        EnableDisableAllowanceFields(txtClubExp, ClientPerquisiteDetails.IsCompPerquisiteClubFacilitySummary)
        EnableDisableAllowanceFields(txtClubAR, ClientPerquisiteDetails.IsCompPerquisiteClubFacilitySummary)
        EnableDisableAllowanceFields(txtClubTP, ClientPerquisiteDetails.IsCompPerquisiteClubFacilitySummary)

        txtClubExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteClubFacilitySummary
        txtClubAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteClubFacilitySummary
        txtClubTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteClubFacilitySummary

        ''Perquisite Tax On PerquisitePaidByEmployer Summary
        EnableDisableAllowanceFields(txtTaxPerExp, ClientPerquisiteDetails.IsCompPerquisiteTaxOnPerquisitePaidByEmployerSummary)
        ' Here txtTaxPer names the group itself, while the TaxPer prefix on properties marks the
        ' TP value of every group. So TaxPerPerquisiteTaxOnPerquisitePaidByEmployerSummary below
        ' is this group's TP amount.
        EnableDisableAllowanceFields(txtTaxPerAR, ClientPerquisiteDetails.IsCompPerquisiteTaxOnPerquisitePaidByEmployerSummary)
        EnableDisableAllowanceFields(txtTaxPerTP, ClientPerquisiteDetails.IsCompPerquisiteTaxOnPerquisitePaidByEmployerSummary)

        txtTaxPerExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteTaxOnPerquisitePaidByEmployerSummary
        txtTaxPerAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteTaxOnPerquisitePaidByEmployerSummary
        txtTaxPerTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteTaxOnPerquisitePaidByEmployerSummary

        ''Perquisite Esop Summary
        EnableDisableAllowanceFields(txtESOPExp, ClientPerquisiteDetails.IsCompPerquisiteEsopSummary)
        EnableDisableAllowanceFields(txtESOPAR, ClientPerquisiteDetails.IsCompPerquisiteEsopSummary)
        EnableDisableAllowanceFields(txtESOPTP, ClientPerquisiteDetails.IsCompPerquisiteEsopSummary)

        txtESOPExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteEsopSummary
        txtESOPAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteEsopSummary
        txtESOPTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteEsopSummary

        ''Perquisite Other Summary
        EnableDisableAllowanceFields(txtOtherPerExp, ClientPerquisiteDetails.IsCompPerquisiteOtherSummary)
        EnableDisableAllowanceFields(txtOtherPerAR, ClientPerquisiteDetails.IsCompPerquisiteOtherSummary)
        EnableDisableAllowanceFields(txtOtherPerTP, ClientPerquisiteDetails.IsCompPerquisiteOtherSummary)

        txtOtherPerExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteOtherSummary
        txtOtherPerAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteOtherSummary
        txtOtherPerTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteOtherSummary

        ''Perquisite Fund Summary
        EnableDisableAllowanceFields(txtFundExp, ClientPerquisiteDetails.IsCompPerquisiteProfitInLieuOfSalarySummary)
        EnableDisableAllowanceFields(txtFundAR, ClientPerquisiteDetails.IsCompPerquisiteProfitInLieuOfSalarySummary)
        EnableDisableAllowanceFields(txtFundTP, ClientPerquisiteDetails.IsCompPerquisiteProfitInLieuOfSalarySummary)

        ' The txtFund boxes take their flag and values from the ProfitInLieuOfSalary members, so
        ' searching by box name alone will not find the properties they show.
        txtFundExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteProfitInLieuOfSalarySummary
        txtFundAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteProfitInLieuOfSalarySummary
        txtFundTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteProfitInLieuOfSalarySummary

        ''Perquisite AnnualAccretionSalary Summary
        EnableDisableAllowanceFields(txtAnnuAccExp, ClientPerquisiteDetails.IsCompPerquisiteAnnualAccretionSalarySummary)
        EnableDisableAllowanceFields(txtAnnuAccAR, ClientPerquisiteDetails.IsCompPerquisiteAnnualAccretionSalarySummary)
        EnableDisableAllowanceFields(txtAnnuAccTP, ClientPerquisiteDetails.IsCompPerquisiteAnnualAccretionSalarySummary)

        ' Annual accretion is the last group filled. Any group added after it, and before
        ' IsFormLoaded is set, still runs while IsFormLoaded is False.
        txtAnnuAccExp.Text = ClientPerquisiteDetails.EmpExpPerquisiteAnnualAccretionSalarySummary
        txtAnnuAccAR.Text = ClientPerquisiteDetails.AmoRecPerquisiteAnnualAccretionSalarySummary
        txtAnnuAccTP.Text = ClientPerquisiteDetails.TaxPerPerquisiteAnnualAccretionSalarySummary

        ' Set only after every box is filled. If an exception is raised above, IsFormLoaded stays
        ' False.
        IsFormLoaded = True
    End Sub
#End Region

End Class
