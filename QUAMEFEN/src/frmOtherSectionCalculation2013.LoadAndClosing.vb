' Sets up and tears down a tax calculation form that lives inside FrmRegular.PnlMain. On load it
' fills the form, shows, hides and relabels fields by the current form code and financial year,
' and defaults the edit rates for a new transaction. It also sets the Save New and Save Next
' buttons from the transaction state and the parent grid position. On closing it either refreshes
' the transaction parameter grid (FDI path) or may auto-save, then docks the challan or
' transaction parameter form back into the panel. RegCap and ChallanFormCheck are captured at load
' and read at closing. Option Compare Text makes every string comparison here case-insensitive, so
' "26q" matches "26Q".
Option Compare Text

Imports DataAccessLayer
Imports GenricClass

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Makes the automatic save for CydaRa users run at most once per form instance: it is set to
    ''' True before the save click and nothing here resets it.
    ''' </summary>
    Private SaveDataBeforeClosingCydaRaUsers As Boolean


    ''' <summary>
    ''' Any exception in the first Try block is swallowed, so the panel re-hosting and caption
    ''' restore below still run after a failed auto-save check.
    ''' </summary>
    Private Sub frmOtherSectionCalculation2013_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The FDI path only reloads the parameter grid; Exit Sub also skips the re-hosting and
            ' the caption restore at the end.
            If FromFDICalculation = True Then
                FrmTransactionParameter.FillDGV(0)
                FrmTransactionParameter.RefreshGridData()
                Exit Sub
            End If
            ' CydaRa users who close with a payment amount above zero get an automatic Save &
            ' Close. The flag is set before the click, so if that click leads back into this
            ' handler, the save is not triggered a second time.
            If modCommon.IsCydaRaUser And SaveDataBeforeClosingCydaRaUsers = False And Val(TxtPaymentAmt.Text) > 0 Then
                SaveDataBeforeClosingCydaRaUsers = True
                Try
                    ' A failed save is shown and logged but does not cancel the close; the form
                    ' still goes on to re-host the parameter form.
                    tlsBtnSaveClose.PerformClick()
                Catch saveEx As Exception
                    modCommon.getErrorMsg()
                    CLSLogger.LogInfo(saveEx)
                End Try
            End If
        Catch ex As Exception

        End Try
        ' SaveandClose decides whether this form is removed from the panel and whether the
        ' parameter grid is refreshed afterwards.
        If SaveandClose = False Then

            ' ChallanFormCheck holds the FromTransaction value captured at load and chooses which
            ' parameter form replaces this one.
            If ChallanFormCheck Then
                FrmRegular.PnlMain.Controls.Remove(FrmTransactionParameter)
                FrmChallanParameter.TopLevel = False
                FrmRegular.PnlMain.Controls.Add(FrmChallanParameter)
                FrmChallanParameter.Dock = DockStyle.Fill
                FrmChallanParameter.Show()
                FrmChallanParameter.BringToFront()
                ' Brings the first RadForm in the panel whose Name matches FrmTaxDepositTrial2013
                ' above the challan form; Exit For stops at that first match.
                For Each ctrl As Control In FrmRegular.PnlMain.Controls
                    If TypeOf (ctrl) Is Telerik.WinControls.UI.RadForm Then
                        Dim frmx As Telerik.WinControls.UI.RadForm = CType(ctrl, Telerik.WinControls.UI.RadForm)
                        If frmx.Name = FrmTaxDepositTrial2013.Name Then
                            frmx.BringToFront()
                            Exit For
                        End If
                    End If
                Next

            Else


                ' Here the trial deposit form is closed before the transaction parameter form is
                ' shown filling the panel.
                FrmRegular.PnlMain.Controls.Remove(FrmChallanParameter)

                FrmTaxDepositTrial2013.Close()
                ' A Form must have TopLevel set to False before it can be added to a control
                ' collection; WinForms throws otherwise.
                FrmTransactionParameter.TopLevel = False
                FrmRegular.PnlMain.Controls.Add(FrmTransactionParameter)
                FrmTransactionParameter.Dock = DockStyle.Fill
                FrmTransactionParameter.Show()
                FrmTransactionParameter.BringToFront()
            End If
        Else
            ' In the saved path this form is taken out of the panel first, before the parameter
            ' form is re-hosted.
            FrmRegular.PnlMain.Controls.Remove(Me)
            If ChallanFormCheck Then


                FrmRegular.PnlMain.Controls.Remove(FrmTransactionParameter)


                ' Unlike the unsaved challan path, the trial deposit form is closed here before
                ' the challan parameter form is shown; the loop below still raises any panel
                ' control with its Name.
                FrmTaxDepositTrial2013.Close()
                FrmChallanParameter.TopLevel = False
                FrmRegular.PnlMain.Controls.Add(FrmChallanParameter)
                FrmChallanParameter.Dock = DockStyle.Fill
                FrmChallanParameter.Show()
                FrmChallanParameter.BringToFront()

                For Each ctrl As Control In FrmRegular.PnlMain.Controls
                    If TypeOf (ctrl) Is Telerik.WinControls.UI.RadForm Then
                        Dim frmx As Telerik.WinControls.UI.RadForm = CType(ctrl, Telerik.WinControls.UI.RadForm)
                        If frmx.Name = FrmTaxDepositTrial2013.Name Then
                            frmx.BringToFront()
                            Exit For
                        End If
                    End If
                Next

            End If
            ' The grid refresh runs only in the saved path, for both the challan and the
            ' transaction branches.
            FrmTransactionParameter.RefreshGridData()
        End If
        ' Restores the caption saved at load, dropping the section heading that load appended.
        FrmRegular.Text = RegCap
    End Sub

    ''' <summary>
    ''' Esc (character code 27) calls Close, which runs the FormClosing handler above, and then
    ''' disposes the form.
    ''' </summary>
    Private Sub frmOtherSectionCalculation2013_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' The steps before the Try, including the organisation type query, are not covered by its
    ''' Catch, so an exception there leaves the handler unhandled.
    ''' </summary>
    Private Sub frmOtherSectionCalculation2013_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CheckBox4.Visible = False
        CheckBox5.Visible = False
        chkSurchargeCheck.Visible = False
        LoadType1 = True
        ' The threshold option is forced on only for 26Q from financial year 2025; for example,
        ' 26Q in 2024 leaves it as it was.
        If modCommon.gCurrentFinyear >= 2025 And modCommon.gCurrentFormCode = "26Q" Then
            threshLimit.Checked = True
            ObjTransaction.IsThreshHold = 1
        End If
        chkLRSRemittance.Checked = False
        ' Apostrophes in the organisation ID are doubled so the value stays inside the SQL string
        ' literal, e.g. A'B becomes A''B.
        iStrOrgType = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" _
                                                      & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")
        Try
            CLSLogger.LogInfo(" Entering FrfrmOtherSectionCalculation2013")
            ' Captured before the caption is extended below, so FormClosing can put the plain
            ' caption back.
            RegCap = FrmRegular.Text
            ' Read at closing to decide whether the challan or the transaction parameter form is
            ' shown again.
            ChallanFormCheck = FromTransaction
            FillRemarksCombo()
            ' The deducttee code label is moved into GroupBox1 at a fixed position and styled, but
            ' left hidden.
            If modCommon.gCurrentFormCode = "26Q" Or modCommon.gCurrentFormCode = "27Q" Or modCommon.gCurrentFormCode = "27EQ" _
                Then
                lblDeducteeCode.Left = 12
                lblDeducteeCode.Top = 48
                lblDeducteeCode.AutoSize = True
                GroupBox1.Controls.Add(lblDeducteeCode)
                lblDeducteeCode.BringToFront()
                lblDeducteeCode.BorderStyle = System.Windows.Forms.BorderStyle.None
                lblDeducteeCode.ForeColor = System.Drawing.Color.Black
                lblDeducteeCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular,
                                                               System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                lblDeducteeCode.Visible = False
            End If
            ' The 27Q branch below clears the remittance fields only when there is no current
            ' transaction, so values present after Fillform survive when editing; the other
            ' branches clear them every time.
            Fillform()

            Select Case modCommon.gCurrentFormCode
                ' For 24Q and 26Q, the remittance and foreign deductee fields are hidden and
                ' cleared and the labels say TDS. Button1 shows only for 24Q in quarter 4.
                Case "24Q", "26Q"


                    If modCommon.gCurrentFormCode = "24Q" And (modCommon.gCurrentQuarter = 4) Then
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

                    Label9.Text = "Tax deducted at source(Prescribed/Normal Rate)"
                    LblDesc.Text = "Description of Payment(Optional)"
                    CheckBox1.Visible = False
                    lblDedAddress.Visible = False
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

                ' For 27Q, the remittance fields are shown. Address, contact, email and TIN appear
                ' only after financial year 2015, e.g. hidden for 2015 and shown for 2016.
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
                    txtUniqAck15CA.Visible = True
                    CmbtxtCountryremittance.Visible = True
                    txtChallanDeposited.Visible = False
                    txtDateOfChallan.Visible = False
                    If Len(modCommon.gCurrentTransaction) < 1 Then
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

                    If modCommon.gCurrentFinyear > 2015 Then
                        lblDedAddress.Visible = True
                        lblDedContactNo.Visible = True
                        lblDedEmailId.Visible = True
                        lblDedTIN.Visible = True
                        txtDedAddress.Visible = True
                        txtDedContactNo.Visible = True
                        txtDedEmailId.Visible = True
                        txtDedTIN.Visible = True
                    Else
                        lblDedAddress.Visible = False
                        lblDedContactNo.Visible = False
                        lblDedEmailId.Visible = False
                        lblDedTIN.Visible = False
                        txtDedAddress.Visible = False
                        txtDedContactNo.Visible = False
                        txtDedEmailId.Visible = False
                        txtDedTIN.Visible = False

                    End If
                ' Any other code, such as 27EQ, is treated as a collection form with TCS labels
                ' and a 15-character purchase value limit. CheckBox1 is shown only before
                ' financial year 2017.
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

                    Label9.Text = "Tax collected at source(Prescribed/Normal Rate)"
                    LblDesc.Text = "Description of Collection(Optional)"
                    TxtTotalValueofPurchase.MaxLength = 15
                    Button1.Visible = False
                    If gCurrentFinyear >= 2017 Then
                        CheckBox1.Visible = False
                    Else
                        CheckBox1.Visible = True
                    End If

                    lblDedAddress.Visible = False
                    lblDedContactNo.Visible = False
                    lblDedEmailId.Visible = False
                    lblDedTIN.Visible = False
                    txtDedAddress.Visible = False
                    txtDedContactNo.Visible = False
                    txtDedEmailId.Visible = False
                    txtDedTIN.Visible = False
            End Select
            FirstTimeLoad = False
            ' For a new transaction, each edit rate that is zero or non-numeric (Val gives 0)
            ' copies its Act rate. The total is then the four-decimal sum, e.g. 10 + 0 + 0.4 + 0.2
            ' gives 10.6000.
            If Len(modCommon.gCurrentTransaction) < 1 Then
                If Val(txtOtherRateTDSOth.Text) = 0 Then txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                If Val(txtOtherRateSurchargeOth.Text) = 0 Then txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                If Val(txtOtherRateECOth.Text) = 0 Then txtOtherRateECOth.Text = txtOtherRateECAct.Text
                If Val(txtOtherRateSHECOth.Text) = 0 Then txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + _
                                                    Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000")

            End If
            ' 24Q never uses the surcharge panel, so it is hidden and its checks cleared.
            If modCommon.gCurrentFormCode = "24Q" Then

                PnlSurch201327Q.Visible = False
                CheckBox2.Checked = False
                CheckBox3.Checked = False
                chkSurchargeCheck.Checked = False
            End If
            ' A new transaction selects the first item in each deductee combo. If that throws, for
            ' instance on an empty list, the Catch clears the selections and sets the same button
            ' state.
            If Newtransation = True Then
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

            ElseIf Newtransation = False Then
                tlsBtnSaveNext.Enabled = True
                TlsBtnSaveNew.Enabled = False
            End If
            ' This overrides the Save Next state chosen above: it is enabled only when the grid's
            ' current row is not the last. With 5 rows, index 3 enables it and index 4 disables
            ' it. An error here, such as no current row, is ignored.
            Try
                If FrmTransactionParameter.Dgv_Deductee.Rows.Count > 0 Then
                    If FrmTransactionParameter.Dgv_Deductee.CurrentRow.Index < FrmTransactionParameter.Dgv_Deductee.Rows.Count - 1 Then
                        tlsBtnSaveNext.Enabled = True
                    Else
                        tlsBtnSaveNext.Enabled = False
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Initial focus goes to the challan serial combo.
            cmbChlnSerial.Focus()
            cmbChlnSerial.Select()
            Try
                ' Puts the purchase value and date first in tab order; a failure here is ignored.
                TxtTotalValueofPurchase.TabIndex = 0
                DateTimePicker1.TabIndex = 1
            Catch ex As Exception
            End Try
            Try
                ' Appends the section heading for the chosen section code to the saved caption; if
                ' that lookup fails, the plain caption stays.
                FrmRegular.Text = RegCap &
                                  modCommon.GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.Text.Trim), False)
            Catch ex As Exception
            End Try
            ' The LRS option and the 26Q 194I/194A message start hidden and empty whatever the
            ' form code.
            chkLRSRemittance.Visible = False
            lblMsg26Q194I194A.Visible = False
            lblMsg26Q194I194A.Text = ""
        Catch ex As Exception
            ' Any other failure in the Try is shown and logged, and the load steps after the
            ' failing one are skipped.
            modCommon.getErrorMsg()
            CLSLogger.LogInfo(ex)
        End Try
    End Sub

End Class
