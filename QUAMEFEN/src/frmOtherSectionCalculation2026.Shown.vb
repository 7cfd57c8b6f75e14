' Lays out the other-section calculation form once it is visible, then loads the current
' transaction into it. Combo boxes, challan amount boxes, deductee fields and rate panels are
' sized and moved by form code (26Q, 27Q, 27EQ) and by screen width. The window caption and a
' balloon tooltip come from the section code. After layout it runs Calculate, may zero the actual
' rates, re-runs threshLimit_CheckedChanged and copies rates, remarks, certificate, DTAA rate and
' remittance nature from ObjTransaction. Option Compare Text makes form-code checks such as "27Q"
' case-insensitive.
Option Compare Text
Imports Scripting
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms
Imports Telerik.WinControls
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "Events"
    Private Sub frmOtherSectionCalculation2026_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        GlobalRevisedFunction.ChangeLabelStyle(Me)
        ' Lets the label style changes paint before the layout work below starts.
        Application.DoEvents()

        ' The 2026 section combo takes the same slot and width as the older combo, so whichever
        ' one is visible appears in the same place.
        cmbOtherSectionCode.Left = cmbChlnSerial.Left
        Try
            cmbOtherSectionCode.Width += 20
            cmbOtherSectionCode26.Width = cmbOtherSectionCode.Width
            cmbOtherSectionCode26.Location = cmbOtherSectionCode.Location
        Catch ex As Exception

        End Try

        Try
            ' Only these form codes move the payment fields; any other form code keeps its
            ' designer positions.
            Select Case gCurrentFormCode
                Case "26Q", "27Q"
                    NonFiler206AB_CCA.Left = 558
                    TxtPaymentAmt.Left = 318
                Case "27EQ"
                    NonFiler206AB_CCA.Left = 458
                    TxtPaymentAmt.Left = TxtTotalValueofPurchase.Location.X
            End Select


            ' Seven challan boxes share the usable width in shares of 14, 13, 17, 17, 13, 13 and
            ' 13 percent (100 in all), each 5 px right of the previous one with its label aligned
            ' to it; e.g. GroupBox2 width 1050 gives 1000, so challan 140 and BSR 130.
            Dim dgw27Q As Integer = GroupBox2.Width - 50
            txtChallan.Width = Int(dgw27Q * 14 / 100)
            txtBSR.Width = Int(dgw27Q * 13 / 100)
            txtBSR.Left = txtChallan.Left + txtChallan.Width + 5
            Label17.Left = txtBSR.Left

            txtDateDeposit.Width = Int(dgw27Q * 17 / 100)
            txtDateDeposit.Left = txtBSR.Left + txtBSR.Width + 5
            Label34.Left = txtDateDeposit.Left

            txtTDSDetails.Width = Int(dgw27Q * 17 / 100)

            txtTDSDetails.Left = txtDateDeposit.Left + txtDateDeposit.Width + 5
            Label16.Left = txtTDSDetails.Left
            ' Below 1280 px the TDS heading is split over two lines and moved up to fit.
            If My.Computer.Screen.Bounds.Width < 1280 Then
                Label16.Text = "TDS +Surcharge +" & vbCrLf & " EC + SHEC"
                Label16.Location = New Point(txtTDSDetails.Left, 9)
            End If


            txtOthers.Width = Int(dgw27Q * 13 / 100)
            txtOthers.Left = txtTDSDetails.Left + txtTDSDetails.Width + 5
            Label14.Left = txtOthers.Left

            txtInerest.Width = Int(dgw27Q * 13 / 100)
            txtInerest.Left = txtOthers.Left + txtOthers.Width + 5
            Label15.Left = txtInerest.Left

            txtFees.Width = Int(dgw27Q * 13 / 100)
            txtFees.Left = txtInerest.Left + txtInerest.Width + 5
            Label1.Left = txtFees.Left


            ' Panel4 takes half the width left beside Panel2, converted back to whole pixels.
            Panel4.Width = (GroupBox1.Width - Panel2.Width) / 2

            Lbl13.Location = New Point(Lbl13.Location.X, CboDeducteeCode.Top)
            ' Width added to the deductee combos: 100 above 1500 px, otherwise 20; e.g. 1600 gives
            ' 100 and 1366 or 1280 gives 20. It is used only at 1280 px or more.
            Dim widthtoIncrease As Int16 = 20



            Select Case My.Computer.Screen.Bounds.Width
                Case Is > 1500
                    widthtoIncrease = 100
                Case Is > 1300
                    widthtoIncrease = 20
            End Select

            If My.Computer.Screen.Bounds.Width >= 1280 Then
                Dim loc As Point
                ' Each combo moves left by the amount it grows, so its right edge stays put; X 400
                ' and width 150 become X 300 and width 250, still ending at 550.
                loc = New Point(cmbChlnSerial.Location.X - widthtoIncrease, cmbChlnSerial.Location.Y)

                cmbChlnSerial.Width += widthtoIncrease
                cmbChlnSerial.Location = loc
                loc = New Point(CboDeducteeCode.Location.X - widthtoIncrease, CboDeducteeCode.Location.Y)

                CboDeducteeCode.Width += widthtoIncrease
                CboDeducteeCode.Location = loc


                ' The employee reference box shares the deductee code combo's slot.
                txtEmpRefPPO.Location = CboDeducteeCode.Location
                txtEmpRefPPO.Width = CboDeducteeCode.Width


                loc = New Point(CboDeducteePAN.Location.X - widthtoIncrease, CboDeducteePAN.Location.Y)
                CboDeducteePAN.Width += widthtoIncrease
                CboDeducteePAN.Location = loc
                loc = New Point(CboDeDeducteeName.Location.X - widthtoIncrease, CboDeDeducteeName.Location.Y)
                CboDeDeducteeName.Width += widthtoIncrease
                CboDeDeducteeName.Location = loc

                ' Payment boxes A and B copy the widened main payment box, so all three stay
                ' aligned.
                TxtPaymentAmt.Width += 80
                TxtPaymentAmtA.Left = TxtPaymentAmt.Left
                TxtPaymentAmtA.Width = TxtPaymentAmt.Width
                TxtPaymentAmtB.Left = TxtPaymentAmtA.Left
                TxtPaymentAmtB.Width = TxtPaymentAmt.Width
                LblAmtPaymentB.Left = LblAmtPaymentA.Left

                TxtTotalValueofPurchase.Width += 80
                ' Lbl3 sits 50 px right of the widened payment box, and the check boxes and
                ' surcharge panel line up with it.
                Lbl3.Left = TxtPaymentAmt.Left + TxtPaymentAmt.Width + 50

                Chkbookentry2.Left = Lbl3.Left
                threshLimit.Left = Lbl3.Left
                PnlSurch201327Q.Left = Chkbookentry2.Left

                ' Each of these rate panels takes a quarter of the rate group's width.
                Panel7.Width = grpOtherRateTaxDeduction.Width * 25 / 100
                Panel8.Width = grpOtherRateTaxDeduction.Width * 25 / 100
                Panel9.Width = grpOtherRateTaxDeduction.Width * 25 / 100

                TextBox5.Width += 50
                TextBox6.Width += 50
                txtCertificateno197.Width += 50
                CmbtxtTdsDTaa.Width += 50

                txtUniqAck15CA.Width += 50
                DateTimePicker2.Width += 50

                CmbRemarks.Width += 50
                CmbtxtNatureRemittance.Width += 50
                CmbtxtCountryremittance.Width += 50

                ' The right-column controls grew by 50, so moving them 50 left keeps their right
                ' edges in place.
                DateTimePicker2.Left -= 50
                CmbRemarks.Left -= 50
                CmbtxtNatureRemittance.Left -= 50
                CmbtxtCountryremittance.Left -= 50


                ' Left-column boxes are right-aligned 10 px short of GroupBox4's centre; width 800
                ' and a 200 px box give Left = 400 - 210 = 190.
                TextBox5.Left = (GroupBox4.Width / 2) - (TextBox5.Width + 10)
                TextBox6.Left = (GroupBox4.Width / 2) - (TextBox6.Width + 10)
                txtCertificateno197.Left = (GroupBox4.Width / 2) - (txtCertificateno197.Width + 10)
                CmbtxtTdsDTaa.Left = (GroupBox4.Width / 2) - (CmbtxtTdsDTaa.Width + 10)

                txtUniqAck15CA.Left = (GroupBox4.Width / 2) - (txtUniqAck15CA.Width + 10)
                cmbTotalAmountDeposited.Location = New Point(txtUniqAck15CA.Left, lblChallanDeposited.Top + 2)
                RadLabel2.Top = cmbTotalAmountDeposited.Top

                ' For 27Q the deposited-amount combo stays beside the challan label; every other
                ' form puts it 25 px below the certificate box.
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

                txtDedEmailId.Width = txtDedEmailId.Width + 50
                txtDedEmailId.Left = (GroupBox4.Width / 2) - (txtDedEmailId.Width + 10)


                txtDedAddress.Width = txtDedAddress.Width + 50
                txtDedAddress.Left = (GroupBox4.Width / 2) - (txtDedAddress.Width + 10)


                ' The contact box takes the TIN width plus 50 before the TIN box itself grows, so
                ' both end up equally wide; both then shift 50 left.
                txtDedContactNo.Width = txtDedTIN.Width + 50
                txtDedTIN.Width = txtDedTIN.Width + 50

                lblDedTIN.Left = txtDedAddress.Left + 10 + txtDedAddress.Width

                txtDedContactNo.Left = txtDedContactNo.Left - 50
                txtDedTIN.Left = txtDedTIN.Left - 50


                ' For 27Q these labels are aligned with the right-column remittance labels.
                If gCurrentFormCode = "27Q" Then
                    lblDedContactNo.Left = LblCountryRemittance.Left
                    RadLabel3.Left = Label2.Left
                    lblDedTIN.Left = lblDedContactNo.Left
                End If

            End If
            ' Each heading is centred over its text box: panel left plus box centre minus half the
            ' label width; Panel8.Left 300, box left 10 and width 80, label width 40 give 330.
            Lbl20.Left = Panel8.Left + ((txtOtherRateTDSAct.Left + txtOtherRateTDSAct.Width / 2) - (Lbl20.Width / 2))
            Lbl23.Left = Panel10.Left + ((txtOtherRateTDSOth.Left + txtOtherRateTDSOth.Width / 2) - (Lbl23.Width / 2))
            Lbl26.Left = Panel9.Left + ((TxtTDSPres.Left + TxtTDSPres.Width / 2) - (Lbl26.Width / 2))
            Lbl17.ForeColor = Color.White
            Lbl20.ForeColor = Color.White
            Lbl23.ForeColor = Color.White
            Lbl26.ForeColor = Color.White

            ' From financial year 2025 the threshold check box sits on the payment amount's row.
            If gCurrentFinyear >= 2025 Then
                threshLimit.Left = Lbl3.Left
                threshLimit.Top = TxtPaymentAmt.Top
            End If
            ' The grossed-up check box overlaps the last 50 px of the new-regime control.
            chkIsGrossedUp.Left = IsNewRegime27Q.Left + IsNewRegime27Q.Width - 50

            ' Runs the payment amount handler directly, with no event args, so values that depend
            ' on the amount are refreshed for these users.
            If IsZaltarelBankUser = True Then
                TxtPaymentAmt_TextChanged(TxtPaymentAmt, Nothing)
            End If

            UpdateChallanDetailsWithRemarks()
            Try

                ' IIf evaluates all three calls, so the lookup runs three times; an exact match
                ' selects its index and a missing text selects index 0.
                cmbOtherSectionCode.SelectedIndex = IIf(cmbOtherSectionCode.FindStringExact(cmbOtherSectionCode.Text) = -1 Or cmbOtherSectionCode.FindStringExact(cmbOtherSectionCode.Text) = 0, 0, cmbOtherSectionCode.FindStringExact(cmbOtherSectionCode.Text))
                ' From 2026 the caption uses the new section code and nature mapped from
                ' SecCode2026; earlier years use the heading of the selected section value.
                If gCurrentFinyear >= 2026 Then
                    frmRegular.Text = RegCap & "Section " & GetNewYearSectionCodesFrom1991Codes(SecCode2026) & " (" & GetNewYearSectionCodesNature(SecCode2026) & ")"
                    lblTCSDropCap.Text = GetNewYearSectionCodesNature(SecCode2026)
                Else
                    frmRegular.Text = RegCap & GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                    lblTCSDropCap.Text = GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                End If
                ' The balloon tooltip on btnInfo carries the section nature, and it pops up for 4
                ' seconds only when StopshowingTooltip is True.
                tl.IsBalloon = True
                tl.Active = True
                tl.ToolTipIcon = ToolTipIcon.None
                tl.ToolTipTitle = "Section " & GetNewYearSectionCodesFrom1991Codes(SecCode2026)
                tl.SetToolTip(btnInfo, lblTCSDropCap.Text)
                If StopshowingTooltip = True Then
                    tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
                End If
                lblTCSDropCap.Top = cmbOtherSectionCode.Top
                ' The caption label stays hidden; its text serves the tooltip.
                lblTCSDropCap.Visible = False
                ShowHide26QSectionMsg194I194A(cmbOtherSectionCode.Text.Trim())
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
        ' Calculate runs even when a layout step above threw, because those errors are swallowed.
        Calculate()

        ' For 26Q from 2025 with the threshold unchecked, both the rate variables and the
        ' actual-rate boxes are zeroed after Calculate, so they override its result.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2025 And (Not threshLimit.Checked) Then
            dTxRate = 0.00
            dSurRate = 0.00
            dECessRate = 0.00
            dShecRate = 0.00
            txtOtherRateTDSAct.Text = 0
            txtOtherRateSurchargeAct.Text = 0
            txtOtherRateECAct.Text = 0
            txtOtherRateSHECAct.Text = 0
        End If

        ' Re-applies the threshold handler for the current check state after the rates are set.
        threshLimit_CheckedChanged(sender, e)

        ' User rates are loaded after the calculation, so they stay as stored.
        txtOtherRateTDSOth.Text = ObjTransaction.TDSRateUser
        txtOtherRateECOth.Text = ObjTransaction.ECRateUser
        txtOtherRateSHECOth.Text = ObjTransaction.SHECRateUser
        txtOtherRateSurchargeOth.Text = ObjTransaction.SurchargeRateUser
        ' A Flagtype of 0 clears the check box, and any other value sets it.
        If ObjTransaction.Flagtype = 0 Then
            CheckBox1.Checked = False
        Else
            CheckBox1.Checked = True
        End If
        Try
            ' If the row lookup fails, the exception is swallowed and the text assignment below
            ' still shows the stored reason.
            CmbRemarks.SelectedIndex = CmbRemarks.FindItemExact(ObjTransaction.ReasonforNonDeduction, False).RowIndex
        Catch ex As Exception

        End Try
        CmbRemarks.Text = ObjTransaction.ReasonforNonDeduction
        'User regime sec 197
        txtCertificateno197.Text = ObjTransaction.CertificateNo

        Try
            CmbtxtTdsDTaa.SelectedIndex = CmbtxtTdsDTaa.FindItemExact(ObjTransaction.TDSDTAARate, False).RowIndex
        Catch ex As Exception

        End Try

        CmbtxtTdsDTaa.Text = ObjTransaction.TDSDTAARate

        ' An empty nature, or one of the codes 11, 37, 63 or 64, leaves the combo blank; any other
        ' value is selected by its integer value.
        If ObjTransaction.Natureofremittance.ToString().Trim().Length = 0 Then
            CmbtxtNatureRemittance.Text = ""
        ElseIf (ObjTransaction.Natureofremittance.ToString().Trim().Equals("11") Or ObjTransaction.Natureofremittance.ToString().Trim().Equals("37") Or ObjTransaction.Natureofremittance.ToString().Trim().Equals("63") Or ObjTransaction.Natureofremittance.ToString().Trim().Equals("64")) Then
            CmbtxtNatureRemittance.Text = ""
        Else
            CmbtxtNatureRemittance.SelectedValue = CInt(ObjTransaction.Natureofremittance)
        End If
        Application.DoEvents()
        ' Marked shown only after every value from ObjTransaction is in place.
        IsFormShown = True

        LoadType1 = False
    End Sub
#End Region

End Class
