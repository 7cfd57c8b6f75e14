' Fills the allowance tab of this Telerik salary form from a salary record's saved allowance
' figures, one category at a time. AllowanceTab builds a fresh ClientAllowanceDetails for the
' current salary id and user. For every category, it first passes that category's computed flag to
' EnableDisableAllowanceFields for the received and exempted boxes. It then copies the received,
' exempted and taxable values into three text boxes. Only after every category is filled does it
' call SetDisableControls and CalculatAllowanceOnForm, and only then set IsFormLoaded back to
' True. EnableDisableAllowanceFieldsNewRegime is a separate, one-way helper that locks a single
' box when a regime flag is set.
Imports Telerik.WinControls.UI

Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' The helper only ever locks a box and never unlocks it. For example, a call with IsNewRegime
    ''' True leaves the box disabled and light grey, and a later call on the same box with False
    ''' changes nothing, so it stays grey until some other code re-enables it.
    ''' </summary>
    Public Sub EnableDisableAllowanceFieldsNewRegime(ByVal txtBox As RadTextBox, IsNewRegime As Boolean)

        If IsNewRegime Then

            ' Enabled and BackColor are changed together, so anything that reopens a box locked
            ' here has to restore both the enabled state and the colour.
            txtBox.Enabled = False
            txtBox.BackColor = Color.LightGray

        End If
    End Sub


    ''' <summary>
    ''' Each allowance block below follows the same order: first the computed flag is applied to the
    ''' received and exempted boxes, then the three text values are copied. Adding a new allowance
    ''' means adding a block of that shape with its own flag and three properties.
    ''' </summary>
    Public Sub AllowanceTab()

        ' IsFormLoaded stays False for the whole refill and is set to True only as the last step.
        ' Anything that checks it therefore sees the form as still loading while boxes are being
        ' written and recalculated.
        IsFormLoaded = False


        ' Clearing IsFormDirty here means each reload of the tab starts as unchanged, which drops
        ' any dirty mark left by earlier edits.
        IsFormDirty = False

        ' A new details object replaces the previous one on every call, so SalaryObject must
        ' already point at the right salary before this runs. Every read below comes from this
        ' single instance.
        ClientAllowanceDetails = New DataAccessLayer.ClsClientSalaryAllowanceDetails2021(SalaryObject.Salaryid, My.Settings.gCurrentUserID)


        ' Only the received and exempted boxes are handed to EnableDisableAllowanceFields. The
        ' matching taxable box is filled below, but these calls never change whether it is
        ' enabled.
        EnableDisableAllowanceFields(txtHRAllowanceReceived, ClientAllowanceDetails.IsHRAllowanceComputed)
        EnableDisableAllowanceFields(txtHRExemptedAllowance, ClientAllowanceDetails.IsHRAllowanceComputed)

        ' The Text properties are set straight from the data-layer strings, with no parsing or
        ' formatting, so the boxes show exactly what the record holds.
        txtHRAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceHouseRentReceived
        txtHRExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceHouseRentExempted
        txtHRTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceHouseRentTaxableAllowance


        ' The entertainment block is keyed by IsEAAllowanceComputed and follows the same
        ' flag-then-values order as the house rent block.
        EnableDisableAllowanceFields(txtEntertainAllowanceReceived, ClientAllowanceDetails.IsEAAllowanceComputed)
        EnableDisableAllowanceFields(txtEntertainmentExemptedAllowance, ClientAllowanceDetails.IsEAAllowanceComputed)
        txtEntertainAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceEntertainmentReceived
        txtEntertainmentExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceEntertainmentExempted
        txtEntertainmentTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceEntertainmentTaxableAllowance


        ' This transport block uses IsTAAllowanceComputed and the txtAllowanceTransport
        ' properties. It is distinct from the employee transport block further down, which has its
        ' own flag and properties.
        EnableDisableAllowanceFields(txtTranspAllowanceReceived, ClientAllowanceDetails.IsTAAllowanceComputed)
        EnableDisableAllowanceFields(txtTranspExemptedAllowance, ClientAllowanceDetails.IsTAAllowanceComputed)

        txtTranspAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceTransportReceived
        txtTranspExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceTransportExempted
        txtTranspTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceTransportTaxableAllowance

        ' The conveyance boxes are paired with IsCAAllowanceComputed.
        EnableDisableAllowanceFields(txtConveyAllowanceReceived, ClientAllowanceDetails.IsCAAllowanceComputed)
        EnableDisableAllowanceFields(txtConveyExemptedAllowance, ClientAllowanceDetails.IsCAAllowanceComputed)
        txtConveyAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceConveyanceReceived
        txtConveyExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceConveyanceExempted
        txtConveyTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceConveyanceTaxableAllowance


        ' The ResPro boxes read the txtAllowanceResearch properties and are governed by
        ' IsRAAllowanceComputed.
        EnableDisableAllowanceFields(txtResProAllowanceReceived, ClientAllowanceDetails.IsRAAllowanceComputed)
        EnableDisableAllowanceFields(txtResProExemptedAllowance, ClientAllowanceDetails.IsRAAllowanceComputed)
        txtResProAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceResearchReceived
        txtResProExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceResearchExempted
        txtResProTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceResearchTaxableAllowance


        EnableDisableAllowanceFields(txtHelperAllowanceReceived, ClientAllowanceDetails.IsHelperAllowanceComputed)
        EnableDisableAllowanceFields(txtHelperExemptedAllowance, ClientAllowanceDetails.IsHelperAllowanceComputed)

        txtHelperAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceHelperReceived
        txtHelperExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceHelperExempted
        txtHelperTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceHelperTaxableAllowance


        EnableDisableAllowanceFields(txtUniformAllowanceReceived, ClientAllowanceDetails.IsUniformAllowanceComputed)
        EnableDisableAllowanceFields(txtUniformExemptedAllowance, ClientAllowanceDetails.IsUniformAllowanceComputed)
        txtUniformAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceUniformReceived
        txtUniformExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceUniformExempted
        txtUniformTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceUniformTaxableAllowance


        ' The Hilly boxes map to the txtAllowanceHillyArea properties under
        ' IsHillyAllowanceComputed.
        EnableDisableAllowanceFields(txtHillyAllowanceReceived, ClientAllowanceDetails.IsHillyAllowanceComputed)
        EnableDisableAllowanceFields(txtHillyExemptedAllowance, ClientAllowanceDetails.IsHillyAllowanceComputed)
        txtHillyAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceHillyAreaReceived
        txtHillyExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceHillyAreaExempted
        txtHillyTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceHillyAreaTaxableAllowance


        ' The SplComp boxes read the txtAllowanceSpecialCompensatory properties.
        EnableDisableAllowanceFields(txtSplCompAllowanceReceived, ClientAllowanceDetails.IsSplCompAllowanceComputed)
        EnableDisableAllowanceFields(txtSplCompExemptedAllowance, ClientAllowanceDetails.IsSplCompAllowanceComputed)
        txtSplCompAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceSpecialCompensatoryReceived
        txtSplCompExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceSpecialCompensatoryExempted
        txtSplCompTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceSpecialCompensatoryTaxableAllowance

        ' The GrantedTranspo boxes are tied to IsEmpTAAllowanceComputed and to the
        ' txtAllowanceTransportEmployee properties. Renaming either side has to keep this pairing
        ' intact.
        EnableDisableAllowanceFields(txtGrantedTranspoAllowanceReceived, ClientAllowanceDetails.IsEmpTAAllowanceComputed)
        EnableDisableAllowanceFields(txtGrantedTranspoExemptedAllowance, ClientAllowanceDetails.IsEmpTAAllowanceComputed)
        txtGrantedTranspoAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceTransportEmployeeReceived
        txtGrantedTranspoExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceTransportEmployeeExempted
        txtGrantedTranspoTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceTransportEmployeeTaxableAllowance
        ' The child education block starts right after the employee transport block and is keyed
        ' by IsChEduAllowanceComputed.
        EnableDisableAllowanceFields(txtChildEduAllowanceReceived, ClientAllowanceDetails.IsChEduAllowanceComputed)
        EnableDisableAllowanceFields(txtChildEduExemptedAllowance, ClientAllowanceDetails.IsChEduAllowanceComputed)

        txtChildEduAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceChildrenEducationReceived
        txtChildEduExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceChildrenEducationExempted
        txtChildEduTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceChildrenEducationTaxableAllowance


        EnableDisableAllowanceFields(txtChildHostelAllowanceReceived, ClientAllowanceDetails.IsChHostelAllowanceComputed)
        EnableDisableAllowanceFields(txtChildHostelExemptedAllowance, ClientAllowanceDetails.IsChHostelAllowanceComputed)
        ' The data-layer members for child hostel are spelled txtAllowanceChildernHostel, so these
        ' assignments have to match that spelling exactly.
        txtChildHostelAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceChildernHostelReceived
        txtChildHostelExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceChildernHostelExempted
        txtChildHostelTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceChildernHostelTaxableAllowance


        ' The CompArea boxes map to the txtAllowanceCompensatoryFieldArea properties under
        ' IsCompFieldAllowanceComputed.
        EnableDisableAllowanceFields(txtCompAreaAllowanceReceived, ClientAllowanceDetails.IsCompFieldAllowanceComputed)
        EnableDisableAllowanceFields(txtCompAreaExemptedAllowance, ClientAllowanceDetails.IsCompFieldAllowanceComputed)

        txtCompAreaAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceCompensatoryFieldAreaReceived
        txtCompAreaExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceCompensatoryFieldAreaExempted
        txtCompAreaTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceCompensatoryFieldAreaTaxableAllowance


        ' The CompModified boxes map to the txtAllowanceCompensatoryModifiedFieldArea properties
        ' under IsCompModifiedAllowanceComputed.
        EnableDisableAllowanceFields(txtCompModifiedAllowanceReceived, ClientAllowanceDetails.IsCompModifiedAllowanceComputed)
        EnableDisableAllowanceFields(txtCompModifiedExemptedAllowance, ClientAllowanceDetails.IsCompModifiedAllowanceComputed)

        txtCompModifiedAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceCompensatoryModifiedFieldAreaReceived
        txtCompModifiedExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceCompensatoryModifiedFieldAreaExempted
        txtCompModifiedTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceCompensatoryModifiedFieldAreaTaxableAllowance

        ' The Counter boxes are governed by IsCountInsurAllowanceComputed and filled from the
        ' txtAllowanceCounterInsurgency properties.
        EnableDisableAllowanceFields(txtCounterAllowanceReceived, ClientAllowanceDetails.IsCountInsurAllowanceComputed)
        EnableDisableAllowanceFields(txtCounterExemptedAllowance, ClientAllowanceDetails.IsCountInsurAllowanceComputed)


        txtCounterAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceCounterInsurgencyReceived
        txtCounterExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceCounterInsurgencyExempted
        txtCounterTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceCounterInsurgencyTaxableAllowance

        EnableDisableAllowanceFields(txtUndergroundAllowanceReceived, ClientAllowanceDetails.IsUnderGroundAllowanceComputed)
        EnableDisableAllowanceFields(txtUndergroundExemptedAllowance, ClientAllowanceDetails.IsUnderGroundAllowanceComputed)

        txtUndergroundAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceUnderGroundReceived
        txtUndergroundExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceUnderGroundExempted
        txtUndergroundTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceUnderGroundTaxableAllowance

        ' The HAltitude boxes read the txtAllowanceHighAltitude values under
        ' IsHighAltiAllowanceComputed.
        EnableDisableAllowanceFields(txtHAltitudeAllowanceReceived, ClientAllowanceDetails.IsHighAltiAllowanceComputed)
        EnableDisableAllowanceFields(txtHAltitudeExemptedAllowance, ClientAllowanceDetails.IsHighAltiAllowanceComputed)

        txtHAltitudeAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceHighAltitudeReceived
        txtHAltitudeExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceHighAltitudeExempted
        txtHAltitudeTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceHighAltitudeTaxableAllowance

        ' The HActive boxes read the txtAllowanceHighlyActiveArea values under
        ' IsHighlyActiveAllowanceComputed.
        EnableDisableAllowanceFields(txtHActiveAllowanceReceived, ClientAllowanceDetails.IsHighlyActiveAllowanceComputed)
        EnableDisableAllowanceFields(txtHActiveExemptedAllowance, ClientAllowanceDetails.IsHighlyActiveAllowanceComputed)

        txtHActiveAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceHighlyActiveAreaReceived
        txtHActiveExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceHighlyActiveAreaExempted
        txtHActiveTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceHighlyActiveAreaTaxableAllowance

        EnableDisableAllowanceFields(txtIslandAllowanceReceived, ClientAllowanceDetails.IsIslandAllowanceComputed)
        EnableDisableAllowanceFields(txtIslandExemptedAllowance, ClientAllowanceDetails.IsIslandAllowanceComputed)

        txtIslandAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceIslandDutyReceived
        txtIslandExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceIslandDutyExempted
        txtIslandTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceIslandDutyTaxableAllowance

        ' The daily allowance boxes follow the same three-value pattern as the other categories,
        ' under IsDailyAllowanceComputed.
        EnableDisableAllowanceFields(txtDailyAllowanceReceived, ClientAllowanceDetails.IsDailyAllowanceComputed)
        EnableDisableAllowanceFields(txtDailyExemptedAllowance, ClientAllowanceDetails.IsDailyAllowanceComputed)

        txtDailyAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceDailyReceived
        txtDailyExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceDailyExempted
        txtDailyTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceDailyTaxableAllowance

        EnableDisableAllowanceFields(txtBorderAllowanceReceived, ClientAllowanceDetails.IsBorderAllowanceComputed)
        EnableDisableAllowanceFields(txtBorderExemptedAllowance, ClientAllowanceDetails.IsBorderAllowanceComputed)

        txtBorderAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceBorderAreaReceived
        txtBorderExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceBorderAreaExempted
        txtBorderTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceBorderAreaTaxableAllowance

        ' The Other boxes draw on the txtAllowanceOtherTaxable properties, so their received,
        ' exempted and taxable values are read under those names.
        EnableDisableAllowanceFields(txtOtherAllowanceReceived, ClientAllowanceDetails.IsOtherAllowanceComputed)
        EnableDisableAllowanceFields(txtOtherExemptedAllowance, ClientAllowanceDetails.IsOtherAllowanceComputed)
        txtOtherAllowanceReceived.Text = ClientAllowanceDetails.txtAllowanceOtherTaxableReceived
        txtOtherExemptedAllowance.Text = ClientAllowanceDetails.txtAllowanceOtherTaxableExempted
        txtOtherTaxableAllowance.Text = ClientAllowanceDetails.txtAllowanceOtherTaxableTaxableAllowance

        ' This runs only after every category's boxes have been filled and had their flags
        ' applied, so it sees the complete loaded state.
        SetDisableControls()

        ' The recalculation comes after all boxes hold the loaded values and before IsFormLoaded
        ' turns True, so it works on the full set of figures while the form still counts as
        ' loading.
        CalculatAllowanceOnForm()
        ' Setting this last marks the tab as fully loaded only once the values, the control states
        ' and the recalculation are all in place.
        IsFormLoaded = True

    End Sub

End Class
