' Sets up and tears down the "other section" calculation form, which is hosted inside the main
' window's PnlMain panel. Load arranges fields, labels and rate captions according to the current
' form code, financial year and whether a new or an existing transaction is open. FormClosing then
' puts the parent panel back: it either returns to the challan parameter form or the transaction
' parameter form. The choice depends on the shared flags ChallanFormCheck (captured at load) and
' SaveandCloseRevised. The caption saved in RegCap at load is restored on close, undoing the
' section heading that Load appends.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports Telerik.WinControls.Themes.VisualStudio2012Light
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Themes.Windows8
Imports QUAMEFEN.frmTaxDepositTrial2026Revised
Imports System.Data
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Closing goes through FormClosing below, which restores the hosting panel and caption.
    ''' </summary>
    Private Sub tlsBtnOtherCalcCancel_Click(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcCancel.Click
        Me.Close()
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close path, including Escape and both toolbar buttons. It decides which
    ''' parameter form to show again based on flags shared with the rest of the program.
    ''' </summary>
    Private Sub frmOtherSectionCalculation2026Revised_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Whatever values SaveandCloseRevised and ChallanFormCheck hold, each branch closes
        ' FrmTaxDepositTrial2013Revised before any other teardown.
        If SaveandCloseRevised = False Then
            If ChallanFormCheck = True Then
                FrmTaxDepositTrial2013Revised.Close()
            Else
                FrmTaxDepositTrial2013Revised.Close()
            End If
        Else
            If ChallanFormCheck = True Then
                FrmTaxDepositTrial2013Revised.Close()
            Else
                FrmTaxDepositTrial2013Revised.Close()
            End If

        End If
        Try
            ' When opened from the FDI calculation, the grid is refilled and the handler returns
            ' at once, so the panel swap and the caption reset at the end are both skipped.
            If FromFDICalculationRevised = True Then
                FrmTransactionParameter.FillDGV(0)
                FrmTransactionParameter.RefreshGridData()
                Exit Sub
            Else
                ' Val returns 0 for empty or non-numeric text, so the automatic save only runs
                ' when a positive payment amount was entered. The flag is set before PerformClick,
                ' so if that click closes the form again and re-enters this handler, the save is
                ' not triggered a second time.
                If IsZaltarelBankUser = True And SaveDataBeforeClosingZaltarelBankUsers = False And Val(TxtPaymentAmt.Text) > 0 Then
                    SaveDataBeforeClosingZaltarelBankUsers = True
                    tlsBtnSaveClose.PerformClick()
                End If

            End If
        Catch ex As Exception
        End Try
        ' Not closing after a save: in challan mode, the transaction parameter form is swapped out
        ' for the challan parameter form. Otherwise the challan form is removed and the
        ' transaction parameter form is shown.
        If SaveandCloseRevised = False Then
            If ChallanFormCheck = True Then
                FrmRegular.PnlMain.Controls.Remove(FrmTransactionParameter)
                ' TopLevel must be False before a form can be added as a child control of the
                ' panel; Dock Fill then sizes it to the panel.
                FrmChallanParameter.TopLevel = False
                FrmRegular.PnlMain.Controls.Add(FrmChallanParameter)
                FrmChallanParameter.Dock = DockStyle.Fill
                FrmChallanParameter.Show()
                FrmChallanParameter.BringToFront()
                For Each ctrl As Control In FrmRegular.PnlMain.Controls
                    If TypeOf ctrl Is RadForm Then 'Here we are checking the instance of windows controls is of type "RadForm"
                        Dim radForm As RadForm = CType(ctrl, RadForm) ' If yes then we are storing that in "RadForm" type control
                        ' Matching is by Name, so the first RadForm in the panel whose Name equals
                        ' FrmTaxDepositTrial2026's is raised above the challan form, and the loop
                        ' stops there.
                        If radForm.Name = FrmTaxDepositTrial2026.Name Then
                            radForm.BringToFront()
                            Exit For
                        End If
                    End If
                Next

            Else
                FrmRegular.PnlMain.Controls.Remove(FrmChallanParameter)
                FrmTaxDepositTrial2026.Close()
                FrmTransactionParameter.TopLevel = False
                FrmRegular.PnlMain.Controls.Add(FrmTransactionParameter)
                FrmTransactionParameter.Dock = DockStyle.Fill
                FrmTransactionParameter.Show()
                FrmTransactionParameter.BringToFront()
            End If
        Else
            ' After a save, this form removes itself from the panel first. Only challan mode swaps
            ' in the challan parameter form, while the transaction grid is refreshed in both
            ' cases.
            FrmRegular.PnlMain.Controls.Remove(Me)
            If ChallanFormCheck = True Then
                FrmRegular.PnlMain.Controls.Remove(FrmTransactionParameter)
                FrmTaxDepositTrial2026.Close()
                FrmChallanParameter.TopLevel = False
                FrmRegular.PnlMain.Controls.Add(FrmChallanParameter)
                FrmChallanParameter.Dock = DockStyle.Fill
                FrmChallanParameter.Show()
                FrmChallanParameter.BringToFront()
                For Each ctrl As Control In FrmRegular.PnlMain.Controls
                    If TypeOf ctrl Is RadForm Then 'Here we are checking the instance of windows controls is of type "RadForm"
                        Dim radForm As RadForm = CType(ctrl, RadForm) ' If yes then we are storing that in "RadForm" type control
                        If radForm.Name = FrmTaxDepositTrial2026.Name Then
                            radForm.BringToFront()
                            Exit For
                        End If
                    End If
                Next

            End If
            FrmTransactionParameter.RefreshGridData()
        End If
        ' Restores the caption captured in RegCap during Load, dropping the section heading
        ' appended there.
        FrmRegular.Text = RegCap
    End Sub

    Private Sub frmOtherSectionCalculation2026Revised_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Asc of the key character is compared with Keys.Escape (27), so only the Escape key
        ' closes and disposes the form.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The order of steps matters. Fillform runs before the form-code Select, so the visibility and
    ''' label text set in that Select apply on top of whatever Fillform leaves. The rate defaults
    ''' are then copied only for a new transaction.
    ''' </summary>
    Private Sub frmOtherSectionCalculation2026Revised_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        CheckBox4.Visible = False
        CheckBox5.Visible = False
        chkSurchargeCheck.Visible = False
        LoadType1 = True
        ' From financial year 2025 onward, for form 26Q the threshold box starts checked and the
        ' shared transaction object's IsThreshHold is set to 1.
        If gCurrentFinyear >= 2025 And gCurrentFormCode = "26Q" Then
            threshLimit.Checked = True
            ObjTransactionRevised.IsThreshHold = 1
        End If
        chkLRSRemittance.Checked = False

        ' txtEmpRefPPO takes over the spot of CboDeducteeCode, which is hidden, so only one of the
        ' two shows in that place.
        txtEmpRefPPO.Location = CboDeducteeCode.Location
        txtEmpRefPPO.Enabled = False
        CboDeducteeCode.Visible = False
        ' Single quotes in the organisation ID are doubled before it is embedded in the SQL
        ' literal. The returned OrgType is kept in iStrOrgType.
        iStrOrgType = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "'")
        Try
            Clslogger.LogInfo(" Entering FrfrmOtherSectionCalculation2026")
            RegCap = QUAMEFEN.FrmRegular.Text
            ' ChallanFormCheck is copied from FromTransactionRevised here; FormClosing reads it
            ' later to decide which parameter form to restore.
            ChallanFormCheck = FromTransactionRevised
            FillRemarksCombo()
            ' For 26Q, 27Q and 27EQ, lblDeducteeCode is moved into GroupBox1 at (12, 48) and
            ' styled, but it is left hidden.
            If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                lblDeducteeCode.Left = 12
                lblDeducteeCode.Top = 48
                lblDeducteeCode.AutoSize = True
                GroupBox1.Controls.Add(lblDeducteeCode)
                lblDeducteeCode.BringToFront()
                lblDeducteeCode.BorderStyle = BorderStyle.None
                lblDeducteeCode.ForeColor = Color.Black
                lblDeducteeCode.Font = New Font("Verdana", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                lblDeducteeCode.Visible = False
            End If
            Fillform()
            Select Case gCurrentFormCode
                ' 24Q and 26Q hide every remittance and foreign-deductee field and always clear
                ' the remittance boxes. Button1 shows only for 24Q in quarter 4.
                Case "24Q", "26Q"
                    If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 Then
                        Button1.Visible = True
                    Else
                        Button1.Visible = False
                    End If
                    LblTDSrateITACT.Visible = False
                    LblNatureRemittance.Visible = False
                    LblUniqueAck15CA.Visible = False
                    LblCountryRemittance.Visible = False
                    Label2.Visible = False
                    lblstarnature.Visible = False
                    CmbtxtTdsDTaa.Visible = False
                    CmbtxtNatureRemittance.Visible = False
                    txtUniqAck15CA.Visible = False
                    CmbtxtCountryremittance.Visible = False
                    CmbtxtTdsDTaa.Text = ""
                    CmbtxtNatureRemittance.Text = ""
                    txtUniqAck15CA.Text = ""
                    CmbtxtCountryremittance.Text = ""
                    Lbl20.Text = "TDS Rate"
                    Lbl23.Text = "TDS Rate(if Edit)"
                    Label9.Text = "M. Rate at which tax deducted"
                    LblDesc.Text = "Description of Payment(Optional)"
                    CheckBox1.Visible = False
                    RadLabel3.Visible = False
                    lblDedAddress.Visible = False
                    RadLabel3.Visible = False
                    lblDedContactNo.Visible = False
                    lblDedEmailId.Visible = False
                    lblDedTIN.Visible = False
                    lblChallanDeposited.Visible = False
                    lblDateOfChallan.Visible = False
                    txtDedAddress.Visible = False
                    txtDedContactNo.Visible = False
                    txtDedEmailId.Visible = False
                    txtDedTIN.Visible = False
                    txtChallanDeposited.Visible = False
                    txtDateOfChallan.Visible = False
                ' For 27Q the remittance boxes are cleared only when no transaction is loaded
                ' (gCurrentTransaction empty), so values of an edited record are kept.
                Case "27Q"
                    LblTDSrateITACT.Visible = True
                    LblNatureRemittance.Visible = True
                    LblUniqueAck15CA.Visible = True
                    LblCountryRemittance.Visible = True
                    Label2.Visible = True
                    lblstarnature.Visible = True
                    lblChallanDeposited.Visible = False
                    lblDateOfChallan.Visible = False
                    CmbtxtTdsDTaa.Visible = True
                    CmbtxtNatureRemittance.Visible = True
                    HLP2.Visible = True
                    txtUniqAck15CA.Visible = True
                    CmbtxtCountryremittance.Visible = True
                    txtChallanDeposited.Visible = False
                    txtDateOfChallan.Visible = False
                    If Len(gCurrentTransaction) < 1 Then
                        CmbtxtTdsDTaa.Text = ""
                        CmbtxtNatureRemittance.Text = ""
                        txtUniqAck15CA.Text = ""
                        CmbtxtCountryremittance.Text = ""
                    End If
                    Lbl20.Text = "TDS Rate"
                    Lbl23.Text = "TDS Rate(if Edit)"
                    Label9.Text = "Tax deducted at source(Prescribed/Normal Rate)"
                    LblDesc.Text = "Description of Payment(Optional)"
                    TxtTotalValueofPurchase.MaxLength = 12
                    Button1.Visible = False
                    CheckBox1.Visible = False
                    ' The deductee address, contact, email and TIN fields show only for financial
                    ' years after 2015.
                    If gCurrentFinyear > 2015 Then
                        lblDedAddress.Visible = True
                        RadLabel3.Visible = True
                        lblDedContactNo.Visible = True
                        lblDedEmailId.Visible = True
                        lblDedTIN.Visible = True
                        txtDedAddress.Visible = True
                        txtDedContactNo.Visible = True
                        txtDedEmailId.Visible = True
                        txtDedTIN.Visible = True
                    Else
                        lblDedAddress.Visible = False
                        RadLabel3.Visible = False
                        lblDedContactNo.Visible = False
                        lblDedEmailId.Visible = False
                        lblDedTIN.Visible = False
                        txtDedAddress.Visible = False
                        txtDedContactNo.Visible = False
                        txtDedEmailId.Visible = False
                        txtDedTIN.Visible = False
                    End If
                ' Any other form code is labelled with TCS captions and allows 15 characters for
                ' the purchase value, compared with 12 for 27Q.
                Case Else
                    LblTDSrateITACT.Visible = False
                    LblNatureRemittance.Visible = False
                    LblUniqueAck15CA.Visible = False
                    LblCountryRemittance.Visible = False
                    Label2.Visible = False
                    lblstarnature.Visible = False
                    lblChallanDeposited.Visible = False
                    lblDateOfChallan.Visible = False
                    CmbtxtTdsDTaa.Visible = False
                    CmbtxtNatureRemittance.Visible = False
                    txtUniqAck15CA.Visible = False
                    CmbtxtCountryremittance.Visible = False
                    txtChallanDeposited.Visible = False
                    txtDateOfChallan.Visible = False
                    CmbtxtTdsDTaa.Text = ""
                    CmbtxtNatureRemittance.Text = ""
                    txtUniqAck15CA.Text = ""
                    CmbtxtCountryremittance.Text = ""
                    Lbl20.Text = "TCS Rate"
                    Lbl23.Text = "TCS Rate(if Edit)"
                    LblDesc.Text = "Description of Collection(Optional)"
                    TxtTotalValueofPurchase.MaxLength = 15
                    Button1.Visible = False
                    ' CheckBox1 is visible only for financial years before 2017.
                    If gCurrentFinyear >= 2017 Then
                        CheckBox1.Visible = False
                    Else
                        CheckBox1.Visible = True
                    End If
                    lblDedAddress.Visible = False
                    RadLabel3.Visible = False
                    lblDedContactNo.Visible = False
                    lblDedEmailId.Visible = False
                    lblDedTIN.Visible = False
                    txtDedAddress.Visible = False
                    txtDedContactNo.Visible = False
                    txtDedEmailId.Visible = False
                    txtDedTIN.Visible = False
            End Select
            FirstTimeLoad = False
            ' For a new transaction, each "Oth" rate box left at zero takes the matching "Act"
            ' rate. The total is then their sum to four decimals; for example, 2 + 0.2 + 0.044 + 0
            ' gives "2.2440".
            If Len(gCurrentTransaction) < 1 Then
                If Val(txtOtherRateTDSOth.Text) = 0 Then
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                End If
                If Val(txtOtherRateSurchargeOth.Text) = 0 Then
                    txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                End If
                If Val(txtOtherRateECOth.Text) = 0 Then
                    txtOtherRateECOth.Text = txtOtherRateECAct.Text
                End If
                If Val(txtOtherRateSHECOth.Text) = 0 Then
                    txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                End If
                txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000")
            End If
            ' For 24Q the surcharge panel is hidden and its three check boxes are cleared, so no
            ' surcharge option carries over.
            If gCurrentFormCode = "24Q" Then
                PnlSurch201327Q.Visible = False
                CheckBox2.Checked = False
                CheckBox3.Checked = False
                chkSurchargeCheck.Checked = False
            End If
            ' A new transaction enables Save New and disables Save Next, then selects the first
            ' entry of each deductee list. If that selection throws, the catch keeps the same
            ' button states and leaves all three lists with no selection (-1).
            If NewtransationRevised = True Then
                Try
                    TlsBtnSaveNew.Enabled = True
                    tlsBtnSaveNext.Enabled = False
                    CboDeDeducteeName.Refresh()
                    CboDeducteeCode.Refresh()
                    CboDeducteePAN.Refresh()
                    CboDeducteeCode.SelectedIndex = 0
                    CboDeDeducteeName.SelectedIndex = 0
                    CboDeducteePAN.SelectedIndex = 0
                Catch ex As Exception
                    TlsBtnSaveNew.Enabled = True
                    tlsBtnSaveNext.Enabled = False
                    CboDeducteeCode.SelectedIndex = -1
                    CboDeDeducteeName.SelectedIndex = -1
                    CboDeducteePAN.SelectedIndex = -1
                End Try
            Else
                If NewtransationRevised = False Then
                    tlsBtnSaveNext.Enabled = True
                    TlsBtnSaveNew.Enabled = False
                End If
            End If
            ' Save Next stays enabled only when the grid's current row is not the last one. For
            ' example, with 5 rows, index 3 is below 4 so it is enabled, while index 4 disables
            ' it. If there is no current row, the exception is swallowed and the earlier button
            ' state stands.
            Try
                If FrmTransactionParameter.Dgv_Deductee.Rows.Count > 0 Then
                    If FrmTransactionParameter.Dgv_Deductee.CurrentRow.Index < FrmTransactionParameter.Dgv_Deductee.Rows.Count - 1 Then
                        tlsBtnSaveNext.Enabled = True
                    Else
                        tlsBtnSaveNext.Enabled = False
                    End If
                Else
                End If
            Catch ex As Exception

            End Try
            cmbChlnSerial.Focus()
            cmbChlnSerial.Select()
            Try
                ' Setting TabIndex 0 and 1 makes the purchase value and date picker the first two
                ' stops in the tab order.
                TxtTotalValueofPurchase.TabIndex = 0
                DateTimePicker1.TabIndex = 1
            Catch ex As Exception

            End Try
            Try
                ' Appends the heading of the selected section to the main window caption; if the
                ' lookup fails, the caption keeps the RegCap text.
                FrmRegular.Text = RegCap + GetTooltipSectionHeading(SEC.GetTextFormValue(cmbOtherSectionCode.Text.Trim), False)
            Catch ex As Exception

            End Try
            chkLRSRemittance.Visible = False
            lblMsg26Q194I194A.Visible = False
            lblMsg26Q194I194A.Text = ""
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub


    
End Class
