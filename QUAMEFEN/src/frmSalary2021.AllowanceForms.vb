' Handles the allowance part of the salary form. Each of six groups of three boxes (received,
' exempted and taxable amount) strips bad characters from the edited box, copies all three values
' into ClientAllowanceDetails and then calls CalculatAllowanceOnForm. SaveAllowanceData writes the
' allowance dataset, rebuilds ClientAllowanceDetails and then updates the linked salary values.
' Each allowance button first saves the dataset, then opens a modal detail form, then reruns the
' form's Load handler. A key handler closes the form on Escape and, on Enter, copies the value of
' the last focused salary box into the same-named boxes with a higher number.
Option Compare Text

Imports System.Text.RegularExpressions
Imports DataAccessLayer

Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    ''To track condition for TExtbox Name and Index

    Private Sub txtHAltitudeAllowanceReceived_TextChanged(sender As Object, e As EventArgs) Handles txtHAltitudeAllowanceReceived.TextChanged, txtHAltitudeExemptedAllowance.TextChanged, txtHAltitudeTaxableAllowance.TextChanged

        ' Changes raised while IsFormLoaded is False are ignored. Filling these boxes before that
        ' flag is set therefore writes nothing into ClientAllowanceDetails and starts no
        ' recalculation.
        If IsFormLoaded = False Then Exit Sub

        ' sender is read late-bound, so any sender with a Text member works here. The pattern
        ' removes lowercase letters and every character that is neither a word character nor a
        ' dot: "1,000" passes IsNumeric but still matches on the comma and becomes "1000", and
        ' "12a5" becomes "125" before CheckNumericValue. Assigning sender.Text raises TextChanged
        ' again for this box whenever the text actually changes, so the handler runs again on the
        ' cleaned text.
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ' All three boxes are read again whichever one fired the event. After any single edit, the
        ' received, exempted and taxable fields stay in step with all three boxes on screen.
        ClientAllowanceDetails.txtAllowanceHighAltitudeReceived = CheckNumericValue(txtHAltitudeAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceHighAltitudeExempted = CheckNumericValue(txtHAltitudeExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceHighAltitudeTaxableAllowance = CheckNumericValue(txtHAltitudeTaxableAllowance.Text)
        ' The recalculation runs only after all three fields have been copied, so it never starts
        ' with a partly updated group.
        CalculatAllowanceOnForm()
    End Sub

    ''' <summary>
    ''' Same clean, copy and recalculate sequence as the high-altitude handler. It covers the highly
    ''' active area boxes and their three HighlyActiveArea fields.
    ''' </summary>
    Private Sub txtHActiveAllowanceReceived_TextChanged(sender As Object, e As EventArgs) Handles txtHActiveAllowanceReceived.TextChanged, txtHActiveExemptedAllowance.TextChanged, txtHActiveTaxableAllowance.TextChanged

        If IsFormLoaded = False Then Exit Sub

        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceHighlyActiveAreaReceived = CheckNumericValue(txtHActiveAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceHighlyActiveAreaExempted = CheckNumericValue(txtHActiveExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceHighlyActiveAreaTaxableAllowance = CheckNumericValue(txtHActiveTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub

    ''' <summary>
    ''' Island duty group. It follows the same steps, and the three island boxes map to the
    ''' IslandDuty fields of ClientAllowanceDetails.
    ''' </summary>
    Private Sub txtIslandAllowanceReceived_TextChanged(sender As Object, e As EventArgs) Handles txtIslandAllowanceReceived.TextChanged, txtIslandExemptedAllowance.TextChanged, txtIslandTaxableAllowance.TextChanged

        If IsFormLoaded = False Then Exit Sub

        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceIslandDutyReceived = CheckNumericValue(txtIslandAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceIslandDutyExempted = CheckNumericValue(txtIslandExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceIslandDutyTaxableAllowance = CheckNumericValue(txtIslandTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub

    ''' <summary>
    ''' Daily allowance group. It follows the same steps, writing to the Daily received, exempted
    ''' and taxable fields.
    ''' </summary>
    Private Sub txtDailyAllowanceReceived_TextChanged(sender As Object, e As EventArgs) Handles txtDailyAllowanceReceived.TextChanged, txtDailyExemptedAllowance.TextChanged, txtDailyTaxableAllowance.TextChanged

        If IsFormLoaded = False Then Exit Sub

        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceDailyReceived = CheckNumericValue(txtDailyAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceDailyExempted = CheckNumericValue(txtDailyExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceDailyTaxableAllowance = CheckNumericValue(txtDailyTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub

    ''' <summary>
    ''' Border area group. It follows the same steps, writing to the BorderArea fields.
    ''' </summary>
    Private Sub txtBorderAllowanceReceived_TextChanged(sender As Object, e As EventArgs) Handles txtBorderAllowanceReceived.TextChanged, txtBorderExemptedAllowance.TextChanged, txtBorderTaxableAllowance.TextChanged

        If IsFormLoaded = False Then Exit Sub

        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceBorderAreaReceived = CheckNumericValue(txtBorderAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceBorderAreaExempted = CheckNumericValue(txtBorderExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceBorderAreaTaxableAllowance = CheckNumericValue(txtBorderTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub

    ''' <summary>
    ''' The boxes named Other map to the OtherTaxable fields of ClientAllowanceDetails, not to
    ''' fields named Other.
    ''' </summary>
    Private Sub txtOtherAllowanceReceived_TextChanged(sender As Object, e As EventArgs) Handles txtOtherAllowanceReceived.TextChanged, txtOtherExemptedAllowance.TextChanged, txtOtherTaxableAllowance.TextChanged

        If IsFormLoaded = False Then Exit Sub

        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ClientAllowanceDetails.txtAllowanceOtherTaxableReceived = CheckNumericValue(txtOtherAllowanceReceived.Text)
        ClientAllowanceDetails.txtAllowanceOtherTaxableExempted = CheckNumericValue(txtOtherExemptedAllowance.Text)
        ClientAllowanceDetails.txtAllowanceOtherTaxableTaxableAllowance = CheckNumericValue(txtOtherTaxableAllowance.Text)
        CalculatAllowanceOnForm()
    End Sub

    Private Sub btnAllowanceSave_Click(sender As Object, e As EventArgs) Handles btnAllowanceSave.Click
        ' Uses the default IsShowMessage of True, so a successful salary update shows the
        ' confirmation, and the form stays open either way.
        SaveAllowanceData()
    End Sub

    Private Sub btnAllowanceSaveClose_Click(sender As Object, e As EventArgs) Handles btnAllowanceSaveClose.Click
        ' SaveAllowanceData reports its own errors and sets IsFormDirty again when a save fails,
        ' so the form stays open in that case.
        SaveAllowanceData()
        If IsFormDirty = False Then Me.Close()
    End Sub

    ''' <summary>
    ''' The order is: persist the allowance dataset, replace ClientAllowanceDetails, update the
    ''' associated salary values, then update the salary data. The confirmation appears only when
    ''' UpdateSalaryData returns True and IsShowMessage is set. Callers that pass False get no
    ''' success message but still see errors.
    ''' </summary>
    Public Sub SaveAllowanceData(Optional IsShowMessage As Boolean = True)
        Try
            ' This is cleared before anything is written, and the Catch below sets it True again.
            IsFormDirty = False
            ' The dataset must be written before the next line replaces ClientAllowanceDetails.
            ' After that replacement, the old DSSalaryAllowances can no longer be reached through
            ' it.
            ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
            'Setting for while form closed
            ClientAllowanceDetails = New ClsClientSalaryAllowanceDetails2021(SalaryObject.Salaryid, My.Settings.gCurrentUserID)
            Dim obj As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
            ' The regime flag, the current financial year and the organisation id (passed as a
            ' string) decide which salary record these updated values apply to.
            obj.UpdateSalaryRFAValues(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString, IsNewRegime)
            ' A False result is silent: no message appears, no exception is raised, and
            ' IsFormDirty stays False, so Save and Close still closes the form.
            If ClsDLDataManager.UpdateSalaryData(My.Settings.gCurrentOrgID.ToString, SalaryObject.Salaryid, gCurrentFinyear, gCurrentQuarter, gCurrentFormCode, 1) Then
                If IsShowMessage Then ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            ' Errors from any step are shown even when IsShowMessage is False, and they are not
            ' rethrown. Callers can read IsFormDirty to tell a failed save from a good one.
            IsFormDirty = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Each allowance handler is also wired to a label's Click, so clicking the caption does the
    ''' same as clicking the button.
    ''' </summary>
    Private Sub btnAllowances_Click(sender As Object, e As EventArgs) Handles btnHRAllowances.Click, Label37.Click
        ' Pending allowance edits are written before the dialog opens. Unlike SaveAllowanceData,
        ' this neither rebuilds ClientAllowanceDetails nor updates the salary data, and nothing
        ' here catches a failure.
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmHouseRentAllowance
            ' ShowDialog blocks this handler until the detail form closes, so the reload below
            ' runs only afterwards.
            .ShowDialog()
        End With
        ' The form's own Load handler is rerun with the click's sender and arguments, so the
        ' screen is refreshed after the dialog whatever result the dialog returned.
        Call frmSalary2021_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Same save, modal dialog, reload sequence as the house rent handler, for the entertainment
    ''' dialog.
    ''' </summary>
    Private Sub btnEntertAllowance_Click(sender As Object, e As EventArgs) Handles btnEntertAllowance.Click, Label41.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmEntertainmentAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Transport button and Label42 open the transport dialog using the same three steps.
    ''' </summary>
    Private Sub btnTransportAllowance_Click(sender As Object, e As EventArgs) Handles btnTransportAllowance.Click, Label42.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmTransportAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnConveyance_Click(sender As Object, e As EventArgs) Handles btnConveyance.Click, Label43.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmConveyanceAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnRescAllowance_Click(sender As Object, e As EventArgs) Handles btnRescAllowance.Click, Label44.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmResearchAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnHelperAllowance_Click(sender As Object, e As EventArgs) Handles btnHelperAllowance.Click, Label45.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmHelperAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnUniformAllowance_Click(sender As Object, e As EventArgs) Handles btnUniformAllowance.Click, Label46.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmUniformAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    ''' <summary>
    ''' The hilly area dialog follows the same save-before and reload-after pattern.
    ''' </summary>
    Private Sub btnHillyAllowance_Click(sender As Object, e As EventArgs) Handles btnHillyAllowance.Click, Label47.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmHillyAreaAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Despite the button name, this opens the tribal scheduled area dialog.
    ''' </summary>
    Private Sub btnSplCompAllowance_Click(sender As Object, e As EventArgs) Handles btnSplCompAllowance.Click, Label48.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmTribalScheduledAreaAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    ''' <summary>
    ''' The granted allowance button and Label49 open the employee transport allowance dialog.
    ''' </summary>
    Private Sub btnGrantedAllowance_Click(sender As Object, e As EventArgs) Handles btnGrantedAllowance.Click, Label49.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmEmployeeTransportAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Child education and child hostel, below, each have their own dialog but the same sequence.
    ''' </summary>
    Private Sub btnChldEduAllowance_Click(sender As Object, e As EventArgs) Handles btnChldEduAllowance.Click, Label50.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmChildEducationAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnChldHostelAllowance_Click(sender As Object, e As EventArgs) Handles btnChldHostelAllowance.Click, Label61.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmChildHostelAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    ''' <summary>
    ''' The compensatory field area button here and the modified variant below open separate
    ''' dialogs.
    ''' </summary>
    Private Sub btnCompFieldAreaAllowance_Click(sender As Object, e As EventArgs) Handles btnCompFieldAreaAllowance.Click, Label60.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmCompensatoryFieldAreaAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnCompModiAllowance_Click(sender As Object, e As EventArgs) Handles btnCompModiAllowance.Click, Label59.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmCompensatoryModifiedFieldAreaAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnCounterAllowance_Click(sender As Object, e As EventArgs) Handles btnCounterAllowance.Click, Label58.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmCounterInsurgencyAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Underground, high altitude, highly active, island, daily and border dialogs below all follow
    ''' the same pattern. After each one the reload refreshes the matching text-box groups handled
    ''' above.
    ''' </summary>
    Private Sub btnUndergAllowance_Click(sender As Object, e As EventArgs) Handles btnUndergAllowance.Click, Label57.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmUndergroundAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnHighAltiAllowance_Click(sender As Object, e As EventArgs) Handles btnHighAltiAllowance.Click, Label56.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmHighAltitudeAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnHighlyActiveAllowance_Click(sender As Object, e As EventArgs) Handles btnHighlyActiveAllowance.Click, Label55.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmHighlyActiveAreaAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnIslandAllowance_Click(sender As Object, e As EventArgs) Handles btnIslandAllowance.Click, Label54.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmIslandDutyAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnDailyAllowance_Click(sender As Object, e As EventArgs) Handles btnDailyAllowance.Click, Label53.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmDailyAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub btnBorderAllowance_Click(sender As Object, e As EventArgs) Handles btnBorderAllowance.Click, Label52.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmBorderAreaAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    ''' <summary>
    ''' The Other allowance button opens the OtherTaxable dialog, matching the naming of the Other
    ''' text-box fields.
    ''' </summary>
    Private Sub btnOtherAllowance_Click(sender As Object, e As EventArgs) Handles btnOtherAllowance.Click, Label51.Click
        ClsDLDataManager.SaveDS(ClientAllowanceDetails.DSSalaryAllowances)
        With New frmOtherTaxableAllowance
            .ShowDialog()
        End With
        Call frmSalary2021_Load(sender, e)
    End Sub

    Private Sub frmSalary2021_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        'Handling Close
        If e.KeyCode = Keys.Escape Then
            ' Close does not end this handler. The Enter check below still runs, but it cannot be
            ' true for the same key.
            Me.Close()
        End If

        ' Fill-down needs a source box. SelectedTextBox stays empty until one of the boxes listed
        ' in the GotFocus handler has had focus.
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then

            Dim myControl As Control = Nothing
            ' The search is recursive, so the source box is found however deeply it sits in nested
            ' panels.
            Dim vFind = Me.Controls.Find(SelectedTextBox, True)
            ' A name that matches more than one control is treated as not found.
            If vFind.Length = 1 Then myControl = vFind(0)
            ' If focus has moved to a different control since the box was recorded, Enter does
            ' nothing.
            If Not myControl.ContainsFocus Then Exit Sub

            ' The value starts as the numeric form of Text and is then replaced according to the
            ' control's type.
            Dim SelectedValue As Double = CheckNumericValue(myControl.Text)
            If TypeOf (myControl) Is Telerik.WinControls.UI.RadTextBox Then
                SelectedValue = CheckNumericValue(CType(myControl, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf (myControl) Is Telerik.WinControls.UI.RadDropDownList Then
                SelectedValue = CType(myControl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf (myControl) Is CheckBox Then
                ' A checked box converts to -1 and an unchecked one to 0. CBool turns -1 back into
                ' True when the value is applied.
                SelectedValue = CType(myControl, CheckBox).Checked
            End If

            Dim ControlName As String = ""
            ' The first run of digits in the name gives the row index, and removing all digits
            ' gives the field key: "txtBonus3" gives index 3 and key "txtBonus".
            Dim SelectedTextBoxIndex As Integer = CInt(Regex.Match(SelectedTextBox, "\d+").Value)
            Dim SelectedTextBoxTextCondition As String = Regex.Replace(SelectedTextBox, "\d+", "")
            ' Only the direct children of Panel1 are scanned, unlike the recursive search used to
            ' find the source box.
            For Each ctrl As Control In SplitPanelSalary.Panel1.Controls
                ControlName = Regex.Replace(ctrl.Name, "\d+", "")
                ''Handling Decimal value fields
                If ControlName.ToLower = SelectedTextBoxTextCondition.ToLower Then
                    ' Only later rows are filled. Enter in txtBonus3 holding 5000 sets txtBonus4
                    ' to txtBonus12, and txtBonus1 and txtBonus2 keep their values.
                    If CInt(Regex.Match(ctrl.Name, "\d+").Value) > SelectedTextBoxIndex Then
                        ' Disabled targets keep their value, so locked rows are not overwritten by
                        ' fill-down.
                        If ctrl.Enabled = True Then
                            If TypeOf (ctrl) Is Telerik.WinControls.UI.RadTextBox Then
                                ' The Double is converted implicitly to a string, so 5000 is
                                ' written as "5000" and any text in the source is replaced by its
                                ' numeric form.
                                ctrl.Text = SelectedValue
                            ElseIf TypeOf (ctrl) Is Telerik.WinControls.UI.RadDropDownList Then
                                ' Both an index copied from a dropdown and a number from a text
                                ' source are converted to an integer index here.
                                CType(ctrl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = SelectedValue
                            ElseIf TypeOf (myControl) Is CheckBox Then
                                ' CBool maps any non-zero value to True. A numeric source of 0
                                ' clears the box and anything else checks it.
                                CType(ctrl, CheckBox).Checked = CBool(SelectedValue)
                            End If
                        End If
                    End If
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Only boxes listed here can become the Enter fill-down source. SelectedTextBox is never
    ''' cleared, so once focus moves to an unlisted box, Enter fills nothing until a listed box
    ''' has focus again.
    ''' </summary>
    Private Sub txtBox_GotFocus(sender As Object, e As EventArgs) Handles _
    txtBasicSalary1.GotFocus,
    txtCommissionFixed1.GotFocus,
    txtCommissionTurnoverPercentage1.GotFocus,
    txtDearnessAllowanceNotInTermsOf1.GotFocus,
    txtDearnessAllowance1.GotFocus,
    txtAdvanceSalary1.GotFocus,
    txtBonus1.GotFocus,
    txtLeaveSalaryBeforeRetirement1.GotFocus,
    txtAnyOtherSalary1.GotFocus,
    txtTotal1.GotFocus,
    txtTotal2.GotFocus,
    txtAnyOtherSalary2.GotFocus,
    txtLeaveSalaryBeforeRetirement2.GotFocus,
    txtArrearsOfSalary2.GotFocus,
    txtAdvanceSalary2.GotFocus,
    txtBonus2.GotFocus,
    txtCommissionFixed2.GotFocus,
    txtCommissionTurnoverPercentage2.GotFocus,
    txtDearnessAllowanceNotInTermsOf2.GotFocus,
    txtDearnessAllowance2.GotFocus,
    txtBasicSalary2.GotFocus,
    txtTotal5.GotFocus,
    txtAnyOtherSalary5.GotFocus,
    txtLeaveSalaryBeforeRetirement5.GotFocus,
    txtArrearsOfSalary5.GotFocus,
    txtAdvanceSalary5.GotFocus,
    txtBonus5.GotFocus,
    txtCommissionFixed5.GotFocus,
    txtCommissionTurnoverPercentage5.GotFocus,
    txtDearnessAllowanceNotInTermsOf5.GotFocus,
    txtDearnessAllowance5.GotFocus,
    txtBasicSalary5.GotFocus,
    txtTotal4.GotFocus,
    txtAnyOtherSalary4.GotFocus,
    txtLeaveSalaryBeforeRetirement4.GotFocus,
    txtArrearsOfSalary4.GotFocus,
    txtAdvanceSalary4.GotFocus,
    txtBonus4.GotFocus,
    txtCommissionFixed4.GotFocus,
    txtCommissionTurnoverPercentage4.GotFocus,
    txtDearnessAllowanceNotInTermsOf4.GotFocus,
    txtDearnessAllowance4.GotFocus,
    txtBasicSalary4.GotFocus,
    txtTotal3.GotFocus,
    txtAnyOtherSalary3.GotFocus,
    txtLeaveSalaryBeforeRetirement3.GotFocus,
    txtArrearsOfSalary3.GotFocus,
    txtAdvanceSalary3.GotFocus,
    txtBonus3.GotFocus,
    txtCommissionFixed3.GotFocus,
    txtCommissionTurnoverPercentage3.GotFocus,
    txtDearnessAllowanceNotInTermsOf3.GotFocus,
    txtDearnessAllowance3.GotFocus,
    txtBasicSalary3.GotFocus,
    txtTotal8.GotFocus,
    txtAnyOtherSalary8.GotFocus,
    txtLeaveSalaryBeforeRetirement8.GotFocus,
    txtArrearsOfSalary8.GotFocus,
    txtAdvanceSalary8.GotFocus,
    txtBonus8.GotFocus,
    txtCommissionFixed8.GotFocus,
    txtCommissionTurnoverPercentage8.GotFocus,
    txtDearnessAllowanceNotInTermsOf8.GotFocus,
    txtDearnessAllowance8.GotFocus,
    txtBasicSalary8.GotFocus,
    txtTotal7.GotFocus,
    txtAnyOtherSalary7.GotFocus,
    txtLeaveSalaryBeforeRetirement7.GotFocus,
    txtArrearsOfSalary7.GotFocus,
    txtAdvanceSalary7.GotFocus,
    txtBonus7.GotFocus,
    txtCommissionFixed7.GotFocus,
    txtCommissionTurnoverPercentage7.GotFocus,
    txtDearnessAllowanceNotInTermsOf7.GotFocus,
    txtDearnessAllowance7.GotFocus,
    txtBasicSalary7.GotFocus,
    txtTotal6.GotFocus,
    txtAnyOtherSalary6.GotFocus,
    txtLeaveSalaryBeforeRetirement6.GotFocus,
    txtArrearsOfSalary6.GotFocus,
    txtAdvanceSalary6.GotFocus,
    txtBonus6.GotFocus,
    txtCommissionFixed6.GotFocus,
    txtCommissionTurnoverPercentage6.GotFocus,
    txtDearnessAllowanceNotInTermsOf6.GotFocus,
    txtDearnessAllowance6.GotFocus,
    txtBasicSalary6.GotFocus,
    txtTotal9.GotFocus,
    txtAnyOtherSalary9.GotFocus,
    txtLeaveSalaryBeforeRetirement9.GotFocus,
    txtAdvanceSalary9.GotFocus,
    txtBonus9.GotFocus,
    txtCommissionFixed9.GotFocus,
    txtCommissionTurnoverPercentage9.GotFocus,
    txtDearnessAllowanceNotInTermsOf9.GotFocus,
    txtDearnessAllowance9.GotFocus,
    txtBasicSalary9.GotFocus,
    txtTotal10.GotFocus,
    txtAnyOtherSalary10.GotFocus,
    txtLeaveSalaryBeforeRetirement10.GotFocus,
    txtArrearsOfSalary10.GotFocus,
    txtAdvanceSalary10.GotFocus,
    txtBonus10.GotFocus,
    txtCommissionFixed10.GotFocus,
    txtCommissionTurnoverPercentage10.GotFocus,
    txtDearnessAllowanceNotInTermsOf10.GotFocus,
    txtDearnessAllowance10.GotFocus,
    txtBasicSalary10.GotFocus,
    txtTotal11.GotFocus,
    txtAnyOtherSalary11.GotFocus,
    txtLeaveSalaryBeforeRetirement11.GotFocus,
    txtArrearsOfSalary11.GotFocus,
    txtAdvanceSalary11.GotFocus,
    txtBonus11.GotFocus,
    txtCommissionFixed11.GotFocus,
    txtCommissionTurnoverPercentage11.GotFocus,
    txtDearnessAllowanceNotInTermsOf11.GotFocus,
    txtDearnessAllowance11.GotFocus,
    txtBasicSalary11.GotFocus,
    txtTotal12.GotFocus,
    txtAnyOtherSalary12.GotFocus,
    txtLeaveSalaryBeforeRetirement12.GotFocus,
    txtArrearsOfSalary12.GotFocus,
    txtAdvanceSalary12.GotFocus,
    txtBonus12.GotFocus,
    txtCommissionFixed12.GotFocus,
    txtCommissionTurnoverPercentage12.GotFocus,
    txtDearnessAllowanceNotInTermsOf12.GotFocus,
    txtDearnessAllowance12.GotFocus,
    txtBasicSalary12.GotFocus,
    txtArrearsOfSalary1.GotFocus,
    txtArrearsOfSalary9.GotFocus

        ' The stored name must end in a row number and contain no other digits, so that the index
        ' and key split on Enter works. Total boxes are listed too, so they can also act as
        ' fill-down sources.
        SelectedTextBox = sender.Name

    End Sub


End Class
