' Option Compare Text makes every string comparison in this file ignore case, including the form
' code and section code checks. The code here handles the form's control events: it closes the
' form after the user confirms, reacts to deductee and challan selection, prints the entry through
' a Crystal Reports document, and closes or confirms the pnl193OptionSelect panel. Deductee
' changes call GetEmployeeData and loadSection only while gCurrentFormCode is "24Q". Challan
' changes toggle the challan fields and set ChallanSerial and transactionObject.Challanid, which
' the class keeps. The panel handlers re-enable the three group boxes and ToolStrip1 that stay
' disabled while the panel is up.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine

' The handlers of this form's controls, as frmTransactionCal and frmOtherSectionCalculationRevised
' have them.
Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ' The default button is the second one (No), so pressing Enter keeps the form open; Close
        ' is followed by Dispose.
        If ShowMessage("Do you want to Close the Form?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = DialogResult.Yes Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub CboDeDeducteeName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.Leave
        validate_combo(CboDeDeducteeName, "FirstName")

    End Sub
    Private Sub CboDeDeducteeName_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.SelectedValueChanged
        If gCurrentFormCode = "24Q" Then
            GetEmployeeData()
        End If
    End Sub
    ''' <summary>
    ''' Despite its name, this handler is wired to SelectedValueChanged like the one above, so one
    ''' value change under "24Q" runs both GetEmployeeData and loadSection.
    ''' </summary>
    Private Sub CboDeDeducteeName_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.SelectedValueChanged
        If gCurrentFormCode = "24Q" Then
            loadSection()
        End If
    End Sub
    ''' <summary>
    ''' This handler is also wired to SelectedValueChanged; challanValue runs before the fields
    ''' below are shown or hidden.
    ''' </summary>
    Private Sub cmbChlnSerial_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbChlnSerial.SelectedValueChanged
        challanValue()
        ' An index of -1 (nothing selected) and an index of 0 (the first entry) are both treated
        ' as no challan. The challan totals are hidden, the section combo is unlocked and reset to
        ' its first entry, and the challan detail boxes are cleared. Any other entry hides nothing
        ' and locks the section combo.
        If cmbChlnSerial.SelectedIndex = -1 Or cmbChlnSerial.SelectedIndex = 0 Then
            TxtChallanAmount.Visible = False
            Label12.Visible = False
            txtTotChlnAmount.Visible = False
            Label13.Visible = False
            cmbOtherSectionCode.Enabled = True
            cmbOtherSectionCode.SelectedIndex = 0
            TxtChallanAmount.Text = ""
            txtBSR.Text = ""
            txtDateDeposit.Text = ""
            txtTDSDetails.Text = ""
            txtInerest.Text = ""
            txtOthers.Text = ""
            txtChequeNumber.Text = ""
            txtChallan.Text = ""
        Else
            TxtChallanAmount.Visible = True
            Label12.Visible = True
            txtTotChlnAmount.Visible = True
            Label13.Visible = True
            cmbOtherSectionCode.Enabled = False
        End If
        ' Under "24Q" the two cess boxes are set to 0 and disabled. An Integer assigned to Text
        ' shows as "0", while the total box gets the literal "0.00".
        If gCurrentFormCode = "24Q" Then
            txtOtherRateECOth.Text = 0
            txtOtherRateECOth.Enabled = False
            txtOtherRateSHECOth.Text = 0
            txtOtherRateSHECOth.Enabled = False
            txtOtherRateTotalOth.Text = "0.00"
        End If

        ' ChallanSerial keeps the displayed text of the entry, and Challanid keeps its bound
        ' value.
        ChallanSerial = cmbChlnSerial.Text
        transactionObject.Challanid = cmbChlnSerial.SelectedValue

    End Sub
    Private Sub tlsBtnOtherCalcPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcPrint.Click
        Try
            Dim r_Document As New ReportDocument
            Dim ReportPath As String
            Dim rptForm As New frmrptorganisation
            ReportPath = Application.StartupPath & "\reports\TransactionNew.rpt"
            ' If the report file is absent, the user gets a message and the handler returns before
            ' Load is called.
            If System.IO.File.Exists(ReportPath) = False Then

                Call getMessageBox("Report File not Found")
                Exit Sub
            End If

            r_Document.Load(ReportPath)
            ' Each formula field is given a single-quoted string literal built from a control's
            ' text. Only the deductee name and the GroupBox1 caption have their apostrophes
            ' doubled, so an apostrophe in those two texts stays inside the literal.
            r_Document.DataDefinition.FormulaFields("deducteename").Text = "'" & Replace(CboDeDeducteeName.Text, "'", "''") & "' "
            r_Document.DataDefinition.FormulaFields("section").Text = "'" & cmbOtherSectionCode.Text & "'"
            r_Document.DataDefinition.FormulaFields("PaymentAmt").Text = "'" & TxtPaymentAmt.Text & "'"
            r_Document.DataDefinition.FormulaFields("TDS_Amount").Text = "'" & TextBox1.Text & "'"
            r_Document.DataDefinition.FormulaFields("DeducteeType").Text = "'" & Replace(GroupBox1.Text, "'", "''") & "'"
            r_Document.DataDefinition.FormulaFields("DeducteeCode").Text = "'" & CboDeducteeCode.Text & "'"
            r_Document.DataDefinition.FormulaFields("dateofPayment").Text = "'" & DateTimePicker1.Text & "'"
            r_Document.DataDefinition.FormulaFields("Dateofded").Text = "'" & DateTimePicker2.Text & "'"
            r_Document.DataDefinition.FormulaFields("des_payment").Text = "'" & txtOtherDescPayment.Text & "'"
            r_Document.DataDefinition.FormulaFields("reasonNonDeduction").Text = "'" & CmbRemarks.Text & "'"
            r_Document.DataDefinition.FormulaFields("total_amount_pres").Text = "'" & TextBox7.Text & "'"
            r_Document.DataDefinition.FormulaFields("tdsratetdspres").Text = "'" & txtOtherRateTDSAct.Text & "'"
            r_Document.DataDefinition.FormulaFields("OtherRateSurchargeAct").Text = "'" & txtOtherRateSurchargeAct.Text & "'"
            r_Document.DataDefinition.FormulaFields("OtherRateECAct").Text = "'" & txtOtherRateECAct.Text & "'"
            r_Document.DataDefinition.FormulaFields("OtherRateSHECAct").Text = "'" & txtOtherRateSHECAct.Text & "'"
            r_Document.DataDefinition.FormulaFields("OtherRateTDSOth").Text = "'" & txtOtherRateTDSOth.Text & "'"
            r_Document.DataDefinition.FormulaFields("OtherRateSurchargeOth").Text = "'" & txtOtherRateSurchargeOth.Text & "'"
            r_Document.DataDefinition.FormulaFields("txtOtherRateECOth").Text = "'" & txtOtherRateECOth.Text & "'"
            r_Document.DataDefinition.FormulaFields("txtOtherRateSHECOth").Text = "'" & txtOtherRateSHECOth.Text & "'"
            r_Document.DataDefinition.FormulaFields("txtOtherRateTotalOth").Text = "'" & txtOtherRateTotalOth.Text & "'"
            r_Document.DataDefinition.FormulaFields("TxtTDSPres").Text = "'" & TxtTDSPres.Text & "'"
            r_Document.DataDefinition.FormulaFields("TxtSurPres").Text = "'" & TxtSurPres.Text & "'"
            r_Document.DataDefinition.FormulaFields("TxtTDSPres").Text = "'" & TxtTDSPres.Text & "'"
            r_Document.DataDefinition.FormulaFields("TxtECessPres").Text = "'" & TxtECessPres.Text & "'"
            r_Document.DataDefinition.FormulaFields("TxtSHECPres").Text = "'" & TxtSHECPres.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox12").Text = "'" & TextBox12.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox5").Text = "'" & TextBox5.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox6").Text = "'" & TextBox6.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox21").Text = "'" & TextBox21.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox22").Text = "'" & TextBox22.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox23").Text = "'" & TextBox23.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox20").Text = "'" & TextBox20.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox15").Text = "'" & TextBox15.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox17").Text = "'" & TextBox17.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox18").Text = "'" & TextBox18.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox19").Text = "'" & TextBox19.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox16").Text = "'" & TextBox16.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox14").Text = "'" & TextBox14.Text & "'"
            r_Document.DataDefinition.FormulaFields("TextBox3").Text = "'" & TextBox3.Text & "'"
            ' The + operator binds tighter than &, so the year is incremented before it is joined.
            ' A year N gives the text 'N - N+1'.
            r_Document.DataDefinition.FormulaFields("finyear").Text = "'" & gCurrentFinyear & " - " & gCurrentFinyear + 1 & "'"
            ' IIf yields the word true or false, which is passed to the report as quoted text
            ' rather than as a Boolean.
            r_Document.DataDefinition.FormulaFields("NewTransaction").Text = "'" & IIf(NewTransaction, "true", "false") & "'"
            r_Document.DataDefinition.FormulaFields("formcode").Text = "'" & formcode & "'"
            ' The record selection limits the OrganizationMaster rows to the organisation ID held
            ' in My.Settings.
            r_Document.RecordSelectionFormula = "{OrganizationMaster.OrgId}='" & My.Settings.gCurrentOrgID.ToString() & "'"
            r_Document.Refresh()
            ' The report is refreshed first, and then the document returned by setReportConnection
            ' is the one bound to the viewer.
            r_Document = setReportConnection(r_Document)
            rptForm.crv1.ReportSource = r_Document
            rptForm.crv1.ShowGroupTreeButton = False
            rptForm.BringToFront()
            rptForm.WindowState = FormWindowState.Maximized
            ' ShowDialog blocks this handler until the report window is closed.
            rptForm.ShowDialog()

        Catch ex As Exception
            ' Any failure while loading or showing the report is logged, and ToolStrip1 is made
            ' visible again.
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
            ToolStrip1.Visible = True
        End Try
    End Sub
    ''' <summary>
    ''' Cancelling the panel restores the disabled controls without calling CalcCheckbox or the
    ''' surcharge and cess setup that the OK handler runs.
    ''' </summary>
    Private Sub tlsBtnPanelClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnPanelClose.Click
        Try
            pnl193OptionSelect.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            ToolStrip1.Enabled = True
            GroupBox1.BringToFront()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub tlsBtnPanelOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnPanelOk.Click
        Try
                ' boolradiocheck is read right after CalcCheckbox. When it is False, the panel
                ' stays visible and the group boxes and toolbar stay disabled, so the user has to
                ' pick an option or cancel.
                CalcCheckbox()
                If boolradiocheck = True Then
                    pnl193OptionSelect.Visible = False
                    grpOtherSectionSelection.Enabled = True
                    grpOtherRateTaxDeduction.Enabled = True
                    grpOtherAmtTaxDeducted.Enabled = True
                    ToolStrip1.Enabled = True
                Else
                    pnl193OptionSelect.Visible = True
                    grpOtherSectionSelection.Enabled = False
                    grpOtherRateTaxDeduction.Enabled = False
                    grpOtherAmtTaxDeducted.Enabled = False
                    ToolStrip1.Enabled = False
                End If

                ' When sectioncode is Nothing or is one of the listed codes, the panel is closed
                ' whatever the check above found. Or evaluates every operand, and a Nothing string
                ' compared with = acts as an empty string, so the comparisons do not throw.
                If IsNothing(sectioncode) Or sectioncode = "92A" Or sectioncode = "193" Or sectioncode = "194" Or sectioncode = "94A" Or sectioncode = "94B" Or sectioncode = "4BB" Or sectioncode = "94D" Or sectioncode = "4EE" Or sectioncode = "94F" Or sectioncode = "94G" Or sectioncode = "94H" Or sectioncode = "94J" Or sectioncode = "94LA" Or sectioncode = "92B" Then
                    pnl193OptionSelect.Visible = False
                    grpOtherSectionSelection.Enabled = True
                    grpOtherRateTaxDeduction.Enabled = True
                    grpOtherAmtTaxDeducted.Enabled = True
                    ToolStrip1.Enabled = True
                End If
                ' These steps run in every outcome, including when the panel stays open, and
                ' SelectOptionFlag is always cleared afterwards.
                CheckRecptSur()
                setShecEcessFlag()
                SelectOptionFlag = False
                GroupBox1.BringToFront()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
End Class
