' Prepares the transaction entry form for the current return form code and financial year. It
' raises the LoadType1 flag, reads the organisation type and fills the remarks combo and form
' data. It then shows or hides the foreign-remittance, deductee-contact and challan fields, and
' labels the rates as TDS or TCS. For a new entry it copies the statutory rate parts into the
' editable boxes and totals them. It ends by choosing the save button, focusing the challan serial
' and overlaying the newer section-code combo. Option Compare Text makes every string comparison
' here, such as gCurrentFormCode = "26Q", case-insensitive.
Option Compare Text
Imports Telerik.WinControls.Primitives
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmOtherSectionCalculation2013Revised_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        CheckBox4.Visible = False
        CheckBox5.Visible = False

        ' LoadType1 stays True through the whole handler, including when an error is caught. It is
        ' cleared only at the end, outside the Try.
        LoadType1 = True
        chkLRSRemittance.Checked = False
        lblMsg26Q194I194ARevised.AutoSize = True
        ' Single quotes in the organisation ID are doubled so the value stays inside the SQL
        ' string literal.
        iStrOrgTypeRevised = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "'")
        Try
            LoadType = False
            ' From financial year 2025 onward, a 26Q entry starts with the threshold box ticked
            ' and the transaction object flagged with IsThreshHold = 1.
            If gCurrentFinyear >= 2025 And gCurrentFormCode = "26Q" Then
                threshLimit.Checked = True
                ObjTransactionRevised.IsThreshHold = 1
            End If
            Clslogger.LogInfo(" Entering FrfrmOtherSectionCalculation2013Revised")
            ChallanFormCheck = FromTransactionRevised

            FillRemarksCombo()

            ' For 26Q, 27Q and 27EQ, the deductee code label is moved into GroupBox1 at position
            ' (12, 52) and brought to the front so the group's own controls don't cover it.
            If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                lblDeducteeCode.Left = 12
                lblDeducteeCode.Top = 52
                lblDeducteeCode.AutoSize = True
                GroupBox1.Controls.Add(lblDeducteeCode)
                lblDeducteeCode.BringToFront()
                lblDeducteeCode.BorderStyle = BorderStyle.None
                lblDeducteeCode.ForeColor = Color.Black
                lblDeducteeCode.Font = New Font("Verdana", 8.25, FontStyle.Regular, GraphicsUnit.Point, 0)
            End If

            Fillform()

            ' 24Q and 26Q hide the foreign-remittance fields, 27Q shows them, and every other code
            ' is treated as a collection form with TCS wording.
            Select Case gCurrentFormCode
                Case "24Q", "26Q"
                    ' Button1 appears only for 24Q in quarter 4. For 26Q it is always hidden.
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
                    ' The hidden remittance fields are also emptied, so they keep no text from the
                    ' data that Fillform loaded.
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

                    'To avoid the resetting the values of nature remittance and Tds DTAA in case of edit and duplicate case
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
                    ' The purchase value limit is 12 characters for 27Q and 15 for collection
                    ' forms. The 24Q/26Q branch leaves the limit as it was.
                    TxtTotalValueofPurchase.MaxLength = 12
                    Button1.Visible = False
                    CheckBox1.Visible = False
                    ' Deductee address, contact number, email and TIN are shown for 27Q only from
                    ' financial year 2016 onward.
                    If gCurrentFinyear > 2015 Then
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
                    ' CheckBox1 is shown only on collection forms before financial year 2017.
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

            ' An empty gCurrentTransaction marks a new entry. Only then is each "other" rate part
            ' that reads as zero taken from its statutory counterpart. Val returns 0 for blank or
            ' non-numeric text, so blank boxes are filled too. For example, parts 10, 0, 0.2 and
            ' 0.1 give a total of "10.3000".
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

            ' 24Q hides the surcharge panel and unticks the surcharge-related boxes, so no
            ' surcharge option stays selected.
            If gCurrentFormCode = "24Q" Then
                PnlSurch201327Q.Visible = False

                CheckBox2.Checked = False
                CheckBox3.Checked = False
                chkSurchargeCheck.Checked = False
            End If

            ' A new transaction enables Save New and disables Save Next; an edit does the reverse.
            ' Each deductee combo is set to its first item. If a combo is empty, setting index 0
            ' throws, and the Catch leaves all three with no selection while still setting the
            ' buttons.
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
            ElseIf NewtransationRevised = False Then
                tlsBtnSaveNext.Enabled = True
                TlsBtnSaveNew.Enabled = False
            End If

            ' Focus starts on the challan serial combo, and TabIndex 0 and 1 are given to the
            ' purchase value and the date.
            cmbChlnSerial.Focus()
            cmbChlnSerial.Select()
            Try
                TxtTotalValueofPurchase.TabIndex = 0

                DateTimePicker1.TabIndex = 1

            Catch ex As Exception

            End Try

            Dim tempD As String
            Try
                ' Label3 shows the heading text for the chosen section code. Any failure is
                ' swallowed and leaves the label unchanged.
                tempD = SEC.getTextFormValue(cmbOtherSectionCode.Text.Trim())
                Label3.Text = GetTooltipSectionHeading(tempD, False)

            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Any other error shows a message and is logged. The rest of the Try block is skipped,
            ' but the section-code overlay and flag reset below still run.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

        ' From financial year 2026, for every form except 27EQ, the second section combo is placed
        ' exactly over the original one. It shows the code mapped from the older code, and
        ' DoEvents lets it paint before loading finishes.
        If gCurrentFinyear >= 2026 And gCurrentFormCode <> "27EQ" Then
            cmbOtherSectionCode26.Location = cmbOtherSectionCode.Location
            cmbOtherSectionCode26.BringToFront()
            Dim tempDef As String
            tempDef = GetNewYearSectionCodesFrom1991Codes(cmbOtherSectionCode.Text)
            cmbOtherSectionCode26.Text = tempDef
            cmbOtherSectionCode26.Visible = True
            System.Windows.Forms.Application.DoEvents()
        End If

        ' Clearing LoadType1 marks the end of setup. Refresh and DoEvents then repaint the form
        ' with its final layout.
        LoadType1 = False
        Refresh()
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
