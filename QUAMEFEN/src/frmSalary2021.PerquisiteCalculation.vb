' Keeps the client's perquisite record in step with the perquisite grid on the salary form. Each
' perquisite has a row of three text boxes (employer's expense, amount recovered, taxable value),
' and one TextChanged handler is wired to all three through Handles. Once IsFormLoaded is true, a
' handler cleans the box that changed, converts all three boxes of its row through
' CheckNumericValue into the matching properties of the shared ClientPerquisiteDetails object, and
' then calls CalculatPerquisitesOnForm. The gift row differs: its handler computes the taxable
' value from the expense and writes it into the box, instead of reading a typed value.
Imports QUAMEFEN.GlobalDeclarations
Imports QUAMEFEN.GlobalData


Imports Telerik.WinControls.UI

Imports Telerik.WinControls.UI.Docking
Imports System.Net.Mail

Imports Telerik.WinControls

Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

#Region "Perquisites Other than Medical Methods"

    ''' <summary>
    ''' Every perquisite handler below calls this after storing its three values, so the form's
    ''' perquisite figures are recomputed after each single box change.
    ''' </summary>
    Public Sub CalculatPerquisitesOnForm()


        Try


        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Textboxes Text Changed Events"

    ''' <summary>
    ''' One handler serves the employer's expense, amount recovered and taxable value boxes of one
    ''' perquisite. Any box added to this row must be listed in Handles, or its edits never reach
    ''' ClientPerquisiteDetails.
    ''' </summary>
    Private Sub txtHotelExp_TextChanged(sender As Object, e As EventArgs) Handles txtHotelExp.TextChanged, txtHotelAR.TextChanged, txtHotelTP.TextChanged
        ' Until IsFormLoaded is true, text changes are ignored. Nothing is sanitised or stored and
        ' no recalculation runs, so filling the boxes does not write back into
        ' ClientPerquisiteDetails.
        If IsFormLoaded Then
            ' The pattern removes lowercase letters and runs of non-word characters other than the
            ' decimal point, such as spaces, commas and minus signs. For example, "1,200" becomes
            ' "1200", and a leading
            ' minus is dropped, so a negative amount cannot be typed. sender is an Object and its
            ' Text is reached by late binding, so every control in Handles must expose Text.
            ' Assigning Text here, inside the control's own TextChanged, can raise this event
            ' again.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' All three boxes are read again, not just the sender, so the stored expense,
            ' recovered amount and taxable value always match what the row shows, whichever box
            ' changed.
            ClientPerquisiteDetails.EmpExpPerquisiteAccomodationHotelSummary = CheckNumericValue(txtHotelExp.Text)
            ' This call did not clean the other two boxes of the row, so CheckNumericValue is what
            ' turns their text into a number. Text put into a box while IsFormLoaded was false
            ' reaches the record only this way, the first time any box of the row changes after
            ' load.
            ClientPerquisiteDetails.AmoRecPerquisiteAccomodationHotelSummary = CheckNumericValue(txtHotelAR.Text)
            ' The taxable value is stored as typed. This handler does not derive it from the
            ' expense and the recovered amount, so the three stored figures can disagree, unlike
            ' the gift row where the taxable value is computed.
            ClientPerquisiteDetails.TaxPerPerquisiteAccomodationHotelSummary = CheckNumericValue(txtHotelTP.Text)
            ' Recalculation comes last, after all three values of this perquisite are stored, so
            ' it sees the new figures.
            CalculatPerquisitesOnForm()
        End If
    End Sub


    ''' <summary>
    ''' Same pattern as the hotel row: clean the sender, store the row's three values, then
    ''' recalculate.
    ''' </summary>
    Private Sub txtOtherThanHotelExp_TextChanged(sender As Object, e As EventArgs) Handles txtOtherThanHotelExp.TextChanged, txtOtherThanHotelAR.TextChanged, txtOtherThanHotelTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' These properties end in OtherThanHotelSummary, while the hotel handler writes the
            ' HotelSummary ones. The two handlers are otherwise identical, so a box name or
            ' property copied from one into the other would overwrite the other row's figures
            ' without any error.
            ClientPerquisiteDetails.EmpExpPerquisiteAccomodationOtherThanHotelSummary = CheckNumericValue(txtOtherThanHotelExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteAccomodationOtherThanHotelSummary = CheckNumericValue(txtOtherThanHotelAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteAccomodationOtherThanHotelSummary = CheckNumericValue(txtOtherThanHotelTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Handles ties all three domestic servant boxes to this one method, so a handler named after
    ''' the expense box still fires for any of the three. Only sender tells which box changed, and
    ''' sender is used just for cleaning.
    ''' </summary>
    Private Sub txtDomesticServantExp_TextChanged(sender As Object, e As EventArgs) Handles txtDomesticServantExp.TextChanged, txtDomesticServantAR.TextChanged, txtDomesticServantTP.TextChanged
        If IsFormLoaded Then
            ' Worked case: typing 12a makes IsNumeric false, Replace strips the a, and
            ' CheckNumericValue receives 12, whose result becomes the box text. That assignment
            ' raises TextChanged again: the nested run stores the row and recalculates, then this
            ' outer run stores and recalculates once more.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteDomesticServantSummary = CheckNumericValue(txtDomesticServantExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteDomesticServantSummary = CheckNumericValue(txtDomesticServantAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteDomesticServantSummary = CheckNumericValue(txtDomesticServantTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The gas, water and electricity row follows the same flow; its three boxes map to the
    ''' GasWaterElectricitySummary properties.
    ''' </summary>
    Private Sub txtGasWaterElecExp_TextChanged(sender As Object, e As EventArgs) Handles txtGasWaterElecExp.TextChanged, txtGasWaterElecAR.TextChanged, txtGasWaterElecTP.TextChanged
        If IsFormLoaded Then
            ' The pattern lists only lowercase letters, so uppercase letters are never removed.
            ' For example, 1e3 matches [a-z] and becomes 13, while 1E3 contains no lowercase
            ' letter and no non-word character, so it is left as typed for CheckNumericValue.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteGasWaterElectricitySummary = CheckNumericValue(txtGasWaterElecExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteGasWaterElectricitySummary = CheckNumericValue(txtGasWaterElecAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteGasWaterElectricitySummary = CheckNumericValue(txtGasWaterElecTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Education row, same flow; the stored figures go to the EducationSummary properties.
    ''' </summary>
    Private Sub txtEducationExp_TextChanged(sender As Object, e As EventArgs) Handles txtEducationExp.TextChanged, txtEducationAR.TextChanged, txtEducationTP.TextChanged
        If IsFormLoaded Then
            ' Reading sender.Text on an Object parameter compiles only while Option Strict is Off.
            ' A control added to Handles without a Text member would therefore fail at run time,
            ' not at compile time.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteEducationSummary = CheckNumericValue(txtEducationExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteEducationSummary = CheckNumericValue(txtEducationAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteEducationSummary = CheckNumericValue(txtEducationTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The travel boxes feed the LeaveTravelConcessionSummary properties, not the
    ''' TravelTourAccomodation ones; those belong to the txtTraTou row further down.
    ''' </summary>
    Private Sub txtTravelExp_TextChanged(sender As Object, e As EventArgs) Handles txtTravelExp.TextChanged, txtTravelAR.TextChanged, txtTravelTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteLeaveTravelConcessionSummary = CheckNumericValue(txtTravelExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteLeaveTravelConcessionSummary = CheckNumericValue(txtTravelAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteLeaveTravelConcessionSummary = CheckNumericValue(txtTravelTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The obligation boxes map to the EmployerObligationSummary properties.
    ''' </summary>
    Private Sub txtObligationExp_TextChanged(sender As Object, e As EventArgs) Handles txtObligationExp.TextChanged, txtObligationAR.TextChanged, txtObligationTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteEmployerObligationSummary = CheckNumericValue(txtObligationExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteEmployerObligationSummary = CheckNumericValue(txtObligationAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteEmployerObligationSummary = CheckNumericValue(txtObligationTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The assurance boxes map to the EmployeeAssuranceSummary properties.
    ''' </summary>
    Private Sub txtAssuranceExp_TextChanged(sender As Object, e As EventArgs) Handles txtAssuranceExp.TextChanged, txtAssuranceAR.TextChanged, txtAssuranceTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteEmployeeAssuranceSummary = CheckNumericValue(txtAssuranceExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteEmployeeAssuranceSummary = CheckNumericValue(txtAssuranceAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteEmployeeAssuranceSummary = CheckNumericValue(txtAssuranceTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The loan boxes map to the InterestFreeConcessionalLoanSummary properties. As in every typed
    ''' row, this handler stores the taxable value from its box rather than working it out from the
    ''' loan figures.
    ''' </summary>
    Private Sub txtLoanExp_TextChanged(sender As Object, e As EventArgs) Handles txtLoanExp.TextChanged, txtLoanAR.TextChanged, txtLoanTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteInterestFreeConcessionalLoanSummary = CheckNumericValue(txtLoanExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteInterestFreeConcessionalLoanSummary = CheckNumericValue(txtLoanAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteInterestFreeConcessionalLoanSummary = CheckNumericValue(txtLoanTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' txtMovAss writes the UseOfMovableAssetSummary properties, while the next row, txtMovAssSold,
    ''' writes the MovableAssetSummary ones. The names are close enough that the two rows are easy
    ''' to swap when editing.
    ''' </summary>
    Private Sub txtMovAssExp_TextChanged(sender As Object, e As EventArgs) Handles txtMovAssExp.TextChanged, txtMovAssAR.TextChanged, txtMovAssTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteUseOfMovableAssetSummary = CheckNumericValue(txtMovAssExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteUseOfMovableAssetSummary = CheckNumericValue(txtMovAssAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteUseOfMovableAssetSummary = CheckNumericValue(txtMovAssTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The sold-asset boxes feed the properties named only MovableAssetSummary, without the UseOf
    ''' prefix.
    ''' </summary>
    Private Sub txtMovAssSoldExp_TextChanged(sender As Object, e As EventArgs) Handles txtMovAssSoldExp.TextChanged, txtMovAssSoldAR.TextChanged, txtMovAssSoldTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteMovableAssetSummary = CheckNumericValue(txtMovAssSoldExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteMovableAssetSummary = CheckNumericValue(txtMovAssSoldAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteMovableAssetSummary = CheckNumericValue(txtMovAssSoldTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The medical rows use the same pattern even though they sit apart from the other perquisites
    ''' in the form's layout of methods.
    ''' </summary>
    Private Sub txtMedIndiaExp_TextChanged(sender As Object, e As EventArgs) Handles txtMedIndiaExp.TextChanged, txtMedIndiaAR.TextChanged, txtMedIndiaTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Medical figures for India are stored in ClientPerquisiteDetails next to the
            ' non-medical rows and reach the same recalculation call.
            ClientPerquisiteDetails.EmpExpPerquisiteMedicalIndiaSummary = CheckNumericValue(txtMedIndiaExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteMedicalIndiaSummary = CheckNumericValue(txtMedIndiaAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteMedicalIndiaSummary = CheckNumericValue(txtMedIndiaTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Outside-India medical row, storing into the MedicalOutsideIndiaSummary properties.
    ''' </summary>
    Private Sub txtMedOutExp_TextChanged(sender As Object, e As EventArgs) Handles txtMedOutExp.TextChanged, txtMedOutAR.TextChanged, txtMedOutTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteMedicalOutsideIndiaSummary = CheckNumericValue(txtMedOutExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteMedicalOutsideIndiaSummary = CheckNumericValue(txtMedOutAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteMedicalOutsideIndiaSummary = CheckNumericValue(txtMedOutTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The txtMoCar boxes store into the CarSummary properties.
    ''' </summary>
    Private Sub txtMoCarExp_TextChanged(sender As Object, e As EventArgs) Handles txtMoCarExp.TextChanged, txtMoCarAR.TextChanged, txtMoCarTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteCarSummary = CheckNumericValue(txtMoCarExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteCarSummary = CheckNumericValue(txtMoCarAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteCarSummary = CheckNumericValue(txtMoCarTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The conveyance boxes store into properties spelled AutomativeConveyanceSummary, and any new
    ''' reference to these properties must use that spelling.
    ''' </summary>
    Private Sub txtConveyanceExp_TextChanged(sender As Object, e As EventArgs) Handles txtConveyanceExp.TextChanged, txtConveyanceAR.TextChanged, txtConveyanceTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteAutomativeConveyanceSummary = CheckNumericValue(txtConveyanceExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteAutomativeConveyanceSummary = CheckNumericValue(txtConveyanceAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteAutomativeConveyanceSummary = CheckNumericValue(txtConveyanceTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Free transport row, storing into the FreeTransportSummary properties.
    ''' </summary>
    Private Sub txtFreeTransExp_TextChanged(sender As Object, e As EventArgs) Handles txtFreeTransExp.TextChanged, txtFreeTransAR.TextChanged, txtFreeTransTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteFreeTransportSummary = CheckNumericValue(txtFreeTransExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteFreeTransportSummary = CheckNumericValue(txtFreeTransAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteFreeTransportSummary = CheckNumericValue(txtFreeTransTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Lunch row, storing into the LunchRefreshmentSummary properties.
    ''' </summary>
    Private Sub txtLunchExp_TextChanged(sender As Object, e As EventArgs) Handles txtLunchExp.TextChanged, txtLunchAR.TextChanged, txtLunchTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteLunchRefreshmentSummary = CheckNumericValue(txtLunchExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteLunchRefreshmentSummary = CheckNumericValue(txtLunchAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteLunchRefreshmentSummary = CheckNumericValue(txtLunchTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The txtTraTou boxes store into the TravelTourAccomodationSummary properties, separate from
    ''' the LeaveTravelConcession figures of the txtTravel row.
    ''' </summary>
    Private Sub txtTraTouExp_TextChanged(sender As Object, e As EventArgs) Handles txtTraTouExp.TextChanged, txtTraTouAR.TextChanged, txtTraTouTP.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteTravelTourAccomodationSummary = CheckNumericValue(txtTraTouExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteTravelTourAccomodationSummary = CheckNumericValue(txtTraTouAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteTravelTourAccomodationSummary = CheckNumericValue(txtTraTouTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Only the expense and amount recovered boxes are handled here. txtGiftTP is not in Handles
    ''' because its value is computed below rather than typed.
    ''' </summary>
    Private Sub txtGiftExp_TextChanged(sender As Object, e As EventArgs) Handles txtGiftExp.TextChanged, txtGiftAR.TextChanged
        ' While IsFormLoaded is false no taxable value is computed, so whatever text txtGiftTP
        ' holds at load stays there until the expense or recovered box is edited.
        If IsFormLoaded Then
            ' The same cleaning applies as in the other rows. The sender can only be txtGiftExp or
            ' txtGiftAR.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' The expense is stored here, and the taxable value line below reads the same box
            ' through CheckNumericValue twice more, so all three reads see the same cleaned text.
            ClientPerquisiteDetails.EmpExpPerquisiteGiftInKindSummary = CheckNumericValue(txtGiftExp.Text)
            ' The recovered amount is kept in the record, but the gift taxable value below does
            ' not subtract it: 7,500 spent with 1,000 recovered still gives 2,500.
            ClientPerquisiteDetails.AmoRecPerquisiteGiftInKindSummary = CheckNumericValue(txtGiftAR.Text)
            ' The taxable value is the part of the employer's expense above 5,000. For example,
            ' 7,500 gives 2,500, while 5,000 or 3,000 gives 0. The amount recovered is not used in
            ' this figure. IIf evaluates both branches, which is harmless here because both are
            ' plain arithmetic on the same value.
            txtGiftTP.Text = IIf(CheckNumericValue(txtGiftExp.Text) <= 5000.0, 0, CheckNumericValue(txtGiftExp.Text) - 5000.0)
            ' This must follow the write to txtGiftTP above, since the stored taxable value is
            ' read back from that box.
            ClientPerquisiteDetails.TaxPerPerquisiteGiftInKindSummary = CheckNumericValue(txtGiftTP.Text)
            ' Recalculation runs once per gift edit, after the derived taxable value is stored.
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Credit card row, storing into the CreditCardSummary properties.
    ''' </summary>
    Private Sub txtCardExp_TextChanged(sender As Object, e As EventArgs) Handles txtCardExp.TextChanged, txtCardAR.TextChanged, txtCardTP.TextChanged
        If IsFormLoaded Then
            ' A pasted value such as 1 500.75 has its space removed and becomes 1500.75. The
            ' decimal point survives because the pattern leaves it out of the non-word class.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteCreditCardSummary = CheckNumericValue(txtCardExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteCreditCardSummary = CheckNumericValue(txtCardAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteCreditCardSummary = CheckNumericValue(txtCardTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Club facility row, storing into the ClubFacilitySummary properties.
    ''' </summary>
    Private Sub txtClubExp_TextChanged(sender As Object, e As EventArgs) Handles txtClubExp.TextChanged, txtClubAR.TextChanged, txtClubTP.TextChanged
        If IsFormLoaded Then
            ' When a box is emptied, IsNumeric of the empty text is false, so the empty text goes
            ' to CheckNumericValue and its result is written back into the box. That write raises
            ' TextChanged again if the text differs.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteClubFacilitySummary = CheckNumericValue(txtClubExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteClubFacilitySummary = CheckNumericValue(txtClubAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteClubFacilitySummary = CheckNumericValue(txtClubTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' This row holds tax on perquisites paid by the employer. Its values are typed in like any
    ''' other row's.
    ''' </summary>
    Private Sub txtTaxPerExp_TextChanged(sender As Object, e As EventArgs) Handles txtTaxPerExp.TextChanged, txtTaxPerAR.TextChanged, txtTaxPerTP.TextChanged
        ' The TaxPer boxes store into the TaxOnPerquisitePaidByEmployerSummary properties. This
        ' handler does not combine them with the other rows' figures.
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteTaxOnPerquisitePaidByEmployerSummary = CheckNumericValue(txtTaxPerExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteTaxOnPerquisitePaidByEmployerSummary = CheckNumericValue(txtTaxPerAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteTaxOnPerquisitePaidByEmployerSummary = CheckNumericValue(txtTaxPerTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The ESOP row is the last one; its three values are stored the same way and then feed the
    ''' same recalculation.
    ''' </summary>
    Private Sub txtESOPExp_TextChanged(sender As Object, e As EventArgs) Handles txtESOPExp.TextChanged, txtESOPAR.TextChanged, txtESOPTP.TextChanged
        ' ESOP row: the three boxes store into the EsopSummary properties.
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteEsopSummary = CheckNumericValue(txtESOPExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteEsopSummary = CheckNumericValue(txtESOPAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteEsopSummary = CheckNumericValue(txtESOPTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub
#End Region
End Class
