' Drives the entry form for one deductee transaction under a non-salary section. The two save
' buttons round the four "Pres" amount boxes or check for a selected recipient, then reuse the OK
' button's click handler and read SaveSuccesfully afterwards to decide whether to close the form
' or load the next row of FrmTransactionParameter's deductee grid. Remark-code changes are checked
' against the payment date, section code, PAN text and TDS rate before the code is stored on the
' shared transactionObject. The constructor turns on composited painting and blocks the command
' bar's customise menu. Option Compare Text makes string "=" and Select Case checks ignore case.
Option Compare Text
Option Strict Off

Imports System.Windows.Forms
Imports System.Math
Imports System.Data.OleDb
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.ClsDLTransaction


Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

#Region "INITIALISATION"

    Dim SEC As New GenricClass.Section
    Dim RepientType As New GenricClass.RecipientType
    Dim SelectOption As String = ""
    Dim SelectOption1 As String = ""
    Dim SelectOption2 As String = ""
    Dim SelectOption3 As String = ""
    Dim OtherSC As Double = 0, OtherEC As Double = 0, OtherSHEC As Double = 0

    ''' <summary>
    ''' Field initialisers run when the form instance is built, so FinY and formcode hold the global
    ''' year and form code as they were then and do not follow later changes.
    ''' </summary>
    Dim FinY As Double = gCurrentFinyear
    Dim formcode As String = gCurrentFormCode
    Dim monthcheck As Integer = 0
    Dim SelectOptionFlag As Boolean = False
    ''' <summary>
    ''' Built once per form instance from the current organisation and deductee settings; the
    ''' attachment button and the remarks validator both read and write this same object.
    ''' </summary>
    Dim transactionObject As New ClsDLTransaction(My.Settings.gCurrentOrgID, My.Settings.G_DeducteeID, False, 0)
    Public EmpDataRefreshFlag As Boolean = True
    Public NewEditCheck As Integer = 1, bool_for_SelectOption As Boolean = False
    Dim SHECFlag As Boolean = True
    Dim EcessFlag As Boolean = True
    Dim ConMenu As New System.Windows.Forms.ContextMenu()
    Dim fetchingdata As Boolean = False
    Friend FromTransaction As Boolean = False
    Friend SaveandClose As Boolean = True
    Dim ChallanFormCheck As Boolean = False
    Public FirstTimeLoad As Boolean = True
    Public CheckSectionLoad As Boolean = False
    Public SectionFromEdit As Boolean = False
    Friend newtransation As Boolean = True
    Dim LoadType As Boolean = False


    Dim sSaleBullion As String = ""
    Dim sSaleJewellery As String = ""

    Dim boolradiocheck As Boolean = False
    Private I195Var As Integer = 1
    Private RecptType1 As String = ""
    Private SurchargeAmt1 As Double = 0.0
    Dim lblDeducteeCode As New System.Windows.Forms.Label

#End Region

#Region "Local Variable"
    Dim AmountChangeFromPayment As Boolean = False

    Public SaveandNext As Boolean = False
    Public SaveSuccesfully As Boolean = False
    Dim DateCheckBool As Boolean = False
    Public FromSearchDeductee As Boolean = False
    Dim TotAmount As Double = 0

    Dim ChTDS As Double = 0
    Dim ChSurcharge As Double = 0
    Dim ChEduCess As Double = 0
    Dim ChSHEC As Double = 0
    Dim ChInterest As Double = 0
    Dim ChOthers As Double = 0
    Dim ChPenalty As Double = 0
    Dim ChBSRCode As String = ""
    Dim DateDeposit As String = ""
    Dim chequeNum As String = ""
    Dim challanNum As String = ""
    Dim TranTot As Double = 0

#End Region

#Region "Save & Save Next "

    ''' <summary>
    ''' Save &amp; Close: normalises the amount boxes, saves through the OK button, and closes only
    ''' when that save reported success.
    ''' </summary>
    Private Sub tlsBtnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnSaveClose.Click

        SaveandNext = False
        ' With the round-off flag set, amounts become whole numbers, otherwise two decimals; e.g.
        ' "12.6" becomes 13 in the first case. Val reads only the leading number, so non-numeric
        ' text becomes 0. The Double result is written back as text through Option Strict Off
        ' conversion.
        If roundoffanxflag = True Then
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
        Else
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 2)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 2)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 2)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 2)
        End If

        ' An unset selection converts to an empty string, so a length of 0 means no recipient is
        ' chosen and nothing is saved.
        If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
            ' PerformClick runs the OK handler synchronously, so SaveSuccesfully already holds
            ' that save's outcome when it is tested on the next line.
            tlsBtnOtherCalcOk.PerformClick()
            If SaveSuccesfully = True Then
                Me.Close()
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Save &amp; Next: saves the current entry, then moves FrmTransactionParameter's cursor on and
    ''' refills the form, leaving the form open either way.
    ''' </summary>
    Private Sub tlsBtnSaveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnSaveNext.Click
        ' Set before the save so the OK handler runs while SaveandNext is True; Save & Close
        ' clears it.
        SaveandNext = True
        If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
            Dim count, index As Integer
            count = FrmTransactionParameter.Dgv_Deductee.RowCount
            index = FrmTransactionParameter.currentTransIndex

            ' Nothing is saved when the parent's current index is already past the last grid row.
            If FrmTransactionParameter.Dgv_Deductee.RowCount > FrmTransactionParameter.currentTransIndex Then
                tlsBtnOtherCalcOk.PerformClick()
                If SaveSuccesfully Then
                    ' The transaction ID is read from the row at the index as it stands before the
                    ' increment below.
                    gCurrentTransaction = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows.Item(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value)
                    ' The index advances by one but stays on the last row. With 5 rows, index 2
                    ' becomes 3, while index 4 stays 4.
                    If FrmTransactionParameter.Dgv_Deductee.RowCount - 1 = FrmTransactionParameter.currentTransIndex Then
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.Dgv_Deductee.RowCount - 1
                    Else
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.currentTransIndex + 1
                    End If
                    fillform()
                End If
            End If
            ' These controls are reset even when the save failed or was skipped, so the form is
            ' always left editable.
            pnl193OptionSelect.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            RadCommandBar1.Enabled = True
            ' Remarks are cleared only after a successful save, so a failed save keeps the chosen
            ' reason code.
            If SaveSuccesfully = True Then
                CmbRemarks.Text = ""
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

#End Region

#Region "Function to Calculate Tds , Surchargr, Ececess Shec"

    ''' <summary>
    ''' Wired to SelectedValueChanged, so it fires on every value change, including changes made
    ''' from code. For 92A/92B the two cess rate boxes are disabled. Nothing here enables them again
    ''' for other sections.
    ''' </summary>
    Private Sub cmbOtherSectionCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOtherSectionCode.SelectedValueChanged
        If cmbOtherSectionCode.Text = "92A" Or cmbOtherSectionCode.Text = "92B" Then
            txtOtherRateECOth.Enabled = False
            txtOtherRateSHECOth.Enabled = False
        End If
    End Sub
    'Calculation of actual TDS Deducted 

    Private Sub TxtTDSPres_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTDSPres.KeyPress
        ' KeyPress fires before the character reaches the box. When the payment recalculation
        ' returns False, replacing the key with Chr(0) drops the keystroke.
        DecimalValidanx(sender, e)
        If CalculationActualAmtPayment() = False Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    Private Sub CboDeducteeCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeducteeCode.SelectedValueChanged

    End Sub

    Private Sub CboDeducteePAN_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeducteePAN.SelectedValueChanged

    End Sub
#End Region

#Region "Call Help"
    Private Sub frmOtherSectionCalculation_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub
    ''' <summary>
    ''' Shows the help text for the remark codes. Financial years after 2011 also get the
    ''' description of option S.
    ''' </summary>
    Private Sub HLP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HLP1.Click

        ' gCurrentFinyear is converted to Integer here, so a fractional value is rounded before
        ' the comparison.
        Dim FYR As Integer = gCurrentFinyear
        If FYR > 2011 Then
            Dialog1.TextBox1.Text = "• A - If you had deducted the tax at lower than the prescribed rate of TDS, select option A" + vbNewLine + vbNewLine + _
                "• B - If no tax has been deducted, select option B." + vbNewLine + vbNewLine + _
                "• C - As per Section 206AA of tax deduction at source (TDS) under the Income Tax Act 1961" + vbNewLine + _
                "        effective from April 1, 2010, TDS at higher of the prescribed rate or 20% will be deducted" + vbNewLine + _
                "        on all transactions liable to TDS, where the Permanent Account Number (PAN) of the" + vbNewLine + _
                "        deductee is not available. In this case select option C" + vbNewLine + vbNewLine + _
                "• S - For categorizing software vendor transaction(as per ITD notification dated 21/2012) in" + vbNewLine + _
                "        Non salary TDs statements (Form 26Q- section code 194J and 27Q- section code 195)" + vbNewLine + _
                "        applicable from FY 2012-13 onwards, select option S" + vbNewLine + vbNewLine + _
                "• T - If recipient is a transport contractor and he furnishes his PAN to the deductor, no tax is" + vbNewLine + _
                "        deductible with effect from 1.10.2009. Therefore if any payment is made to a transport" + vbNewLine + _
                "        contractor where no tax has been deducted, select option T" + vbNewLine + vbNewLine + _
                "• Y - It should be selected to highlight those transactions ( Under section 194, 194A, 194B," + vbNewLine + _
                "        194BB, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194LA) where TDS is not deducted" + vbNewLine + _
                "        as the threshold limit for deducting tax has not exceeded."
        Else
            Dialog1.TextBox1.Text = "• A - If you had deducted the tax at lower than the prescribed rate of TDS, select option A" + vbNewLine + vbNewLine + _
                "• B - If no tax has been deducted, select option B." + vbNewLine + vbNewLine + _
                "• C - As per Section 206AA of tax deduction at source (TDS) under the Income Tax Act 1961" + vbNewLine + _
                "        effective from April 1, 2010, TDS at higher of the prescribed rate or 20% will be deducted" + vbNewLine + _
                "        on all transactions liable to TDS, where the Permanent Account Number (PAN) of the" + vbNewLine + _
                "        deductee is not available. In this case select option C" + vbNewLine + vbNewLine + _
                "• T - If recipient is a transport contractor and he furnishes his PAN to the deductor, no tax is" + vbNewLine + _
                "        deductible with effect from 1.10.2009. Therefore if any payment is made to a transport" + vbNewLine + _
                "        contractor where no tax has been deducted, select option T" + vbNewLine + vbNewLine + _
                "• Y - It should be selected to highlight those transactions ( Under section 194, 194A, 194B," + vbNewLine + _
                "        194BB, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194LA) where TDS is not deducted" + vbNewLine + _
                "        as the threshold limit for deducting tax has not exceeded."
        End If

        ' Shown modally, so the help must be closed before the form can be used again.
        Dialog1.ShowDialog(Me)
    End Sub
#End Region

#Region " Surcharge Check"

    ''' <summary>
    ''' CheckBox2 and CheckBox3 act as a mutually exclusive pair. Checking either one clears the
    ''' other and recalculates surcharge, education cess and SHEC twice: once with surcharge off and
    ''' then with it on, so the final figures include surcharge.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.ToggleStateChanged

        If CheckBox2.Checked = True Then
            ' Clearing CheckBox3 raises its own handler. That handler sees CheckBox2 still checked
            ' and does nothing, so there is no loop.
            CheckBox3.Checked = False
            chkSurchargeCheck.Checked = False
            Call CalcSurECSHEC(txtOtherRateTDSOth.Text)

            chkSurchargeCheck.Checked = True
            Call CalcSurECSHEC(txtOtherRateTDSOth.Text)

        End If

        ' When both boxes end up unchecked, surcharge is switched off and the amounts are
        ' recalculated without it.
        If CheckBox2.Checked = False And CheckBox3.Checked = False Then
            chkSurchargeCheck.Checked = False
            Call CalcSurECSHEC(txtOtherRateTDSOth.Text)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the CheckBox2 handler with the roles swapped.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.ToggleStateChanged

        If CheckBox3.Checked = True Then
            CheckBox2.Checked = False
            chkSurchargeCheck.Checked = False
            Call CalcSurECSHEC(txtOtherRateTDSOth.Text)

            chkSurchargeCheck.Checked = True
            Call CalcSurECSHEC(txtOtherRateTDSOth.Text)
        End If


        If CheckBox2.Checked = False And CheckBox3.Checked = False Then
            chkSurchargeCheck.Checked = False
            Call CalcSurECSHEC(txtOtherRateTDSOth.Text)
        End If
    End Sub




#End Region


    ''' <summary>
    ''' Reading Me.Handle here forces the window handle to be created before the style is changed.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


        Dim currentExStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED paints the window and its children double-buffered, which cuts flicker
        ' when many controls redraw together.
        currentExStyle = currentExStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, currentExStyle)
        ' The popup is cast to its concrete type so its DropDownOpening event can be hooked.
        AddHandler DirectCast(Me.RadCommandBar1.CustomizeContextMenu, Telerik.WinControls.UI.RadItemsPopupControl).DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Cancelling every opening keeps users from opening the command bar's customise menu.
        e.Cancel = True
    End Sub

    Private Sub frmOtherSectionCalculation_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Forces the title bar to show once the form is first displayed.
        Me.FormElement.TitleBar.Visibility = Telerik.WinControls.ElementVisibility.Visible
    End Sub

    ''' <summary>
    ''' Opens the attachments dialog for this transaction, but only once a DeducteeTransactions row
    ''' with its ID exists.
    ''' </summary>
    Private Sub CommandBarButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton1.Click
        ' Single quotes in the ID are doubled so the literal stays well formed. Val turns the
        ' count into a number, and 0 means the transaction has not been saved yet.
        If Val(ClsDLDataManager.GetScalarValue("Select Count(*) from DeducteeTransactions where Transactionid='" & Replace(CStr(transactionObject.transactionid), "'", "''") & "'")) = 0 Then
            ShowMessage("Please save the Annexure-I first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Else
            Dim Frm As New FrmAttachFiles()
            Frm.TranType = 3
            Frm.OrgID = transactionObject.Orgid
            Frm.TranID = transactionObject.transactionid
            Frm.iFrmCode = transactionObject.FormCode
            ' The quarter combo is zero-based, so index 0 is sent as quarter 1.
            Frm.iQtr = FrmTransactionParameter.TlsCmbQuarter.SelectedIndex + 1
            Frm.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Checks a remark code before the combo accepts it. Setting e.Cancel keeps the previous item
    ''' selected. The text is read from the item at the incoming position, because the selection has
    ''' not changed yet.
    ''' </summary>
    Private Sub CmbRemarks_SelectedIndexChanging(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CmbRemarks.SelectedIndexChanging

        Dim strValue As String = CmbRemarks.Items(e.Position).Text

        Select Case strValue
            ' Z needs a payment date on or after a fixed cutoff, section 194J and a zero TDS rate.
            Case "Z"

                ' Under Option Strict Off the string literal is converted to a Date for the
                ' comparison.
                If DateTimePicker1.Value.Date < "19/Feb/2013" Then
                    ShowMessage("wrong option selected - It should be Applicable on and after 19-Feb-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If

                If cmbOtherSectionCode.Text <> "194J" Then
                    ShowMessage("Please select this option in the case of Section 194J", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If

                If Val(txtOtherRateTDSOth.Text) <> 0 Then
                    ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    txtOtherRateTDSOth.Focus()
                    Exit Sub
                End If

            ' A and B are refused when the PAN box holds one of the three placeholder values
            ' instead of a real PAN.
            Case "A", "B"
                Select Case CboDeducteePAN.Text
                    Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                        ShowMessage("Please Provide valid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                End Select

            ' C is accepted only for the placeholder PAN values, after the date check. A real PAN
            ' falls through to the message and is refused.
            Case "C"

                If DateTimePicker1.Value.Date < "01/Apr/2010" Then
                    ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If

                Select Case CboDeducteePAN.Text
                    Case "PANNOTAVBL", "PANAPPLIED"
                        Exit Sub
                    Case "PANINVALID"
                        Exit Sub
                End Select
                ShowMessage("Please select this option in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                e.Cancel = True
                Exit Sub
            ' T is limited to section 194C after a date cutoff. Placeholder PANs are sent to
            ' option C, and a real PAN jumps to ex0.
            Case "T"


                If DateTimePicker1.Value.Date < "01/OCT/2009" Then
                    ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If

                If cmbOtherSectionCode.Text = "194C" Then
                    Select Case CboDeducteePAN.Text
                        Case "PANNOTAVBL", "PANAPPLIED"

                        Case "PANINVALID"

                        Case Else
                            GoTo ex0
                    End Select
                    ShowMessage("Please select option C in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
ex0:
                    ' With a real PAN, T is still refused when TextBox12 holds an amount above
                    ' zero.
                    If Val(TextBox12.Text) > 0 Then
                        ShowMessage("Option T is for Transporter transaction where no deduction has been carried.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    ShowMessage("Please select this option in the case of Transporter only ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If

            ' Y is allowed only for the listed sections. For other sections the change is
            ' cancelled; no Exit Sub is needed because e.Cancel already stops the save at the end.
            Case "Y"

                If cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BA" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194C" Or cmbOtherSectionCode.Text = "194D" Or cmbOtherSectionCode.Text = "194EE" Or cmbOtherSectionCode.Text = "194G" Or cmbOtherSectionCode.Text = "194H" Or cmbOtherSectionCode.Text = "194I" Or cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA" Then
                    If Val(txtOtherRateTDSOth.Text) <> 0 Then
                        ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        txtOtherRateTDSOth.Focus()
                        Exit Sub
                    End If
                Else
                    ShowMessage("Please select this option in the case of Section 194,194A,194B,194BB,194BP,194C,194D,194EE,194G,194H,194I,194J", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    CmbRemarks.Focus()
                End If
            ' S is refused before a date cutoff. For financial years after 2011 it also needs form
            ' code 26Q or 27Q, section 194J or 195, and no positive TDS rate.
            Case "S"

                If DateTimePicker1.Value.Date < "01/Jul/2012" Then
                    ShowMessage("wrong option selected - It should be Applicable on and after 01-July-2012", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                ElseIf gCurrentFinyear > 2011 Then
                    Select Case gCurrentFormCode
                        Case "26Q", "27Q"
                            If cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "195" Then
                                If Val(txtOtherRateTDSOth.Text) > 0 Then
                                    ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            Else
                                ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                e.Cancel = True
                                CmbRemarks.Focus()
                            End If
                        Case Else
                            ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            CmbRemarks.Focus()
                    End Select
                End If

        End Select
        ' Any code that passes, including ones with no Case here, is stored as the reason for
        ' non-deduction. A cancelled change leaves the stored reason as it was.
        If Not e.Cancel Then
            transactionObject.ReasonforNonDeduction = strValue
        End If
    End Sub

    ''' <summary>
    ''' Copies each list item's text into its tooltip, so long recipient names can be read in full.
    ''' </summary>
    Private Sub CboDeDeducteeName_VisualListItemFormatting(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.VisualItemFormattingEventArgs) Handles CboDeDeducteeName.VisualListItemFormatting
        args.VisualItem.ToolTipText = args.VisualItem.Text
    End Sub
End Class
