' Handles the retirement benefit and perquisite sections of the salary form. Each TextChanged
' handler covers one row of three text boxes. It strips stray characters from the box that
' changed, copies all three boxes into ClientPerquisiteDetails or ClientRetirementDetails, and
' recomputes the section. RetirementBenefitTab rebuilds the retirement details object and fills
' the seven retirement rows while IsFormLoaded is False, so those handlers stay idle during the
' fill. The save routines write a dataset through ClsDLDataManager.SaveDS, call UpdateSalaryData,
' and then rerun frmSalary2021_Load. The perquisite detail buttons save the dataset, open a modal
' sub-form, and reload the form afterwards.
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Imports QueryStringEncode
Imports Telerik.WinControls.Data
Imports Telerik.WinControls
Imports System.Text.RegularExpressions
Imports System.Math
Imports System.Management
Imports DataAccessLayer
Imports DataAccessLayer.ClsClientSalaryDetails
Imports DataAccessLayer.ClsClientSalaryPerquisitesDetails


Partial Public Class frmSalary2021
    Inherits RadForm

    ''' <summary>
    ''' Any of the three "Other" perquisite boxes raises this handler, so editing any cell in the
    ''' row refreshes the whole row in ClientPerquisiteDetails.
    ''' </summary>
    Private Sub txtOtherPerExp_TextChanged(sender As Object, e As EventArgs) Handles txtOtherPerExp.TextChanged, txtOtherPerAR.TextChanged, txtOtherPerTP.TextChanged
        ' IsFormLoaded guards against writes back into the details object while the form itself is
        ' assigning Text. Without it, every programmatic fill would trigger a store and a
        ' recalculation.
        If (IsFormLoaded) Then
            ' Same cleanup as the retirement handlers: lower-case letters and non-word characters
            ' other than "." are stripped, so "1,200.75" becomes "1200.75".
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' All three boxes are read, not just the sender. After any edit the three summary
            ' properties match the row exactly, and CalculatPerquisitesOnForm then works from that
            ' state.
            ClientPerquisiteDetails.EmpExpPerquisiteOtherSummary = CheckNumericValue(txtOtherPerExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteOtherSummary = CheckNumericValue(txtOtherPerAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteOtherSummary = CheckNumericValue(txtOtherPerTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub

    ''' <summary>
    ''' The "Fund" boxes feed the ProfitInLieuOfSalary summary properties. The cleanup and copy
    ''' steps are the same as in the other perquisite rows.
    ''' </summary>
    Private Sub txtFundExp_TextChanged(sender As Object, e As EventArgs) Handles txtFundExp.TextChanged, txtFundAR.TextChanged, txtFundTP.TextChanged
        If (IsFormLoaded) Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteProfitInLieuOfSalarySummary = CheckNumericValue(txtFundExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteProfitInLieuOfSalarySummary = CheckNumericValue(txtFundAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteProfitInLieuOfSalarySummary = CheckNumericValue(txtFundTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub

    ''' <summary>
    ''' The "AnnuAcc" boxes feed the AnnualAccretionSalary summary properties, again as a full
    ''' three-cell copy followed by recalculation.
    ''' </summary>
    Private Sub txtAnnuAccExp_TextChanged(sender As Object, e As EventArgs) Handles txtAnnuAccExp.TextChanged, txtAnnuAccAR.TextChanged, txtAnnuAccTP.TextChanged
        If (IsFormLoaded) Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientPerquisiteDetails.EmpExpPerquisiteAnnualAccretionSalarySummary = CheckNumericValue(txtAnnuAccExp.Text)
            ClientPerquisiteDetails.AmoRecPerquisiteAnnualAccretionSalarySummary = CheckNumericValue(txtAnnuAccAR.Text)
            ClientPerquisiteDetails.TaxPerPerquisiteAnnualAccretionSalarySummary = CheckNumericValue(txtAnnuAccTP.Text)
            CalculatPerquisitesOnForm()
        End If
    End Sub


    ''' <summary>
    ''' Runs the same UpdateSalaryData call as the save routines, with the same organisation, salary
    ''' id, year, quarter and form code. It does not call SaveDS first, and its Boolean result is
    ''' discarded.
    ''' </summary>
    Public Sub UpdatePerquisiteData()
        ClsDLDataManager.UpdateSalaryData(My.Settings.gCurrentOrgID.ToString, SalaryObject.Salaryid, gCurrentFinyear, gCurrentQuarter, gCurrentFormCode, 1)
    End Sub

    ''' <summary>
    ''' IsShowMessage only controls the success message. An exception message is shown in every case
    ''' through the Catch.
    ''' </summary>
    Public Sub SavePerquisiteData(Optional ByVal IsShowMessage As Boolean = True)

        Try

            ' The dirty flag is cleared before saving, and the Catch below sets it True again
            ' when SaveDS or UpdateSalaryData throws.
            IsFormDirty = False
            ' The perquisite dataset is written before the salary update. If SaveDS throws,
            ' UpdateSalaryData and the reload are skipped and control goes straight to the Catch.
            ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)

            ' A False return from UpdateSalaryData only suppresses the success message. It does
            ' not reach the Catch, so IsFormDirty stays False and Save & Close still closes the
            ' form.
            If ClsDLDataManager.UpdateSalaryData(My.Settings.gCurrentOrgID.ToString, SalaryObject.Salaryid, gCurrentFinyear, gCurrentQuarter, gCurrentFormCode, 1) Then
                If (IsShowMessage) Then
                    ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If

            ' Reruns the form's load handler with no sender or arguments to refresh the screen
            ' from stored data. It runs whether UpdateSalaryData returned True or False. An
            ' exception here also lands in the Catch and marks the form dirty, even though SaveDS
            ' has already finished.
            frmSalary2021_Load(Nothing, Nothing)

        Catch ex As Exception
            IsFormDirty = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Plain save with the success message; the form stays open and is reloaded by
    ''' SavePerquisiteData.
    ''' </summary>
    Private Sub SavePerquisitesBtn_Click(sender As Object, e As EventArgs) Handles SavePerquisitesBtn.Click
        SavePerquisiteData(True)
    End Sub

    Private Sub SavePerquisiteCloseBtn_Click(sender As Object, e As EventArgs) Handles SavePerquisiteCloseBtn.Click
        ' SavePerquisiteData shows its own errors and sets IsFormDirty again when a save fails,
        ' so the form stays open in that case.
        SavePerquisiteData(True)
        If IsFormDirty = False Then Me.Close()
    End Sub

    ''' <summary>
    ''' Closes at once. This handler does not call SaveDS or UpdateSalaryData, so row edits not yet
    ''' saved are not written by it.
    ''' </summary>
    Private Sub PerquisiteCancelBtn_Click(sender As Object, e As EventArgs) Handles PerquisiteCancelBtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The button and its label share this handler. The current perquisite dataset is saved before
    ''' the modal accommodation form opens, and the load handler reruns after it closes so the main
    ''' form shows what the dialog changed.
    ''' </summary>
    Private Sub btnPerquisiteFurnishedHotel_Click(sender As Object, e As EventArgs) Handles btnPerquisiteAccomodationHotel.Click, Label63.Click
        'Furnished Accomodation in Hotel
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim f As New frmAccomodationHotelPerquisite
        f.MaximizeBox = False
        ' ShowDialog blocks, so the reload below runs only after the user closes the dialog.
        f.ShowDialog()
        ' Unlike the save routines, this passes the click's sender and arguments through to the
        ' load handler.
        Call frmSalary2021_Load(sender, e)
    End Sub


    ''' <summary>
    ''' Replaces ClientRetirementDetails with a new object built from the salary id and the current
    ''' user id. Edits held only in the previous object are dropped. Every box is then filled from
    ''' the new object's summary properties.
    ''' </summary>
    Sub RetirementBenefitTab()

        ' Handlers stay idle while the boxes are filled below. If a property read or assignment
        ' throws before the end of this method, IsFormLoaded stays False and the retirement
        ' handlers keep ignoring input.
        IsFormLoaded = False
        IsFormDirty = False
        ClientRetirementDetails = New ClsClientSalaryRetirementDetails2021(SalaryObject.Salaryid, My.Settings.gCurrentUserID)

        ' Each row's Received box goes to EnableDisableAllowanceFields with that row's IsCompupted
        ' flag. For rows 1, 3, 4, 5 and 6 the Exempted box goes too. Rows 2 and 7 pass only
        ' Received, and no Taxable box is passed.
        EnableDisableAllowanceFields(txtRetirmentBenefitReceived1, ClientRetirementDetails.IsCompuptedRetirementBenefitGratuitySummary)
        EnableDisableAllowanceFields(txtRetirmentBenefitExempted1, ClientRetirementDetails.IsCompuptedRetirementBenefitGratuitySummary)
        ' Taxable boxes are loaded from their stored values and are not recomputed here. A
        ' mismatch with Received minus Exempted stays visible until an edit runs
        ' CalculatRetirementBenefits.
        txtRetirmentBenefitReceived1.Text = ClientRetirementDetails.RetirementBenefitReceivedGratuitySummary
        txtRetirmentBenefitExempted1.Text = ClientRetirementDetails.RetirementBenefitExemptedGratuitySummary
        txtRetirmentsBenefitsTaxable1.Text = ClientRetirementDetails.RetirementBenefitTaxableGratuitySummary

        EnableDisableAllowanceFields(txtRetirmentBenefitReceived2, ClientRetirementDetails.IsCompuptedRetirementBenefitUncommutedPensionSummary)
        txtRetirmentBenefitReceived2.Text = ClientRetirementDetails.RetirementBenefitReceivedUncommutedPensionSummary
        txtRetirmentBenefitExempted2.Text = ClientRetirementDetails.RetirementBenefitExemptedUncommutedPensionSummary
        txtRetirmentsBenefitsTaxable2.Text = ClientRetirementDetails.RetirementBenefitTaxableUncommutedPensionSummary

        EnableDisableAllowanceFields(txtRetirmentBenefitReceived3, ClientRetirementDetails.IsCompuptedRetirementBenefitCommutedPensionSummary)
        EnableDisableAllowanceFields(txtRetirmentBenefitExempted3, ClientRetirementDetails.IsCompuptedRetirementBenefitCommutedPensionSummary)
        txtRetirmentBenefitReceived3.Text = ClientRetirementDetails.RetirementBenefitReceivedCommutedPensionSummary
        txtRetirmentBenefitExempted3.Text = ClientRetirementDetails.RetirementBenefitExemptedCommutedPensionSummary
        txtRetirmentsBenefitsTaxable3.Text = ClientRetirementDetails.RetirementBenefitTaxableCommutedPensionSummary

        EnableDisableAllowanceFields(txtRetirmentBenefitReceived4, ClientRetirementDetails.IsCompuptedRetirementBenefitLeaveSalarySummary)
        EnableDisableAllowanceFields(txtRetirmentBenefitExempted4, ClientRetirementDetails.IsCompuptedRetirementBenefitLeaveSalarySummary)
        txtRetirmentBenefitReceived4.Text = ClientRetirementDetails.RetirementBenefitReceivedLeaveSalarySummary
        txtRetirmentBenefitExempted4.Text = ClientRetirementDetails.RetirementBenefitExemptedLeaveSalarySummary
        txtRetirmentsBenefitsTaxable4.Text = ClientRetirementDetails.RetirementBenefitTaxableLeaveSalarySummary

        EnableDisableAllowanceFields(txtRetirmentBenefitReceived5, ClientRetirementDetails.IsCompuptedRetirementBenefitVoluntarySummary)
        EnableDisableAllowanceFields(txtRetirmentBenefitExempted5, ClientRetirementDetails.IsCompuptedRetirementBenefitVoluntarySummary)
        txtRetirmentBenefitReceived5.Text = ClientRetirementDetails.RetirementBenefitReceivedVoluntarySummary
        txtRetirmentBenefitExempted5.Text = ClientRetirementDetails.RetirementBenefitExemptedVoluntarySummary
        txtRetirmentsBenefitsTaxable5.Text = ClientRetirementDetails.RetirementBenefitTaxableVoluntarySummary

        EnableDisableAllowanceFields(txtRetirmentBenefitReceived6, ClientRetirementDetails.IsCompuptedRetirementBenefitRetrenchmentCompensionSummary)
        EnableDisableAllowanceFields(txtRetirmentBenefitExempted6, ClientRetirementDetails.IsCompuptedRetirementBenefitRetrenchmentCompensionSummary)
        txtRetirmentBenefitReceived6.Text = ClientRetirementDetails.RetirementBenefitReceivedRetrenchmentCompensionSummary
        txtRetirmentBenefitExempted6.Text = ClientRetirementDetails.RetirementBenefitExemptedRetrenchmentCompensionSummary
        txtRetirmentsBenefitsTaxable6.Text = ClientRetirementDetails.RetirementBenefitTaxableRetrenchmentCompensionSummary

        EnableDisableAllowanceFields(txtRetirmentBenefitReceived7, ClientRetirementDetails.IsCompuptedRetirementBenefitProvidentFundSummary)
        txtRetirmentBenefitReceived7.Text = ClientRetirementDetails.RetirementBenefitReceivedProvidentFundSummary
        txtRetirmentBenefitExempted7.Text = ClientRetirementDetails.RetirementBenefitExemptedProvidentFundSummary
        txtRetirmentsBenefitsTaxable7.Text = ClientRetirementDetails.RetirementBenefitTaxableProvidentFundSummary

        ' From here on, any edit to a retirement box is sanitized, stored and followed by a full
        ' recalculation.
        IsFormLoaded = True

    End Sub

    ''' <summary>
    ''' Same save, dialog and reload sequence as the hotel accommodation button, but for the
    ''' accommodation form other than hotel.
    ''' </summary>
    Private Sub btnPerquisiteFurnishedOtherHotel_Click(sender As Object, e As EventArgs) Handles btnPerquisiteAccomodationOtherThanHotel.Click, Label91.Click
        'Furnished Accomodation Other Than Hotel
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim f As New frmAccomodationOtherThanHotelPerquisite
        f.MaximizeBox = False
        f.ShowDialog()
        Call frmSalary2021_Load(sender, e)
    End Sub
    ''' <summary>
    ''' SaveGratuityData catches its own errors and sets IsFormDirty again, so a failed save leaves the form open.
    ''' </summary>
    Private Sub btnRetirementSaveClose_Click(sender As Object, e As EventArgs) Handles btnRetirementSaveClose.Click
        Call SaveGratuityData(True)
        If IsFormDirty = False Then Me.Close()
    End Sub
    ''' <summary>
    ''' Saves the retirement data with the success message and keeps the form open. SaveGratuityData
    ''' reloads it afterwards.
    ''' </summary>
    Private Sub btnRetirementSave_Click(sender As Object, e As EventArgs) Handles btnRetirementSave.Click
        Call SaveGratuityData(True)
    End Sub
    ''' <summary>
    ''' Closes without calling SaveGratuityData.
    ''' </summary>
    Private Sub btnRetirementClose_Click(sender As Object, e As EventArgs) Handles btnRetirementClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The Taxable box is in the Handles list. CalculatRetirementBenefits writes every Taxable box,
    ''' so that recalculation can raise this handler again for the Taxable cell.
    ''' </summary>
    Private Sub txtRetirmentBenefitReceived1_TextChanged(sender As Object, e As EventArgs) Handles txtRetirmentsBenefitsTaxable1.TextChanged, txtRetirmentBenefitExempted1.TextChanged, txtRetirmentBenefitReceived1.TextChanged
        If (IsFormLoaded) Then
            ' The pattern removes lower-case letters and every non-word character except ".",
            ' including "-". So "1,250.50" becomes "1250.50" and "-300" becomes "300". Upper-case letters,
            ' digits, "_" and "." pass through to CheckNumericValue. Writing Text here raises this
            ' handler again for the same box.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' The Taxable property takes the box text as it is before the recalculation below. A
            ' changed result reaches the property through the TextChanged raised when
            ' CalculatRetirementBenefits writes the box.
            ClientRetirementDetails.RetirementBenefitReceivedGratuitySummary = CheckNumericValue(txtRetirmentBenefitReceived1.Text)
            ClientRetirementDetails.RetirementBenefitExemptedGratuitySummary = CheckNumericValue(txtRetirmentBenefitExempted1.Text)
            ClientRetirementDetails.RetirementBenefitTaxableGratuitySummary = CheckNumericValue(txtRetirmentsBenefitsTaxable1.Text)
            CalculatRetirementBenefits()
        End If
    End Sub
    ''' <summary>
    ''' Uncommuted pension row. Its Exempted box is not passed to EnableDisableAllowanceFields in
    ''' RetirementBenefitTab, but edits to it are stored and recalculated here like any other cell.
    ''' </summary>
    Private Sub txtRetirmentBenefitReceived2_TextChanged(sender As Object, e As EventArgs) Handles txtRetirmentsBenefitsTaxable2.TextChanged, txtRetirmentBenefitExempted2.TextChanged, txtRetirmentBenefitReceived2.TextChanged
        If (IsFormLoaded) Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientRetirementDetails.RetirementBenefitReceivedUncommutedPensionSummary = CheckNumericValue(txtRetirmentBenefitReceived2.Text)
            ClientRetirementDetails.RetirementBenefitExemptedUncommutedPensionSummary = CheckNumericValue(txtRetirmentBenefitExempted2.Text)
            ClientRetirementDetails.RetirementBenefitTaxableUncommutedPensionSummary = CheckNumericValue(txtRetirmentsBenefitsTaxable2.Text)
            CalculatRetirementBenefits()
        End If
    End Sub
    ''' <summary>
    ''' Commuted pension row, stored in the same three-property way before the recalculation.
    ''' </summary>
    Private Sub txtRetirmentBenefitReceived3_TextChanged(sender As Object, e As EventArgs) Handles txtRetirmentsBenefitsTaxable3.TextChanged, txtRetirmentBenefitExempted3.TextChanged, txtRetirmentBenefitReceived3.TextChanged
        If (IsFormLoaded) Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientRetirementDetails.RetirementBenefitReceivedCommutedPensionSummary = CheckNumericValue(txtRetirmentBenefitReceived3.Text)
            ClientRetirementDetails.RetirementBenefitExemptedCommutedPensionSummary = CheckNumericValue(txtRetirmentBenefitExempted3.Text)
            ClientRetirementDetails.RetirementBenefitTaxableCommutedPensionSummary = CheckNumericValue(txtRetirmentsBenefitsTaxable3.Text)
            CalculatRetirementBenefits()
        End If
    End Sub
    ''' <summary>
    ''' Leave salary row. Received and Exempted here also drive Taxable4 in
    ''' CalculatRetirementBenefits.
    ''' </summary>
    Private Sub txtRetirmentBenefitReceived4_TextChanged(sender As Object, e As EventArgs) Handles txtRetirmentsBenefitsTaxable4.TextChanged, txtRetirmentBenefitExempted4.TextChanged, txtRetirmentBenefitReceived4.TextChanged
        If (IsFormLoaded) Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientRetirementDetails.RetirementBenefitReceivedLeaveSalarySummary = CheckNumericValue(txtRetirmentBenefitReceived4.Text)
            ClientRetirementDetails.RetirementBenefitExemptedLeaveSalarySummary = CheckNumericValue(txtRetirmentBenefitExempted4.Text)
            ClientRetirementDetails.RetirementBenefitTaxableLeaveSalarySummary = CheckNumericValue(txtRetirmentsBenefitsTaxable4.Text)
            CalculatRetirementBenefits()
        End If
    End Sub
    ''' <summary>
    ''' Voluntary row, following the same strip, store and recalculate order.
    ''' </summary>
    Private Sub txtRetirmentBenefitReceived5_TextChanged(sender As Object, e As EventArgs) Handles txtRetirmentsBenefitsTaxable5.TextChanged, txtRetirmentBenefitExempted5.TextChanged, txtRetirmentBenefitReceived5.TextChanged
        If (IsFormLoaded) Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientRetirementDetails.RetirementBenefitReceivedVoluntarySummary = CheckNumericValue(txtRetirmentBenefitReceived5.Text)
            ClientRetirementDetails.RetirementBenefitExemptedVoluntarySummary = CheckNumericValue(txtRetirmentBenefitExempted5.Text)
            ClientRetirementDetails.RetirementBenefitTaxableVoluntarySummary = CheckNumericValue(txtRetirmentsBenefitsTaxable5.Text)
            CalculatRetirementBenefits()
        End If
    End Sub
    ''' <summary>
    ''' Retrenchment compensation row. All three cells are copied on any change to one of them.
    ''' </summary>
    Private Sub txtRetirmentBenefitReceived6_TextChanged(sender As Object, e As EventArgs) Handles txtRetirmentsBenefitsTaxable6.TextChanged, txtRetirmentBenefitExempted6.TextChanged, txtRetirmentBenefitReceived6.TextChanged
        If (IsFormLoaded) Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientRetirementDetails.RetirementBenefitReceivedRetrenchmentCompensionSummary = CheckNumericValue(txtRetirmentBenefitReceived6.Text)
            ClientRetirementDetails.RetirementBenefitExemptedRetrenchmentCompensionSummary = CheckNumericValue(txtRetirmentBenefitExempted6.Text)
            ClientRetirementDetails.RetirementBenefitTaxableRetrenchmentCompensionSummary = CheckNumericValue(txtRetirmentsBenefitsTaxable6.Text)
            CalculatRetirementBenefits()
        End If
    End Sub
    ''' <summary>
    ''' Provident fund row. Like row 2, only its Received box is passed to
    ''' EnableDisableAllowanceFields when the tab loads.
    ''' </summary>
    Private Sub txtRetirmentBenefitReceived7_TextChanged(sender As Object, e As EventArgs) Handles txtRetirmentsBenefitsTaxable7.TextChanged, txtRetirmentBenefitExempted7.TextChanged, txtRetirmentBenefitReceived7.TextChanged
        If (IsFormLoaded) Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientRetirementDetails.RetirementBenefitReceivedProvidentFundSummary = CheckNumericValue(txtRetirmentBenefitReceived7.Text)
            ClientRetirementDetails.RetirementBenefitExemptedProvidentFundSummary = CheckNumericValue(txtRetirmentBenefitExempted7.Text)
            ClientRetirementDetails.RetirementBenefitTaxableProvidentFundSummary = CheckNumericValue(txtRetirmentsBenefitsTaxable7.Text)
            CalculatRetirementBenefits()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes all seven Taxable boxes as SetLowerLimit(Received - Exempted), whichever row
    ''' changed. For example, Received 500000 and Exempted 300000 pass 200000 to SetLowerLimit.
    ''' Received 100000 and Exempted 150000 pass -50000.
    ''' </summary>
    Sub CalculatRetirementBenefits()
        ' The empty Catch means an exception in one row skips the rows after it without any
        ' message, while rows already written keep their new values.
        Try
            'GRATUITY
            txtRetirmentsBenefitsTaxable1.Text = SetLowerLimit(CheckNumericValue(txtRetirmentBenefitReceived1.Text) - CheckNumericValue(txtRetirmentBenefitExempted1.Text))
            'UNCOMMUTED PENSION
            txtRetirmentsBenefitsTaxable2.Text = SetLowerLimit(CheckNumericValue(txtRetirmentBenefitReceived2.Text) - CheckNumericValue(txtRetirmentBenefitExempted2.Text))
            'COMMUTED PENSION
            txtRetirmentsBenefitsTaxable3.Text = SetLowerLimit(CheckNumericValue(txtRetirmentBenefitReceived3.Text) - CheckNumericValue(txtRetirmentBenefitExempted3.Text))
            'LEAVE ENCASHMENT
            txtRetirmentsBenefitsTaxable4.Text = SetLowerLimit(CheckNumericValue(txtRetirmentBenefitReceived4.Text) - CheckNumericValue(txtRetirmentBenefitExempted4.Text))
            'VOLUNTARY
            txtRetirmentsBenefitsTaxable5.Text = SetLowerLimit(CheckNumericValue(txtRetirmentBenefitReceived5.Text) - CheckNumericValue(txtRetirmentBenefitExempted5.Text))
            'RETRENCHMENT COMP
            txtRetirmentsBenefitsTaxable6.Text = SetLowerLimit(CheckNumericValue(txtRetirmentBenefitReceived6.Text) - CheckNumericValue(txtRetirmentBenefitExempted6.Text))
            'PROVIDENT FUND
            txtRetirmentsBenefitsTaxable7.Text = SetLowerLimit(CheckNumericValue(txtRetirmentBenefitReceived7.Text) - CheckNumericValue(txtRetirmentBenefitExempted7.Text))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as SavePerquisiteData, but writes
    ''' ClientRetirementDetails.DSSalaryRetirement, the dataset behind all seven retirement rows,
    ''' not only gratuity.
    ''' </summary>
    Sub SaveGratuityData(Optional ByVal IsShowMessage As Boolean = True)

        Try

            ' The flag is cleared before writing so that a clean run leaves the form not dirty.
            ' The Catch below sets it again, which keeps Save & Close from closing after a
            ' failure.
            IsFormDirty = False
            ClsDLDataManager.SaveDS(ClientRetirementDetails.DSSalaryRetirement)

            ' As with perquisites, a False return skips only the success message and leaves
            ' IsFormDirty False.
            If ClsDLDataManager.UpdateSalaryData(My.Settings.gCurrentOrgID.ToString, SalaryObject.Salaryid, gCurrentFinyear, gCurrentQuarter, gCurrentFormCode, 1) Then
                If (IsShowMessage) Then
                    ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If

            ' The reload refreshes the screen from stored data. If it throws, the form is marked
            ' dirty even though SaveDS already ran.
            frmSalary2021_Load(Nothing, Nothing)
        Catch ex As Exception
            IsFormDirty = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Pending perquisite edits are saved, the domestic servant form runs modally, and the main
    ''' form reloads when it closes.
    ''' </summary>
    Private Sub btnPerquisiteDomesticServant_Click(sender As Object, e As EventArgs) Handles btnPerquisiteDomesticServant.Click, Label64.Click
        'Services of Sweeper, Gardener, WatchMan, Personal Attendant
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim f As New frmDomesticServantPerquisite
        f.MaximizeBox = False
        f.ShowDialog()
        Call frmSalary2021_Load(sender, e)
    End Sub
    ''' <summary>
    ''' Same save, modal dialog and reload sequence for the gas, water and electricity perquisite
    ''' form.
    ''' </summary>
    Private Sub btnPerquisiteGasWaterElectricity_Click(sender As Object, e As EventArgs) Handles btnPerquisiteGasWaterElectricity.Click, Label65.Click

        'Gas Water Electricity Perquisite
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim f As New frmGasWaterElectricityPerquisite
        f.MaximizeBox = False
        f.ShowDialog()
        Call frmSalary2021_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Same sequence for the free education perquisite form. The label shares the handler so
    ''' clicking either one opens it.
    ''' </summary>
    Private Sub btnPerquisiteEducation_Click(sender As Object, e As EventArgs) Handles btnPerquisiteEducation.Click, Label66.Click
        'Free Education for Children
        ClsDLDataManager.SaveDS(ClientPerquisiteDetails.DSSalaryPerquisite)
        Dim f As New frmFreeEducationPerquisite
        f.MaximizeBox = False
        f.ShowDialog()
        Call frmSalary2021_Load(sender, e)
    End Sub
End Class
