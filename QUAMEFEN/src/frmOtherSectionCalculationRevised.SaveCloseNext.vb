' Handles the save, navigation and validation actions of the transaction entry form for non-salary
' TDS sections. Save & Close and Save & Next both save by programmatically clicking the OK button,
' then read SaveSuccesfully to decide whether to go on. Save & Close then refreshes the deductee
' grid, count and challan totals on frmDeducteeinfo and closes. Save & Next moves a shared row
' index on FrmTransactionParameter and reloads the form. The remarks combo rejects non-deduction
' codes that do not fit the PAN, payment date, section, form or financial year before storing the
' code on transactionObject. Option Compare Text makes every string comparison below
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    Dim SEC As New GenricClass.Section
    Dim RepientType As New GenricClass.RecipientType
    Dim SelectOption As String = ""
    Dim SelectOption1 As String = ""
    Dim SelectOption2 As String = ""
    Dim SelectOption3 As String = ""
    Dim OtherSC As Double = 0
    Dim OtherEC As Double = 0
    Dim OtherSHEC As Double = 0

    ''' <summary>
    ''' Field initializers run once, when the form instance is built, so FinY and formcode keep the
    ''' global values of that moment even if the globals change later.
    ''' </summary>
    Dim FinY As Integer = gCurrentFinyear
    Dim formcode As String = StrCmbFormCode
    Dim monthcheck As Integer = 0

    Dim SelectOptionFlag As Boolean = False
    ''' <summary>
    ''' Built for the current organisation, deductee and financial year; the remarks validation
    ''' writes the accepted reason code into it.
    ''' </summary>
    Dim transactionObject As New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, My.Settings.G_DeducteeID, True, gCurrentFinyear)
    Dim EmpDataRefreshFlag As Boolean = True
    Public NewEditCheck As Integer = 1
    Dim bool_for_SelectOption As Boolean = False
    Dim SHECFlag As Boolean = True
    Dim EcessFlag As Boolean = True
    Dim ConMenu As New ContextMenu
    Dim fetchingdata As Boolean = False
    Friend FromTransaction As Boolean = False
    Friend SaveandClose As Boolean = True
    Dim ChallanFormCheck As Boolean = False
    Dim FirstTimeLoad As Boolean = True
    Dim CheckSectionLoad As Boolean = False
    Friend SectionFromEdit As Boolean = False
    Friend newtransation As Boolean = True
    Dim sSaleBullion As String = ""
    Dim sSaleJewellery As String = ""
    Dim boolradiocheck As Boolean = False
    Dim I195Var As Integer = 1
    Dim RecptType1 As String = ""
    Dim SurchargeAmt1 As Double = 0.0
    Dim lblDeducteeCode As New Label
    Dim AmountChangeFromPayment As Boolean = False
    ''' <summary>
    ''' Set by the two save buttons before the OK click runs, so it always names the button that
    ''' started the current save.
    ''' </summary>
    Dim SaveandNext As Boolean = False
    ''' <summary>
    ''' Read right after tlsBtnOtherCalcOk.PerformClick; both save buttons depend on it reflecting
    ''' the outcome of that click.
    ''' </summary>
    Dim SaveSuccesfully As Boolean = False
    Dim DateCheckBool As Boolean = False
    Friend FromSearchDeducteeRevised As Boolean = False
    Dim TotAmount As Double = 0.0
    Dim ChTDS As Double = 0.0
    Dim ChSurcharge As Double = 0.0
    Dim ChEduCess As Double = 0.0
    Dim ChSHEC As Double = 0.0
    Dim ChInterest As Double = 0.0
    Dim ChOthers As Double = 0.0
    Dim ChPenalty As Double = 0.0
    Dim ChBSRCode As String = ""
    Dim DateDeposit As String = ""
    Dim chequeNum As String = ""
    Dim challanNum As String = ""
    Dim TranTot As Double = 0.0

    Private Sub tlsBtnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnSaveClose.Click

        ' Cleared so that a save started here is not taken for a Save & Next.
        SaveandNext = False
        ' With the global flag on, the four amounts are rounded to whole units; otherwise they are
        ' rounded to two decimals. For example, 1234.567 becomes 1235 or 1234.57. Math.Round uses
        ' banker's rounding, so 2.5 gives 2. Val turns blank or non-numeric text into 0.
        If roundoffanxflag = True Then
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)     'Hundredth to unit roundoff in case of 2023 anx
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)

        Else
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 2)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 2)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 2)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 2)
        End If
        ' CStr of a missing SelectedValue gives an empty string, so having no recipient selected
        ' shows the message instead of saving.
        If Len(CStr(Me.CboDeDeducteeName.SelectedValue)) > 0 Then
            ' PerformClick raises the OK button's Click handler synchronously, so SaveSuccesfully
            ' is already updated when the next line reads it.
            Me.tlsBtnOtherCalcOk.PerformClick()
            If SaveSuccesfully = True Then
                ' The parent form is refreshed in this order (grid, count, challan amount) before
                ' the window closes. Nothing is refreshed or closed if the save failed.
                frmDeducteeinfo.FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDDR)
                Call frmDeducteeinfo.sShowCountDeductee()
                Call frmDeducteeinfo.ShowChallanTransactionAmt()
                Me.Close()
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    Private Sub tlsBtnSaveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnSaveNext.Click

        ' Set before the OK click so that the save knows it was started by Save & Next.
        SaveandNext = True
        If Len(CStr(Me.CboDeDeducteeName.SelectedValue)) > 0 Then

            Dim deducteeRowCount, currentIndex As Integer
            deducteeRowCount = FrmTransactionParameter.Dgv_Deductee.RowCount
            currentIndex = FrmTransactionParameter.currentTransIndex
            ' Saves only while the shared index is still inside the grid. If the index has run
            ' past the last row, nothing is saved, but the panel and group reset below still runs.
            If FrmTransactionParameter.Dgv_Deductee.RowCount > FrmTransactionParameter.currentTransIndex Then
                Me.tlsBtnOtherCalcOk.PerformClick()
                If SaveSuccesfully = True Then
                    ' The transaction ID is taken from the row at the current index before that
                    ' index moves. With 5 rows and an index of 2, row 2's ID becomes current and
                    ' the index goes to 3.
                    gCurrentTransaction = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value)
                    ' On the last row the index stays at RowCount - 1, so repeated Save & Next
                    ' keeps reloading the last row instead of running past the grid.
                    If FrmTransactionParameter.Dgv_Deductee.RowCount - 1 = FrmTransactionParameter.currentTransIndex Then
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.Dgv_Deductee.RowCount - 1
                    Else
                        FrmTransactionParameter.currentTransIndex += 1
                    End If

                    fillform()
                End If
            End If
            ' Runs whenever a recipient is selected, whether or not the save succeeded. It hides
            ' the 193 option panel and re-enables the input groups and the command bar.
            pnl193OptionSelect.Visible = False
            Me.grpOtherSectionSelection.Enabled = True
            Me.grpOtherRateTaxDeduction.Enabled = True
            Me.grpOtherAmtTaxDeducted.Enabled = True
            Me.RadCommandBar1.Enabled = True
            ' The remarks are cleared only after a successful save, so a failed save keeps the
            ' user's chosen code.
            If SaveSuccesfully = True Then
                Me.CmbRemarks.Text = ""
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Although named SelectionChangeCommitted, it is wired to SelectedValueChanged, so it also
    ''' fires when the value is set in code. For 92A and 92B it disables the education cess and SHEC
    ''' rate boxes; this handler does not re-enable them for other codes.
    ''' </summary>
    Private Sub cmbOtherSectionCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbOtherSectionCode.SelectedValueChanged
        If (cmbOtherSectionCode.Text = "92A") Or (cmbOtherSectionCode.Text = "92B") Then
            txtOtherRateECOth.Enabled = False
            txtOtherRateSHECOth.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' KeyPress fires before the character reaches the textbox, so CalculationActualAmtPayment sees
    ''' the text without the new key. If it returns False, the key is swallowed by setting KeyChar
    ''' to Nothing.
    ''' </summary>
    Private Sub TxtTDSPres_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTDSPres.KeyPress
        DecimalValidanx(sender, e)
        If CalculationActualAmtPayment() = True Then
        Else
            e.KeyChar = Nothing
        End If
    End Sub

    Private Sub HLP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HLP1.Click

        ' Financial years after 2011 get help text that adds option S (software vendor); earlier
        ' years get the same list without S.
        Select Case gCurrentFinyear
            Case Is > 2011
                Dialog1.TextBox1.Text = "• A - If you had deducted the tax at lower than the prescribed rate of TDS, select option A" & vbNewLine & vbNewLine & "• B - If no tax has been deducted, select option B." & vbNewLine & vbNewLine & "• C - As per Section 206AA of tax deduction at source (TDS) under the Income Tax Act 1961" & vbNewLine & "        effective from April 1, 2010, TDS at higher of the prescribed rate or 20% will be deducted" & vbNewLine & "        on all transactions liable to TDS, where the Permanent Account Number (PAN) of the" & vbNewLine & "        deductee is not available. In this case select option C" & vbNewLine & vbNewLine & "• S - For categorizing software vendor transaction(as per ITD notification dated 21/2012) in" & vbNewLine & "        Non salary TDs statements (Form 26Q- section code 194J and 27Q- section code 195)" & vbNewLine & "        applicable from FY 2012-13 onwards, select option S" & vbNewLine & vbNewLine & "• T - If recipient is a transport contractor and he furnishes his PAN to the deductor, no tax is" & vbNewLine & "        deductible with effect from 1.10.2009. Therefore if any payment is made to a transport" & vbNewLine & "        contractor where no tax has been deducted, select option T" & vbNewLine & vbNewLine & "• Y - It should be selected to highlight those transactions ( Under section 194, 194A, 194B," & vbNewLine & "        194BB, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194LA) where TDS is not deducted" & vbNewLine & "        as the threshold limit for deducting tax has not exceeded."
            Case Else
                Dialog1.TextBox1.Text = "• A - If you had deducted the tax at lower than the prescribed rate of TDS, select option A" & vbNewLine & vbNewLine & "• B - If no tax has been deducted, select option B." & vbNewLine & vbNewLine & "• C - As per Section 206AA of tax deduction at source (TDS) under the Income Tax Act 1961" & vbNewLine & "        effective from April 1, 2010, TDS at higher of the prescribed rate or 20% will be deducted" & vbNewLine & "        on all transactions liable to TDS, where the Permanent Account Number (PAN) of the" & vbNewLine & "        deductee is not available. In this case select option C" & vbNewLine & vbNewLine & "• T - If recipient is a transport contractor and he furnishes his PAN to the deductor, no tax is" & vbNewLine & "        deductible with effect from 1.10.2009. Therefore if any payment is made to a transport" & vbNewLine & "        contractor where no tax has been deducted, select option T" & vbNewLine & vbNewLine & "• Y - It should be selected to highlight those transactions ( Under section 194, 194A, 194B," & vbNewLine & "        194BB, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194LA) where TDS is not deducted" & vbNewLine & "        as the threshold limit for deducting tax has not exceeded."
        End Select
        Dialog1.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' InitializeComponent must run first. Reading Me.Handle creates the window, and adding
    ''' WS_EX_COMPOSITED to its extended style makes the window and its children paint through one
    ''' double-buffered pass, which reduces flicker.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    ''' <summary>
    ''' Cancelling the event stops the command bar's customize drop-down from ever opening.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Validates the reason code before the selection changes; setting e.Cancel keeps the previous
    ''' item. A negative position means the selection is being cleared, and it is allowed without
    ''' checks.
    ''' </summary>
    Private Sub CmbRemarks_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CmbRemarks.SelectedIndexChanging
        If e.Position < 0 Then Exit Sub
        Select Case CmbRemarks.Items(e.Position).Text
            ' A and B need a real PAN, so the three placeholder PAN values are refused.
            Case Is = "A", "B"
                Select Case CboDeducteePAN.Text
                    Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                        ShowMessage("Please Provide valid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                End Select
            ' C is accepted only for payment dates on or after 1 Apr 2010 and only when the PAN is
            ' one of the three placeholders. It is meant for the higher rate charged when no valid
            ' PAN is available.
            Case Is = "C"
                If DateTimePicker1.Value.Date < CDate("01/Apr/2010") Then
                    ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
                Select Case CboDeducteePAN.Text
                    Case "PANNOTAVBL", "PANAPPLIED"
                    Case "PANINVALID"
                    Case Else
                        ShowMessage("Please select this option in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                End Select
                Exit Sub
            ' T is accepted only for 194C with a real PAN, for payment dates on or after 1 Oct
            ' 2009, and only when TextBox12's value is not above zero.
            Case Is = "T"
                If DateTimePicker1.Value.Date < CDate("01/OCT/2009") Then
                    ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
                If cmbOtherSectionCode.Text = "194C" Then
                    Select Case CboDeducteePAN.Text
                        Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                            ShowMessage("Please select option C in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            Exit Sub
                    End Select
                    If Val(TextBox12.Text) > 0 Then
                        ShowMessage("Option T is for Transporter transaction where no deduction has been carried.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    ShowMessage("Please select this option in the case of Transporter only ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            ' Y is allowed only for the listed section codes, and from financial year 2025 it is
            ' also refused for 194B and 194BB.
            Case Is = "Y"
                If cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194C" Or cmbOtherSectionCode.Text = "194D" Or cmbOtherSectionCode.Text = "194EE" Or cmbOtherSectionCode.Text = "194G" Or cmbOtherSectionCode.Text = "194H" Or cmbOtherSectionCode.Text = "194I" Or cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194RP" Or cmbOtherSectionCode.Text = "194SP" Or cmbOtherSectionCode.Text = "194T" Then
                    If (gCurrentFinyear >= 2025) And (cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BB") Then
                        ShowMessage("Remark 'Y' will no longer apply for section codes 194B (94B) and 194BB (4BB).", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' A non-zero TDS rate shows a message and moves focus to the rate box, but it
                    ' does not set Cancel.
                    If Val(txtOtherRateTDSOth.Text) <> 0 Then
                        ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        txtOtherRateTDSOth.Focus()
                        Exit Sub
                    Else

                    End If
                Else
                    ' The message for an unlisted section differs by year: from 2025 on, 194B and
                    ' 194BB are left out of the listed sections.
                    If gCurrentFinyear < 2025 Then
                        ShowMessage("Please select this option in the case of Section 194, 194A, 194B, 194BB, 194BP, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194BP, 194RP, 194SP", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Else
                        ShowMessage("Please select this option in the case of Section 194, 194A, 194BP, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194BP, 194RP, 194SP", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If

                    e.Cancel = True
                    Me.CmbRemarks.Focus()
                End If
            ' S needs a payment date on or after 1 Jul 2012. For financial years after 2011 it
            ' also needs form 26Q or 27Q with section 194J or 195; for 2011 and earlier only the
            ' date check applies.
            Case Is = "S"   'Added on 15072012
                If DateTimePicker1.Value.Date < CDate("01/Jul/2012") Then
                    ShowMessage("wrong option selected - It should be Applicable on and after 01-July-2012", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
                If gCurrentFinyear > 2011 Then
                    Select Case gCurrentFormCode
                        Case "26Q", "27Q"
                            Select Case cmbOtherSectionCode.Text
                                Case "194J", "195"

                                Case Else
                                    ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    e.Cancel = True
                                    Me.CmbRemarks.Focus()
                            End Select

                        Case Else
                            ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            Me.CmbRemarks.Focus()
                    End Select
                End If

            Case Else
                Exit Select
        End Select
        ' Reached by codes that pass their checks and by any other code. It stores the combo's
        ' text as the reason for non-deduction.
        transactionObject.ReasonforNonDeduction = CmbRemarks.Text
    End Sub

    ''' <summary>
    ''' Applies only to financial years up to 2015. When no section item is selected, index 1 is
    ''' chosen if the text reads 192A or 194LBB, and index 0 otherwise.
    ''' </summary>
    Private Sub frmOtherSectionCalculationRevised_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If gCurrentFinyear <= 2015 Then
            If cmbOtherSectionCode.SelectedIndex = -1 Then
                If cmbOtherSectionCode.Text = "192A" Or cmbOtherSectionCode.Text = "194LBB" Then
                    cmbOtherSectionCode.SelectedIndex = 1
                Else
                    cmbOtherSectionCode.SelectedIndex = 0
                End If

            End If
        End If
    End Sub

End Class
