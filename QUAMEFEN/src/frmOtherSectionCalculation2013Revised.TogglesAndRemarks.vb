' Toggle, checkbox and date handlers copy the user's choices into ObjTransactionRevised
' (DateTaxDeducted, IsNewRegime27Q, IsThreshHold, ReasonforNonDeduction) and then re-run other
' form routines such as Calculate, SetHideBtnOtherSelectOption or the section and deductee
' selection handlers, so dependent fields refresh. A remark chosen in CmbRemarks is checked
' against the section code, the PAN text, the deduction date, the form code and the financial
' year, and a refusal cancels the change and reloads the list through FillRemarksCombo. The
' IsFormShown and LoadType1 flags keep some handlers from overwriting values while the form is
' loading. The constructor makes the window composited and stops the command bar's customize menu
' from opening. With Option Compare Text, every string equality here ignores case, so a remark "z"
' or a section "194c" matches the upper-case literals below.
Option Compare Text
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Zeroes and locks the surcharge, EC and SHEC rate boxes, unticks CheckBox2 and CheckBox3, and
    ''' locks the cess boxes. Before FY 2017, CheckBox2 to CheckBox5 are disabled in every case.
    ''' From FY 2017 they are disabled only when CheckBox1 is ticked on form 27EQ. For example, with
    ''' FY 2020 and form 27Q those four boxes keep whatever enabled state they already had.
    ''' </summary>
    Sub RESIDENTONLY27EQ()
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        txtOtherRateSurchargeOth.Text = 0
        txtOtherRateECOth.Text = 0
        txtOtherRateSHECOth.Text = 0
        txtOtherRateSurchargeOth.Enabled = False
        txtOtherRateSurchargeOth.ReadOnly = True
        txtOtherRateECOth.Enabled = False
        txtOtherRateECOth.ReadOnly = True
        txtOtherRateSHECOth.Enabled = False
        txtOtherRateSHECOth.ReadOnly = True
        If gCurrentFinyear > 2016 Then
            If CheckBox1.Checked And gCurrentFormCode = "27EQ" Then
                CheckBox2.Enabled = False
                CheckBox3.Enabled = False
                CheckBox4.Enabled = False
                CheckBox5.Enabled = False
            End If
        Else
            CheckBox2.Enabled = False
            CheckBox3.Enabled = False
            CheckBox4.Enabled = False
            CheckBox5.Enabled = False
        End If
        TxtECessPres.Enabled = False
        TxtECessPres.ReadOnly = True
        TxtSHECPres.Enabled = False
        TxtSHECPres.ReadOnly = True
        txtOtherRateECAct.Text = 0
        txtOtherRateSHECAct.Text = 0
    End Sub

    Private Sub RadScrollablePanel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadScrollablePanel1.Click

    End Sub
    ''' <summary>
    ''' Exactly one of the two payment amount boxes is enabled at a time. The box being disabled is
    ''' zeroed only after the form is shown, so values loaded into it during start-up survive.
    ''' Budget201926Q194M194NChangeRevised runs before Calculate, so the recalculation sees whatever
    ''' that call sets.
    ''' </summary>
    Private Sub chkBox194N3Preceeding_CheckedChanged(sender As Object, e As EventArgs) Handles chkBox194N3Preceeding.CheckedChanged
        If chkBox194N3Preceeding.Checked = False Then
            If IsFormShown Then
                TxtPaymentAmtA.Text = 0
            End If
            TxtPaymentAmtA.Enabled = False
            TxtPaymentAmtB.Enabled = True
        Else
            If IsFormShown Then
                TxtPaymentAmtB.Text = 0
            End If
            TxtPaymentAmtB.Enabled = False
            TxtPaymentAmtA.Enabled = True
        End If
        Budget201926Q194M194NChangeRevised()
        Calculate()
    End Sub
    ''' <summary>
    ''' Stores the new deduction date in the transaction before refreshing the option button, so the
    ''' refresh works from the current date.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        ObjTransactionRevised.DateTaxDeducted = DateTimePicker2.Value
        SetHideBtnOtherSelectOption()
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim CP As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        CP = CP Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, CP)
        ' The handler cancels every opening, so the command bar's customize menu never appears.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub


    Private Sub chkWhetherLibleTDS_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkWhetherLibleTDS.ToggleStateChanged

    End Sub

    ''' <summary>
    ''' One handler serves both toggles; sender is late-bound, so .Checked is resolved at run time.
    ''' Unticking either toggle while section "R" is selected shows a notice and moves the section
    ''' combo back to its first item.
    ''' </summary>
    Private Sub TaxDeductible206C_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles TaxCollectible206C.ToggleStateChanged, TaxDeductible206C.ToggleStateChanged
        If sender.Checked = False And cmbOtherSectionCode.Text = "R" Then

            ShowMessage("This section is not applicable.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            cmbOtherSectionCode.SelectedIndex = 0
            Exit Sub
        End If
    End Sub

    Private Sub IsNewRegime27Q_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles IsNewRegime27Q.ToggleStateChanged
        ' Changes made while the form is still loading are ignored. After it is shown, the regime
        ' flag is copied only for FY 2023 onward on 27Q or 27EQ, but the option button is
        ' refreshed for any year.
        If IsFormShown Then
            If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                ObjTransactionRevised.IsNewRegime27Q = IsNewRegime27Q.Checked
            End If
            SetHideBtnOtherSelectOption()
        End If
    End Sub


    Sub NonFiler206AB_CAA_Change()
        ' Re-runs the deductee name selection handler with the combo as sender, so values that
        ' depend on the 206AB toggle are worked out again.
        CboDeDeducteeName_SelectedIndexChanged(CboDeDeducteeName, New System.EventArgs())
    End Sub

    Private Sub NonFiler206AB_CCA_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles NonFiler206AB_CCA.ToggleStateChanged
        NonFiler206AB_CAA_Change()
    End Sub

    ''' <summary>
    ''' Shared by CmbRemarks and cmbOtherSectionCode26; a cmbOtherSectionCode26 change is not checked.
    ''' The text is read from CmbRemarks at e.Position, the index about to be selected. Setting
    ''' e.Cancel keeps the current remark,
    ''' and FillRemarksCombo reloads the list after a refusal.
    ''' </summary>
    Private Sub CmbRemarks_SelectedIndexChanging(sender As Object, e As PositionChangingCancelEventArgs) Handles CmbRemarks.SelectedIndexChanging, cmbOtherSectionCode26.SelectedIndexChanging

        ' A negative Position means no item is being selected; returning here keeps
        ' Items(e.Position) from being read out of range.
        If sender Is cmbOtherSectionCode26 OrElse e.Position < 0 Then Exit Sub
        Dim CmbText As String
        CmbText = CmbRemarks.Items(e.Position).Text

        ' A refusal that ends in Exit Sub skips the copy into ReasonforNonDeduction at the end.
        Select Case CmbText
            Case "Z"

                ' For 194A, Z is refused only on 26Q with a date before 17 Sep 2021: 194A on 26Q
                ' dated 1 Sep 2021 is refused, but the same date on 27Q is accepted. Any other
                ' section must be 194J, dated on or after 19 Feb 2013, with a zero TDS rate.
                If cmbOtherSectionCode.Text.Trim().ToUpper() = "194A" Then
                    ' The date literal is a string that is converted to a Date at run time for the
                    ' comparison.
                    If DateTimePicker1.Value < "17-Sep-2021" And cmbOtherSectionCode.Text.Trim().ToUpper() = "194A" And gCurrentFormCode = "26Q" Then
                        ShowMessage("Remark value ‘Z’ will be applicable to Section 194A, only on or after 17th September, 2021.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    End If
                Else
                    If DateTimePicker1.Value.Date < "19/Feb/2013" Then
                        ShowMessage("wrong option selected - It should be Applicable on and after 19-Feb-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    Else
                        If cmbOtherSectionCode.Text <> "194J" Then
                            ShowMessage("Please select this option in the case of Section 194J", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            e.Cancel = True
                            FillRemarksCombo()
                            Exit Sub
                        Else
                            ' A nonzero rate refuses Z: the save (2013Revised.9) checks no rate for Z.
                            If Val(txtOtherRateTDSOth.Text) <> 0 Then
                                ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                e.Cancel = True
                                FillRemarksCombo()
                                txtOtherRateTDSOth.Focus()
                                Exit Sub
                            End If
                        End If
                    End If
                End If

            Case "A", "B"

                ' The three placeholder PAN texts refuse both A and B before the 194DA rule is
                ' checked.
                If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                    ShowMessage("Please Provide valid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    e.Cancel = True
                    FillRemarksCombo()
                    Exit Sub
                Else
                    ' 'B' on 194DA in 26Q is refused for every year before 2015, and for 2015 when
                    ' the quarter is below 3.
                    If gCurrentFormCode = "26Q" And cmbOtherSectionCode.Text = "194DA" And (gCurrentFinyear < 2015 Or (gCurrentFinyear = 2015 And gCurrentQuarter < 3)) And CmbRemarks.Items(e.Position).Text = "B" Then
                        ShowMessage("Remark B is applicable for Section code 194DA for Form 26Q, FY 2015-16, Q3 onwards.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    End If

                End If

            Case "C"

                ' C on 194LC in 27Q is refused from 1 Oct 2014. Otherwise the date must be on or
                ' after 1 Apr 2010, and the PAN must be one of the three placeholders. A real PAN
                ' shows the higher-rate notice and cancels.
                If DateTimePicker1.Value >= "01-Oct-2014" And cmbOtherSectionCode.Text.Trim().ToUpper() = "194LC" And gCurrentFormCode = "27Q" Then
                    ShowMessage("Option C will not  be applicable on Section 194LC as on 01-Oct-2014 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    e.Cancel = True
                    FillRemarksCombo()
                    Exit Sub
                Else
                    If DateTimePicker1.Value.Date < "01/Apr/2010" Then
                        ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    Else
                        ' A placeholder PAN accepts C and returns at once.
                        Select Case CboDeducteePAN.Text
                            Case "PANNOTAVBL", "PANAPPLIED"
                                Exit Sub
                            Case "PANINVALID"
                                Exit Sub
                            Case Else
                                ShowMessage("Please select this option in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                If CmbRemarks.Items(e.Position).Text = "C" Then
                                    FillRemarksCombo()
                                    e.Cancel = True
                                    Exit Sub
                                End If

                        End Select
                    End If
                End If

            Case "T"
                ' T needs a date on or after 1 Oct 2009 and section 194C. A placeholder PAN is
                ' refused with a pointer to remark C, and a positive amount in TextBox12 is
                ' refused too.
                If DateTimePicker1.Value.Date < "01/OCT/2009" Then
                    ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    e.Cancel = True
                    FillRemarksCombo()
                    Exit Sub
                End If

                If cmbOtherSectionCode.Text = "194C" Then
                    Select Case CboDeducteePAN.Text
                        Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                            ShowMessage("Please select option C in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            e.Cancel = True
                            FillRemarksCombo()
                            Exit Sub

                    End Select


                    ' Val reads only a leading number, so an empty or non-numeric TextBox12 gives
                    ' 0 and passes this check.
                    If Val(TextBox12.Text) > 0 Then
                        ShowMessage("Option T is for Transporter transaction where no deduction has been carried.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    End If


                Else
                    ShowMessage("Please select this option in the case of Transporter only ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    e.Cancel = True
                    FillRemarksCombo()
                    Exit Sub
                End If
            Case "Y"

                ' Y is accepted only for the listed sections. From FY 2025, 194B and 194BB are
                ' refused even though they are in the list.
                If cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BP" _
                Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194BAP" Or
                cmbOtherSectionCode.Text = "194C" Or cmbOtherSectionCode.Text = "194D" Or cmbOtherSectionCode.Text = "194EE" Or
                cmbOtherSectionCode.Text = "194G" Or cmbOtherSectionCode.Text = "194H" Or cmbOtherSectionCode.Text = "194I" Or
                cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194RP" Or cmbOtherSectionCode.Text = "194SP" Or cmbOtherSectionCode.Text = "194T" Then
                    If gCurrentFinyear >= 2025 And (cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BB") Then
                        ShowMessage("Remark 'Y' will no longer apply for section codes 194B (94B) and 194BB (4BB).", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' A nonzero rate shows the notice and moves focus to the rate box.
                    If Val(txtOtherRateTDSOth.Text) <> 0 Then
                        ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        txtOtherRateTDSOth.Focus()
                        Exit Sub
                    End If
                Else
                    ' The notice lists different sections depending on the year; from FY 2025 it
                    ' omits 194B and 194BB.
                    If gCurrentFinyear < 2025 Then
                        ShowMessage("Please select this option in the case of Section 194, 194A, 194B, 194BB, 194BP, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194BP, 194RP, 194SP", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Else
                        ShowMessage("Please select this option in the case of Section 194, 194A, 194BP, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194BP, 194RP, 194SP", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    End If
                    e.Cancel = True
                    CmbRemarks.Focus()
                End If

            Case "S"

                ' S needs a date on or after 1 Jul 2012. When the financial year is above 2011,
                ' the form must be 26Q or 27Q, the section 194J or 195, and the rate not above
                ' zero. For example, 194J on 27EQ is refused, while a year of 2011 or earlier
                ' skips the section check.
                If DateTimePicker1.Value.Date < "01/Jul/2012" Then
                    ShowMessage("wrong option selected - It should be Applicable on and after 01-July-2012", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    e.Cancel = True
                    FillRemarksCombo()
                    Exit Sub
                Else
                    If gCurrentFinyear > 2011 Then
                        Select Case gCurrentFormCode
                            Case "26Q", "27Q"
                                If cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "195" Then
                                    ' Only a rate above zero refuses, so a negative rate passes
                                    ' this check.
                                    If CDbl(Val(txtOtherRateTDSOth.Text)) > 0 Then
                                        ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                        e.Cancel = True
                                        FillRemarksCombo()
                                        Exit Sub
                                    End If
                                Else
                                    ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    e.Cancel = True
                                    FillRemarksCombo()
                                    CmbRemarks.Focus()
                                End If

                            Case Else
                                ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                e.Cancel = True
                                FillRemarksCombo()
                                CmbRemarks.Focus()
                        End Select
                    End If
                End If

            Case "F", "G"

                ' F and G are never refused; they only tick the TDS liability box.
                chkWhetherLibleTDS.Checked = True

            Case Else

        End Select

        ObjTransactionRevised.ReasonforNonDeduction = CmbRemarks.Text
        ' From FY 2026, on any form other than 27EQ, the section-26 combo is brought to the front
        ' so it overlays the other controls.
        If gCurrentFinyear >= 2026 And gCurrentFormCode <> "27EQ" Then
            cmbOtherSectionCode26.BringToFront()
        End If

    End Sub

    Private Sub threshLimit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles threshLimit.CheckedChanged
        ' LoadType1 stops the caption, the flag and the section re-run from firing while values
        ' are being loaded.
        If LoadType1 = True Then Return
        ' Only 26Q from FY 2025 reacts. It sets IsThreshHold to 1 or 0, matches the caption to it,
        ' and re-runs the section selection so the dependent fields follow. Other forms and years
        ' ignore the box.
        If gCurrentFinyear >= 2025 And gCurrentFormCode = "26Q" Then
            If threshLimit.Checked Then
                threshLimit.Text = "Payment/Credit exceed threshold limit (Yes)"
                ObjTransactionRevised.IsThreshHold = 1
            Else
                threshLimit.Text = "Payment/Credit exceed threshold limit (No)"
                ObjTransactionRevised.IsThreshHold = 0
            End If
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs())
        End If
    End Sub
    Private Sub btn194NApplicability_Click(sender As Object, e As EventArgs) Handles btn194NApplicability.Click
        ' The dialog gets the deductee PAN and an empty phone value. It is disposed after
        ' ShowDialog returns, because a form shown modally is not disposed when it closes.
        Dim FrmVeryNApplcability_Obj As frmVerify194NApplicability = New frmVerify194NApplicability
        FrmVeryNApplcability_Obj.ClientPAN = CboDeducteePAN.Text
        FrmVeryNApplcability_Obj.ClientPh = ""
        FrmVeryNApplcability_Obj.ShowDialog()
        FrmVeryNApplcability_Obj.Dispose()
    End Sub

    Private Sub CmbtxtNatureRemittance_MouseHover(sender As System.Object, e As System.EventArgs) Handles CmbtxtNatureRemittance.MouseHover
        Try
            ' Clearing first leaves only the current remittance text as the tooltip. Sender is
            ' late-bound, and any exception is discarded.
            tooltipNR.RemoveAll()
            tooltipNR.SetToolTip(CmbtxtNatureRemittance, sender.Text)

        Catch ex As Exception

        End Try
    End Sub

End Class
