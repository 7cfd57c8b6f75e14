' Lays out and initialises the other-section calculation form when it first appears. Controls are
' resized and moved according to the active form code, the financial year and whether the screen
' is at least 1280 pixels wide. The section caption and tooltip are filled in, and the
' challan-detail fields are shown or hidden. Calculate runs next, then the threshold handler, then
' the user-entered rates are loaded. Layout runs inside Try blocks whose Catch is empty, so a
' layout failure still lets the calculation steps run. Option Compare Text makes every string
' comparison below case-insensitive, including the form-code and remark checks.
Option Compare Text

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Steps run in a fixed order: layout, then challan fields, then caption and tooltip, then
    ''' Calculate, then the 26Q zero-rate rule, then the threshold handler, then the user rates.
    ''' IsFormShown and LoadType1 are set only after all of these have run.
    ''' </summary>
    Private Sub frmOtherSectionCalculation2026Revised_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Call ChangeLabelStyle(Me)

        Try
            ' The 2026 section combo takes the widened width and the same location, so the two
            ' combos sit exactly on top of each other.
            cmbOtherSectionCode.Width = cmbOtherSectionCode.Width + 20
            cmbOtherSectionCode26.Width = cmbOtherSectionCode.Width

            cmbOtherSectionCode26.Location = cmbOtherSectionCode.Location
        Catch ex As Exception

        End Try
        Try
            Dim intRemarksLeftWidth As Integer
            ' Form codes other than these three leave the payment and 206AB controls where the
            ' designer placed them.
            Select Case gCurrentFormCode
                Case "26Q", "27Q"
                    NonFiler206AB_CCA.Left = 558
                    TxtPaymentAmt.Left = 318
                Case "27EQ"
                    NonFiler206AB_CCA.Left = 458
                    TxtPaymentAmt.Left = TxtTotalValueofPurchase.Location.X
            End Select
            ' The challan row uses 14+13+17+17+13+13+13 = 100 percent of this width, and each box
            ' starts 5 pixels after the one before it. For a GroupBox2 width of 1050 the base is
            ' 1000, which gives 140, 130, 170, 170, 130, 130 and 130 pixels, plus six 5-pixel gaps
            ' that fit inside the 50 held back. Int drops any fraction.
            intRemarksLeftWidth = GroupBox2.Width - 50
            txtChallan.Width = Int(intRemarksLeftWidth * 14 / 100)
            txtBSR.Width = Int(intRemarksLeftWidth * 13 / 100)
            txtBSR.Left = txtChallan.Left + txtChallan.Width + 5
            ' Each caption label is aligned to the left edge of the box it describes.
            Label17.Left = txtBSR.Left
            txtDateDeposit.Width = Int(intRemarksLeftWidth * 17 / 100)
            txtDateDeposit.Left = txtBSR.Left + txtBSR.Width + 5
            Label34.Left = txtDateDeposit.Left

            txtTDSDetails.Width = Int(intRemarksLeftWidth * 17 / 100)
            txtTDSDetails.Left = txtDateDeposit.Left + txtDateDeposit.Width + 5
            Label16.Left = txtTDSDetails.Left
            ' On screens narrower than 1280 pixels the TDS heading wraps onto two lines and is
            ' pinned near the top.
            If My.Computer.Screen.Bounds.Width < 1280 Then
                Label16.Text = "TDS +Surcharge +" & vbCrLf & " EC + SHEC"
                Label16.Location = New Point(txtTDSDetails.Left, 9)
            End If
            txtOthers.Width = Int(intRemarksLeftWidth * 13 / 100)
            txtOthers.Left = txtTDSDetails.Left + txtTDSDetails.Width + 5
            Label14.Left = txtOthers.Left
            txtInerest.Width = Int(intRemarksLeftWidth * 13 / 100)
            txtInerest.Left = txtOthers.Left + txtOthers.Width + 5
            Label15.Left = txtInerest.Left
            txtFees.Width = Int(intRemarksLeftWidth * 13 / 100)
            txtFees.Left = txtInerest.Left + txtInerest.Width + 5
            Label1.Left = txtFees.Left
            ' The division gives a Double, which is rounded to an integer when it is assigned to
            ' Width.
            Panel4.Width = (GroupBox1.Width - Panel2.Width) / 2
            Lbl13.Location = New Point(Lbl13.Location.X, CboDeducteeCode.Top)

            ' On wide screens each combo moves 100 left and grows by 100, so its right edge stays
            ' put. For example, X=400 and Width=200 become X=300 and Width=300, and the right edge
            ' is still 600.
            If My.Computer.Screen.Bounds.Width >= 1280 Then
                Dim tempLeft, tempTop As Integer
                tempLeft = cmbChlnSerial.Location.X - 100
                tempTop = cmbChlnSerial.Location.Y
                cmbChlnSerial.Width = cmbChlnSerial.Width + 100
                cmbChlnSerial.Location = New Point(tempLeft, tempTop)

                tempLeft = CboDeducteeCode.Location.X - 100
                tempTop = CboDeducteeCode.Location.Y
                CboDeducteeCode.Width = CboDeducteeCode.Width + 100
                CboDeducteeCode.Location = New Point(tempLeft, tempTop)

                ' The employee reference box shares the deductee-code combo's position and width.
                txtEmpRefPPO.Location = CboDeducteeCode.Location
                txtEmpRefPPO.Width = CboDeducteeCode.Width


                tempLeft = CboDeducteePAN.Location.X - 100
                tempTop = CboDeducteePAN.Location.Y
                CboDeducteePAN.Width = CboDeducteePAN.Width + 100
                CboDeducteePAN.Location = New Point(tempLeft, tempTop)


                tempLeft = CboDeDeducteeName.Location.X - 100
                tempTop = CboDeDeducteeName.Location.Y
                CboDeDeducteeName.Width = CboDeDeducteeName.Width + 100
                CboDeDeducteeName.Location = New Point(tempLeft, tempTop)

                ' The payment-amount boxes A and B copy the widened box's left edge and width, so
                ' the three stay in one column.
                TxtPaymentAmt.Width = TxtPaymentAmt.Width + 80
                TxtPaymentAmtA.Left = TxtPaymentAmt.Left
                TxtPaymentAmtA.Width = TxtPaymentAmt.Width
                TxtPaymentAmtB.Left = TxtPaymentAmtA.Left
                TxtPaymentAmtB.Width = TxtPaymentAmt.Width
                LblAmtPaymentB.Left = LblAmtPaymentA.Left
                TxtTotalValueofPurchase.Width = TxtTotalValueofPurchase.Width + 80
                ' Lbl3 sits 50 pixels right of the widened payment box. The book-entry check, the
                ' threshold check and the surcharge panel take its left edge.
                Lbl3.Left = TxtPaymentAmt.Left + TxtPaymentAmt.Width + 50
                Chkbookentry2.Left = Lbl3.Left
                threshLimit.Left = Lbl3.Left
                PnlSurch201327Q.Left = Chkbookentry2.Left

                DateTimePicker1.Location = New Point(Lbl3.Location.X + Lbl3.Width + 150, DateTimePicker1.Location.Y)
                ' Each of the three rate panels gets a quarter of the group's width.
                Panel7.Width = ((grpOtherRateTaxDeduction.Width) * 25) / 100
                Panel8.Width = ((grpOtherRateTaxDeduction.Width) * 25) / 100
                Panel9.Width = ((grpOtherRateTaxDeduction.Width) * 25) / 100


                TextBox5.Width = TextBox5.Width + 50
                TextBox6.Width = TextBox6.Width + 50
                txtCertificateno197.Width = txtCertificateno197.Width + 50
                CmbtxtTdsDTaa.Width = CmbtxtTdsDTaa.Width + 50
                txtUniqAck15CA.Width = txtUniqAck15CA.Width + 50
                DateTimePicker2.Width = DateTimePicker2.Width + 50
                CmbRemarks.Width = CmbRemarks.Width + 50
                CmbtxtNatureRemittance.Width = CmbtxtNatureRemittance.Width + 50
                CmbtxtCountryremittance.Width = CmbtxtCountryremittance.Width + 50

                ' Growing these controls by 50 and then moving them 50 left keeps their right
                ' edges fixed.
                DateTimePicker2.Left = DateTimePicker2.Left - 50
                CmbRemarks.Left = CmbRemarks.Left - 50
                CmbtxtNatureRemittance.Left = CmbtxtNatureRemittance.Left - 50
                CmbtxtCountryremittance.Left = CmbtxtCountryremittance.Left - 50

                ' Each box's right edge lands 10 pixels left of GroupBox4's centre. With a width
                ' of 800 and a box width of 150, Left = 400 - 160 = 240, so the right edge is at
                ' 390.
                TextBox5.Left = GroupBox4.Width / 2 - (TextBox5.Width + 10)
                TextBox6.Left = GroupBox4.Width / 2 - (TextBox6.Width + 10)
                txtCertificateno197.Left = GroupBox4.Width / 2 - (txtCertificateno197.Width + 10)
                CmbtxtTdsDTaa.Left = GroupBox4.Width / 2 - (CmbtxtTdsDTaa.Width + 10)
                txtUniqAck15CA.Left = GroupBox4.Width / 2 - (txtUniqAck15CA.Width + 10)
                ' By default the total-deposited combo sits beside the 15CA box on the challan
                ' label's row. For any form other than 27Q it is moved 25 pixels below the
                ' certificate box.
                cmbTotalAmountDeposited.Location = New Point(txtUniqAck15CA.Left, lblChallanDeposited.Top + 2)
                RadLabel2.Top = cmbTotalAmountDeposited.Top
                If gCurrentFormCode <> "27Q" Then
                    cmbTotalAmountDeposited.Location = New Point(txtCertificateno197.Left, txtCertificateno197.Top + 25)
                    RadLabel2.Top = cmbTotalAmountDeposited.Top + 5
                End If
                Lbl24.Left = TextBox5.Left + TextBox5.Width + 30
                LblReason.Left = TextBox6.Left + TextBox6.Width + 30
                lblUniqueIdForm121.Top = LblReason.Top + 35
                txtUniqueIdForm121.Width = CmbRemarks.Width
                txtUniqueIdForm121.Top = CmbRemarks.Top + 30
                txtUniqueIdForm121.Left = CmbRemarks.Left
                lblUniqueIdForm121.Left = Lbl24.Left

                lblstarnature.Left = CmbtxtTdsDTaa.Left + CmbtxtTdsDTaa.Width + 18
                LblNatureRemittance.Left = lblstarnature.Left + lblstarnature.Width
                Label2.Left = txtUniqAck15CA.Left + txtUniqAck15CA.Width + 18
                LblCountryRemittance.Left = Label2.Left + Label2.Width


                lblDedContactNo.Left = RadLabel3.Left + RadLabel3.Width
                lblDedContactNo.Left = txtDedEmailId.Left + 10 + txtDedEmailId.Width

                ' The email and address boxes are widened and right-aligned to GroupBox4's centre,
                ' in the same way as the boxes above.
                txtDedEmailId.Width = txtDedEmailId.Width + 50
                txtDedEmailId.Left = GroupBox4.Width / 2 - (txtDedEmailId.Width + 10)
                txtDedAddress.Width = txtDedAddress.Width + 50
                txtDedAddress.Left = GroupBox4.Width / 2 - (txtDedAddress.Width + 10)
                txtDedContactNo.Width = txtDedContactNo.Width + 50
                txtDedTIN.Width = txtDedTIN.Width + 50
                lblDedTIN.Left = txtDedAddress.Left + 10 + txtDedAddress.Width
                txtDedContactNo.Left = txtDedContactNo.Left - 50
                txtDedTIN.Left = txtDedTIN.Left - 50
                ' For 27Q the contact, email and TIN labels line up with the country-of-remittance
                ' column.
                If gCurrentFormCode = "27Q" Then
                    lblDedContactNo.Left = LblCountryRemittance.Left
                    RadLabel3.Left = Label2.Left
                    lblDedTIN.Left = lblDedContactNo.Left
                End If
            End If


            ' Each rate label is centred over its text box, offset by the panel's left edge. With
            ' Panel8.Left=200, a box at 10 with width 80 and a label width of 40, the centre is
            ' 250 and the label's Left is 230.
            Lbl20.Left = Panel8.Left + (txtOtherRateTDSAct.Left + txtOtherRateTDSAct.Width / 2) - Lbl20.Width / 2
            Lbl23.Left = Panel10.Left + (txtOtherRateTDSOth.Left + txtOtherRateTDSOth.Width / 2) - Lbl23.Width / 2
            Lbl26.Left = Panel9.Left + (TxtTDSPres.Left + TxtTDSPres.Width / 2) - Lbl26.Width / 2
            Lbl17.ForeColor = Color.White
            Lbl20.ForeColor = Color.White
            Lbl23.ForeColor = Color.White
            Lbl26.ForeColor = Color.White
            ' From financial year 2025 the threshold check moves onto the payment-amount row.
            If gCurrentFinyear >= 2025 Then
                threshLimit.Left = Lbl3.Left
                threshLimit.Top = TxtPaymentAmt.Top
            End If
            chkIsGrossedUp.Left = IsNewRegime27Q.Left + IsNewRegime27Q.Width
            ' For this user flag, the payment-amount handler is run once with no event arguments
            ' so that dependent values reflect the loaded amount.
            If IsZaltarelBankUser Then
                TxtPaymentAmt_TextChanged(TxtPaymentAmt, Nothing)
            End If
            ' This runs after the widening above because it positions fields from the certificate,
            ' remark and reason controls.
            UpdateChallanDetailsWithRemarks()
            Try
                ' IIf evaluates all of its parts, so FindStringExact runs three times. If the text
                ' has no exact match (-1), or matches the first item, index 0 is selected. A match
                ' at item 3 selects 3.
                cmbOtherSectionCode.SelectedIndex = IIf(cmbOtherSectionCode.FindStringExact(cmbOtherSectionCode.Text) = -1 Or cmbOtherSectionCode.FindStringExact(cmbOtherSectionCode.Text) = 0, 0, cmbOtherSectionCode.FindStringExact(cmbOtherSectionCode.Text))
                ' From 2026 the caption and nature text come from SecCode2026 through the
                ' section-code lookups. Earlier years build them from the selected value's
                ' heading.
                If gCurrentFinyear >= 2026 Then
                    FrmRegular.Text = RegCap & "Section " & GetNewYearSectionCodesFrom1991Codes(SecCode2026) & " (" & GetNewYearSectionCodesNature(SecCode2026) & ")"
                    lblTCSDropCap.Text = GetNewYearSectionCodesNature(SecCode2026)
                Else
                    FrmRegular.Text = RegCap & GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                    lblTCSDropCap.Text = GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                End If
                ' The balloon tooltip on btnInfo carries the nature text. It pops up for 4000 ms
                ' only when StopshowingTooltip is True.
                tl.IsBalloon = True
                tl.Active = True
                tl.ToolTipIcon = ToolTipIcon.None
                tl.ToolTipTitle = "Section " & GetNewYearSectionCodesFrom1991Codes(SecCode2026)
                tl.SetToolTip(btnInfo, lblTCSDropCap.Text)
                If StopshowingTooltip = True Then
                    tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
                End If
                ' The label is moved and then hidden, and its text is still used as the tooltip
                ' source.
                lblTCSDropCap.Top = cmbOtherSectionCode.Top
                lblTCSDropCap.Visible = False
                ShowHide26QSectionMsg194I194A(cmbOtherSectionCode.Text.Trim())
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
        ' Calculate sits outside the Try blocks, so its exceptions are not swallowed here.
        Call Calculate()


        ' For 26Q from 2025 with the threshold unchecked, the rates set by Calculate are
        ' overwritten with zero in both the variables and the boxes.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2025 And threshLimit.Checked = False Then
            dTxRate = 0
            dSurRate = 0
            dECessRate = 0
            dShecRate = 0
            txtOtherRateTDSAct.Text = 0
            txtOtherRateSurchargeAct.Text = 0
            txtOtherRateECAct.Text = 0
            txtOtherRateSHECAct.Text = 0
        End If
        ' The threshold handler is run directly with this event's sender and arguments, so its
        ' effects apply to the rates left above.
        Call threshLimit_CheckedChanged(sender, e)
        ' The user-entered rates and flag are taken from ObjTransactionRevised after the
        ' calculation, so Calculate does not replace them.
        txtOtherRateTDSOth.Text = ObjTransactionRevised.TDSRateUser
        txtOtherRateECOth.Text = ObjTransactionRevised.ECRateUser
        txtOtherRateSHECOth.Text = ObjTransactionRevised.SHECRateUser
        txtOtherRateSurchargeOth.Text = ObjTransactionRevised.SurchargeRateUser
        CheckBox1.Checked = ObjTransactionRevised.Flagtype
        ' Pending window messages are processed before the shown and load flags change.
        Application.DoEvents()

        IsFormShown = True
        LoadType1 = False
    End Sub

    Sub UpdateChallanDetailsWithRemarks()

        ' Challan fields appear only for 27EQ with remark F or G (either case) and a non-empty
        ' remark list. In every other case the Else branch hides them.
        If gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "F" Or CmbRemarks.Text = "G") And CmbRemarks.Items.Count > 0 Then


            ' The challan number and date boxes go on a row 30 pixels below the certificate label,
            ' and their widths follow the certificate box and the second date picker.
            txtChallanDeposited.Top = (LblCertificateno.Top + 30)
            txtChallanDeposited.Width = txtCertificateno197.Width
            txtDateOfChallan.Width = DateTimePicker2.Width
            txtDateOfChallan.Top = txtChallanDeposited.Top
            lblChallanDeposited.Top = txtChallanDeposited.Top
            lblDateOfChallan.Top = txtChallanDeposited.Top

            txtChallanDeposited.Left = txtCertificateno197.Left
            txtDateOfChallan.Left = CmbRemarks.Left

            lblDateOfChallan.Left = LblReason.Left

            txtChallanDeposited.Text = ChallanNum
            txtDateOfChallan.Text = DateDeposit

            lblChallanDeposited.Visible = True
            lblDateOfChallan.Visible = True
            txtChallanDeposited.Visible = True
            txtDateOfChallan.Visible = True
            ' The liability label and check share the challan-date column.
            lblWhetherLiableTDS.Left = lblDateOfChallan.Left
            chkWhetherLibleTDS.Left = txtDateOfChallan.Left

            lblWhetherLiableTDS.Visible = True
            chkWhetherLibleTDS.Visible = True

            ' An unchecked liability box clears both fields. A checked one fills them from
            ' ChallanNum and DateDeposit.
            If chkWhetherLibleTDS.Checked = False Then
                txtChallanDeposited.Text = ""
                txtDateOfChallan.Text = ""
            Else
                txtChallanDeposited.Text = ChallanNum
                txtDateOfChallan.Text = DateDeposit
            End If

            Application.DoEvents()
        Else
            ' All six challan-related controls are hidden together.
            lblChallanDeposited.Visible = False
            lblDateOfChallan.Visible = False
            lblWhetherLiableTDS.Visible = False
            chkWhetherLibleTDS.Visible = False
            txtChallanDeposited.Visible = False
            txtDateOfChallan.Visible = False
        End If


    End Sub

End Class
