' Lays out the deduction entry form when it is first shown, then applies the starting section,
' rates and remark-driven challan fields. The Shown handler sizes the challan row from GroupBox2's
' width, moves controls for the current form code, and widens and shifts many controls on screens
' at least 1280 pixels wide. It then sets the section and tooltip, runs Calculate, zeroes rates
' where rules require, and sets IsFormShown. UpdateChallanDetailsWithRemarks is called from both
' the Shown handler and the remarks handler. Option Compare Text makes every string test here,
' including Select Case, ignore letter case.
Option Compare Text

Imports DataAccessLayer
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm


#Region " 26Q/27Q FORM LAYOUT "

    Private Sub frmOtherSectionCalculation2013_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try
            ' 26Q and 27Q use fixed positions, while 27EQ lines the payment amount box up with the
            ' purchase value box.
            Select Case gCurrentFormCode
                Case "26Q", "27Q"
                    NonFiler206AB_CCA.Left = 558
                    TxtPaymentAmt.Left = 318
                Case "27EQ"
                    NonFiler206AB_CCA.Left = 458
                    TxtPaymentAmt.Left = TxtTotalValueofPurchase.Location.X
            End Select

            ' The seven challan row boxes share this base as 14, 13, 17, 17, 13, 13 and 13
            ' percent, which adds up to 100. With GroupBox2 1050 wide the base is 1000, giving
            ' widths 140, 130, 170, 170, 130, 130 and 130. The six 5 pixel gaps take 30, so 20 of
            ' the 50 pixel margin is left over.
            Dim newWidthChlnBSR As Integer = (GroupBox2.Width - 50)
            'Challan No and BSR

            txtChallan.Width = Int(newWidthChlnBSR * 14 / 100)
            txtBSR.Width = Int(newWidthChlnBSR * 13 / 100)

            ' Each box starts 5 pixels past the right edge of the box before it, and its label
            ' takes the same Left. The steps must stay in order because each Left reads the width
            ' just set on the box before it.
            txtBSR.Left = txtChallan.Left + txtChallan.Width + 5
            Label17.Left = txtBSR.Left

            txtDateDeposit.Width = Int(newWidthChlnBSR * 17 / 100)
            txtDateDeposit.Left = txtBSR.Left + txtBSR.Width + 5
            Label34.Left = txtDateDeposit.Left

            txtTDSDetails.Width = Int(newWidthChlnBSR * 17 / 100)
            txtTDSDetails.Left = txtDateDeposit.Left + txtDateDeposit.Width + 5
            Label16.Left = txtTDSDetails.Left
            ' On screens narrower than 1280 the TDS heading is split over two lines and moved up
            ' to Y 9 to fit above the narrow box.
            If My.Computer.Screen.Bounds.Width < 1280 Then
                Label16.Text = "TDS +Surcharge +" & vbCrLf & " EC + SHEC"
                Label16.Location = New Point(txtTDSDetails.Left, 9)
            End If

            txtOthers.Width = Int(newWidthChlnBSR * 13 / 100)
            txtOthers.Left = txtTDSDetails.Left + txtTDSDetails.Width + 5
            Label14.Left = txtOthers.Left

            txtInerest.Width = Int(newWidthChlnBSR * 13 / 100)
            txtInerest.Left = txtOthers.Left + txtOthers.Width + 5
            Label15.Left = txtInerest.Left

            txtFees.Width = Int(newWidthChlnBSR * 13 / 100)
            txtFees.Left = txtInerest.Left + txtInerest.Width + 5
            Label1.Left = txtFees.Left

            ' The division gives a Double, and VB rounds it when it is assigned to the Integer
            ' width.
            Panel4.Width = (GroupBox1.Width - Panel2.Width) / 2

            Lbl13.Location = New Point(Lbl13.Location.X, CboDeducteeCode.Top)
            ' Screens 1280 or wider: each combo moves 100 left and grows 100, so its right edge
            ' stays put. The payment boxes grow 80, and the A and B boxes copy the main box's Left
            ' and Width.
            If Not My.Computer.Screen.Bounds.Width < 1280 Then

                cmbChlnSerial.Location = New Point((cmbChlnSerial.Location.X - 100), cmbChlnSerial.Location.Y)
                cmbChlnSerial.Width = cmbChlnSerial.Width + 100

                CboDeducteeCode.Location = New Point((CboDeducteeCode.Location.X - 100), CboDeducteeCode.Location.Y)
                CboDeducteeCode.Width = CboDeducteeCode.Width + 100

                CboDeducteePAN.Location = New Point((CboDeducteePAN.Location.X - 100), CboDeducteePAN.Location.Y)
                CboDeducteePAN.Width = CboDeducteePAN.Width + 100

                CboDeDeducteeName.Location = New Point((CboDeDeducteeName.Location.X - 100), CboDeDeducteeName.Location.Y)
                CboDeDeducteeName.Width = CboDeDeducteeName.Width + 100

                TxtPaymentAmt.Width = TxtPaymentAmt.Width + 80

                TxtPaymentAmtA.Left = TxtPaymentAmt.Left
                TxtPaymentAmtA.Width = TxtPaymentAmt.Width

                TxtPaymentAmtB.Left = TxtPaymentAmtA.Left
                TxtPaymentAmtB.Width = TxtPaymentAmt.Width

                LblAmtPaymentB.Left = LblAmtPaymentA.Left

                TxtTotalValueofPurchase.Width = TxtTotalValueofPurchase.Width + 80
                ' Lbl3 sits 50 pixels right of the widened payment box, and the book entry check,
                ' threshold check and surcharge panel share its Left.
                Lbl3.Left = TxtPaymentAmt.Left + TxtPaymentAmt.Width + 50

                Chkbookentry2.Left = Lbl3.Left
                threshLimit.Left = Lbl3.Left
                PnlSurch201327Q.Left = Chkbookentry2.Left
                DateTimePicker1.Location = New Point(Lbl3.Location.X + Lbl3.Width + 150, DateTimePicker1.Location.Y)


                ' Each of these three panels gets a quarter of grpOtherRateTaxDeduction's width.
                Panel7.Width = grpOtherRateTaxDeduction.Width * 25 / 100
                Panel8.Width = grpOtherRateTaxDeduction.Width * 25 / 100
                Panel9.Width = grpOtherRateTaxDeduction.Width * 25 / 100

                'Section 197
                TextBox5.Width = TextBox5.Width + 50
                TextBox6.Width = TextBox6.Width + 50
                txtCertificateno197.Width = txtCertificateno197.Width + 50
                CmbtxtTdsDTaa.Width = CmbtxtTdsDTaa.Width + 50

                'Section 195-Foreign Payment
                txtUniqAck15CA.Width = txtUniqAck15CA.Width + 50
                DateTimePicker2.Width = DateTimePicker2.Width + 50
                CmbRemarks.Width = CmbRemarks.Width + 50
                CmbtxtNatureRemittance.Width = CmbtxtNatureRemittance.Width + 50
                CmbtxtCountryremittance.Width = CmbtxtCountryremittance.Width + 50

                ' The right column controls grew by 50 and now move 50 left, so their right edges
                ' stay fixed.
                DateTimePicker2.Left = DateTimePicker2.Left - 50
                CmbRemarks.Left = CmbRemarks.Left - 50
                CmbtxtNatureRemittance.Left = CmbtxtNatureRemittance.Left - 50
                CmbtxtCountryremittance.Left = CmbtxtCountryremittance.Left - 50

                TextBox5.Left = (GroupBox4.Width / 2) - (TextBox5.Width + 10)
                TextBox6.Left = (GroupBox4.Width / 2) - (TextBox6.Width + 10)
                txtCertificateno197.Left = (GroupBox4.Width / 2) - (txtCertificateno197.Width + 10)
                CmbtxtTdsDTaa.Left = (GroupBox4.Width / 2) - (CmbtxtTdsDTaa.Width + 10)

                txtUniqAck15CA.Left = (GroupBox4.Width / 2) - (txtUniqAck15CA.Width + 10)

                ' Labels go 30 pixels, or 18 for the starred pairs, past the right edge of the
                ' boxes they follow.
                Lbl24.Left = TextBox5.Left + TextBox5.Width + 30
                LblReason.Left = TextBox6.Left + TextBox6.Width + 30

                lblstarnature.Left = CmbtxtTdsDTaa.Left + CmbtxtTdsDTaa.Width + 18
                LblNatureRemittance.Left = lblstarnature.Left + lblstarnature.Width
                Label2.Left = txtUniqAck15CA.Left + txtUniqAck15CA.Width + 18
                LblCountryRemittance.Left = Label2.Left + Label2.Width

                txtDedEmailId.Width = txtDedEmailId.Width + 50
                txtDedEmailId.Left = (GroupBox4.Width / 2) - (txtDedEmailId.Width + 10)
                txtDedAddress.Width = txtDedAddress.Width + 50
                txtDedAddress.Left = (GroupBox4.Width / 2) - (txtDedAddress.Width + 10)

                txtDedContactNo.Width = txtDedContactNo.Width + 50
                txtDedTIN.Width = txtDedTIN.Width + 50

                lblDedContactNo.Left = txtDedEmailId.Left + 10 + txtDedEmailId.Width
                lblDedTIN.Left = txtDedAddress.Left + 10 + txtDedAddress.Width
                ' As with the right column above, these boxes grew by 50 and move 50 left to keep
                ' their right edges.
                txtDedContactNo.Left = txtDedContactNo.Left - 50
                txtDedTIN.Left = txtDedTIN.Left - 50
            End If

            'On screen view

            Lbl20.Left = Panel8.Left + ((txtOtherRateTDSAct.Left + txtOtherRateTDSAct.Width / 2) - (Lbl20.Width / 2))
            ' Centres each heading over its box, offset by the panel's Left. With Panel10.Left
            ' 300, a box at 20 that is 80 wide, and a label 40 wide: 300 + (20 + 40 - 20) = 340.
            Lbl23.Left = Panel10.Left + ((txtOtherRateTDSOth.Left + txtOtherRateTDSOth.Width / 2) - (Lbl23.Width / 2))
            Lbl26.Left = Panel9.Left + ((TxtTDSPres.Left + TxtTDSPres.Width / 2) - (Lbl26.Width / 2))

            Lbl17.ForeColor = Color.White 'Actual
            Lbl20.ForeColor = Color.White 'Present
            Lbl23.ForeColor = Color.White 'Present
            Lbl26.ForeColor = Color.White ' actual 

            ' When this flag is set, the payment amount handler is run again with Nothing as its
            ' event args, so values derived from the loaded amount are refreshed.
            If IsZaltarelBankUser = True Then
                TxtPaymentAmt_TextChanged(TxtPaymentAmt, Nothing)
            End If

            UpdateChallanDetailsWithRemarks() ' Update Challan details when chosen Remarks Value F,G

            Try
                ' Keeps the exact match of the current text if it is found above index 0, and
                ' otherwise selects index 0. Text at index 3 keeps 3, and text that is not in the
                ' list gives 0. IIf works out all its arguments, so FindStringExact runs three
                ' times.
                cmbOtherSectionCode.SelectedIndex = IIf(cmbOtherSectionCode.FindStringExact(cmbOtherSectionCode.Text) = -1 Or cmbOtherSectionCode.FindStringExact(cmbOtherSectionCode.Text) = 0, 0, cmbOtherSectionCode.FindStringExact(cmbOtherSectionCode.Text))
                FrmRegular.Text = RegCap & GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)

                lblTCSDropCap.Text = GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                tl.IsBalloon = True
                tl.Active = True
                tl.ToolTipIcon = ToolTipIcon.None
                tl.ToolTipTitle = "Section " & cmbOtherSectionCode.Text
                tl.SetToolTip(btnInfo, lblTCSDropCap.Text)


                ' The balloon appears for 4000 ms only while StopshowingTooltip is True. The
                ' tooltip itself is attached to btnInfo either way.
                If StopshowingTooltip = True Then
                    tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
                End If

                lblTCSDropCap.Top = cmbOtherSectionCode.Top
                'Added to set the Tooltip of the Section
                If gCurrentFormCode = "27EQ" Then
                    ' For 27EQ from 2023 on, the heading is cut at its last hyphen. If there is no
                    ' hyphen, Substring throws, the inner Catch takes it, and the lines after it
                    ' in this block, including ShowHide26QSectionMsg194I194A, do not run.
                    If gCurrentFinyear >= 2023 Then
                        lblTCSDropCap.Text = lblTCSDropCap.Text.Substring(0, lblTCSDropCap.Text.LastIndexOf("-")).Trim
                    End If
                    lblTCSDropCap.Left = btnInfo.Left + 20
                    lblTCSDropCap.Visible = True
                    lblTCSDropCap.BringToFront()
                Else
                    lblTCSDropCap.Visible = False
                End If

                ShowHide26QSectionMsg194I194A(cmbOtherSectionCode.Text.Trim)

            Catch ex As Exception

            End Try

        Catch ex As Exception
        End Try

        ' Calculate is outside both Try blocks, so it runs even if the layout code threw. The
        ' zeroing below comes after it so that it overwrites whatever Calculate filled in for
        ' these sections.
        Calculate()  ' Check Rates and values
        Select Case cmbOtherSectionCode.Text.Trim
            Case "194BP", "194RP", "194SP", "194BAP"
                txtOtherRateTDSAct.Text = 0
                txtOtherRateTDSOth.Text = 0
                TxtTDSPres.Text = 0
                txtOtherRateTDSOth.Enabled = False
                TxtTDSPres.Enabled = False
        End Select

        ' For 26Q from 2025 on, an unchecked threshold check sets the rate variables and the
        ' actual rate boxes to zero.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2025 Then
            If threshLimit.Checked = False Then
                dTxRate = 0
                dSurRate = 0
                dECessRate = 0
                dShecRate = 0
                txtOtherRateTDSAct.Text = 0
                txtOtherRateSurchargeAct.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
            End If
        End If

        ' The threshold handler is run with the Shown event's sender and args, so its rules apply
        ' on top of the zeroed rates.
        threshLimit_CheckedChanged(sender, e)
        IsFormShown = True
        LoadType1 = False
    End Sub


    ''' <summary>
    ''' For 27EQ with remark F or G and a non-empty list, puts the challan number and date row 30
    ''' pixels below the certificate label, lines it up with the certificate and remarks columns,
    ''' and shows the liability check. In every other case all six controls are hidden.
    ''' </summary>
    Public Sub UpdateChallanDetailsWithRemarks()
        'Update Challan details when chosen Remarks Value F,G
        If gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "F" Or CmbRemarks.Text = "G") And CmbRemarks.Items.Count > 0 Then
            txtChallanDeposited.Top = LblCertificateno.Top + 30
            txtChallanDeposited.Width = txtCertificateno197.Width
            txtDateOfChallan.Width = DateTimePicker2.Width
            txtDateOfChallan.Top = txtChallanDeposited.Top
            lblChallanDeposited.Top = txtChallanDeposited.Top
            lblDateOfChallan.Top = txtChallanDeposited.Top

            txtChallanDeposited.Left = txtCertificateno197.Left
            txtDateOfChallan.Left = CmbRemarks.Left
            lblDateOfChallan.Left = LblReason.Left

            ' These values are set again or cleared just below, depending on the liability check.
            txtChallanDeposited.Text = ChallanNum
            txtDateOfChallan.Text = DateDeposit

            lblChallanDeposited.Visible = True
            lblDateOfChallan.Visible = True
            txtChallanDeposited.Visible = True
            txtDateOfChallan.Visible = True

            lblWhetherLiableTDS.Left = lblDateOfChallan.Left
            chkWhetherLibleTDS.Left = txtDateOfChallan.Left

            lblWhetherLiableTDS.Visible = True
            chkWhetherLibleTDS.Visible = True
            ' The challan fields hold ChallanNum and DateDeposit only while the liability check is
            ' ticked, and stay blank when it is not.
            If Not chkWhetherLibleTDS.Checked Then
                txtChallanDeposited.Text = ""
                txtDateOfChallan.Text = ""
            Else
                txtChallanDeposited.Text = ChallanNum
                txtDateOfChallan.Text = DateDeposit
            End If
            ' DoEvents handles pending messages so the moved controls repaint right away.
            Application.DoEvents()
        Else
            lblChallanDeposited.Visible = False
            lblDateOfChallan.Visible = False
            lblWhetherLiableTDS.Visible = False
            chkWhetherLibleTDS.Visible = False
            txtChallanDeposited.Visible = False
            txtDateOfChallan.Visible = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' For 26Q after 2017, remark R with section 194A shows the 80TTB notice first.
    ''' </summary>
    Private Sub CmbRemarks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbRemarks.SelectedIndexChanged

        If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "R" And cmbOtherSectionCode.Text = "194A" Then
            ShowMessage("In case of deduction upto Rs. 50000/- in respect of interest income from deposits held by Senior Citizens u/s 80TTB of Income Tax Act. Applicable from FY 2018-19 onwards and for Section 194A.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If

        ' The remark is stored on ObjTransaction before CheckRemarkRInSection194A runs, and then
        ' the challan row and remark message are refreshed.
        ObjTransaction.ReasonforNonDeduction = CmbRemarks.Text

        CheckRemarkRInSection194A()

        UpdateChallanDetailsWithRemarks()
        NewRemarkMessage()
    End Sub

End Class
