' Lays out the revised other-section calculation form when it is first shown, and keeps the
' challan-deposited fields in step with the chosen non-deduction remark. The Shown handler sizes
' the form against frmRevisedM and spreads the challan row across GroupBox2 by percentages. On
' screens at least 1280 pixels wide it also widens and recentres fields, then calls
' UpdateChallanDetailsWithRemarks and sets enable states from the 194N checkbox and the section
' code. CmbRemarks_SelectedIndexChanged records the remark on ObjTransactionRevised and reruns the
' same update, so the extra challan fields appear only for form 27EQ with remark F or G. Option
' Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls


Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs after the form first becomes visible. The layout steps sit in Try blocks whose Catch is
    ''' empty, so a failure silently skips the rest of that block while the enable-state logic after
    ''' them still runs.
    ''' </summary>
    Private Sub frmOtherSectionCalculation2013Revised_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            ' Puts cmbOtherSectionCode26 exactly over cmbOtherSectionCode so either can occupy the
            ' same slot.
            cmbOtherSectionCode26.Location = cmbOtherSectionCode.Location
        Catch ex As Exception
        End Try


        Try
            Dim FormWidth As Integer
            ' For 27EQ the payment box aligns with the purchase-value box, and for 26Q and 27Q it
            ' takes the fixed left of 318; any other code keeps its designer position.
            Select Case gCurrentFormCode
                Case "27EQ"
                    TxtPaymentAmt.Left = TxtTotalValueofPurchase.Location.X
                Case "26Q", "27Q"
                    TxtPaymentAmt.Left = 318
            End Select


            ' Sizes the form under frmRevisedM: 58 pixels below its top, 15 narrower, and shorter
            ' by the status strip height plus 65.
            Me.Top = frmRevisedM.Top + 58
            Me.Width = frmRevisedM.Width - 15
            Me.Height = frmRevisedM.Height - frmRevisedM.RadStatusStrip1.Height - 65
            ' Lets the resize settle before GroupBox2's width is read for the percentages below.
            Application.DoEvents()

            ' Worked example: if GroupBox2 is 1050 wide, FormWidth is 1000, so challan gets 140,
            ' BSR 130, date 170, TDS 170, and others, interest and fees 130 each. The seven shares
            ' total 100 percent, and the 50 pixels held back cover the six 5-pixel gaps.
            FormWidth = GroupBox2.Width - 50

            'Challan Details
            txtChallan.Width = Int(FormWidth * 14 / 100)
            txtBSR.Width = Int(FormWidth * 13 / 100)
            ' Each box starts 5 pixels after the previous one ends, and its caption label takes
            ' the same Left.
            txtBSR.Left = txtChallan.Left + txtChallan.Width + 5
            Label17.Left = txtBSR.Left
            txtDateDeposit.Width = Int(FormWidth * 17 / 100)
            txtDateDeposit.Left = txtBSR.Left + txtBSR.Width + 5
            Label34.Left = txtDateDeposit.Left

            txtTDSDetails.Width = Int(FormWidth * 17 / 100)
            txtTDSDetails.Left = txtDateDeposit.Left + txtDateDeposit.Width + 5
            Label16.Left = txtTDSDetails.Left
            ' Below 1280 pixels of screen width the TDS caption wraps onto two lines and moves to
            ' y 9 to fit the narrower box.
            If My.Computer.Screen.Bounds.Width < 1280 Then
                Label16.Text = "TDS +Surcharge +" & vbCrLf & " EC + SHEC"
                Label16.Location = New Point(txtTDSDetails.Left, 9)
            End If

            txtOthers.Width = Int(FormWidth * 13 / 100)
            txtOthers.Left = txtTDSDetails.Left + txtTDSDetails.Width + 5
            Label14.Left = txtOthers.Left

            txtInerest.Width = Int(FormWidth * 13 / 100)
            txtInerest.Left = txtOthers.Left + txtOthers.Width + 5
            Label15.Left = txtInerest.Left

            txtFees.Width = Int(FormWidth * 13 / 100)
            txtFees.Left = txtInerest.Left + txtInerest.Width + 5
            Label1.Left = txtFees.Left

            ' Panel4 takes half of what GroupBox1 leaves after Panel2; the Double result is
            ' rounded when assigned to the Integer Width.
            Panel4.Width = (GroupBox1.Width - Panel2.Width) / 2
            Lbl13.Location = New System.Drawing.Point(Lbl13.Location.X, CboDeducteeCode.Top)


            ' On wide screens each of the four lookup combos moves left by 100 and widens by 100,
            ' so its right edge stays where it was.
            If My.Computer.Screen.Bounds.Width >= 1280 Then
                Dim ptx As Integer
                Dim pty As Integer
                ptx = cmbChlnSerial.Location.X - 100
                pty = cmbChlnSerial.Location.Y
                cmbChlnSerial.Width = cmbChlnSerial.Width + 100
                cmbChlnSerial.Location = New System.Drawing.Point(ptx, pty)

                ptx = CboDeducteeCode.Location.X - 100
                pty = CboDeducteeCode.Location.Y
                CboDeducteeCode.Width = CboDeducteeCode.Width + 100
                CboDeducteeCode.Location = New System.Drawing.Point(ptx, pty)

                ptx = CboDeducteePAN.Location.X - 100
                pty = CboDeducteePAN.Location.Y
                CboDeducteePAN.Width = CboDeducteePAN.Width + 100
                CboDeducteePAN.Location = New System.Drawing.Point(ptx, pty)

                ptx = CboDeDeducteeName.Location.X - 100
                pty = CboDeDeducteeName.Location.Y
                CboDeDeducteeName.Width = CboDeDeducteeName.Width + 100
                CboDeDeducteeName.Location = New System.Drawing.Point(ptx, pty)

                TxtPaymentAmt.Width = TxtPaymentAmt.Width + 80
                TxtTotalValueofPurchase.Width = TxtTotalValueofPurchase.Width + 80

                ' Centres Lbl3 in Panel3 and aligns the checkbox, threshold control and surcharge
                ' panel under it; the date picker sits 150 pixels past Lbl3's right edge.
                Lbl3.Left = (Panel3.Width / 2) - (Lbl3.Width / 2)
                Chkbookentry2.Left = Lbl3.Left
                threshLimit.Left = Lbl3.Left
                PnlSurch201327Q.Left = Chkbookentry2.Left
                DateTimePicker1.Location = New System.Drawing.Point(Lbl3.Location.X + Lbl3.Width + 150, DateTimePicker1.Location.Y)


                ' The A and B payment boxes copy TxtPaymentAmt's geometry, so this must come after
                ' its 80-pixel widening.
                TxtPaymentAmtA.Left = TxtPaymentAmt.Left
                TxtPaymentAmtA.Width = TxtPaymentAmt.Width
                TxtPaymentAmtA.Left = TxtPaymentAmt.Left
                TxtPaymentAmtA.Width = TxtPaymentAmt.Width


                TxtPaymentAmtB.Left = TxtPaymentAmtA.Left
                TxtPaymentAmtB.Width = TxtPaymentAmt.Width
                LblAmtPaymentB.Left = LblAmtPaymentA.Left

                ' Each of the three panels takes a quarter of the rate group's width.
                Panel7.Width = Int(grpOtherRateTaxDeduction.Width * 25 / 100)
                Panel8.Width = Int(grpOtherRateTaxDeduction.Width * 25 / 100)
                Panel9.Width = Int(grpOtherRateTaxDeduction.Width * 25 / 100)

                TextBox5.Width = TextBox5.Width + 50
                TextBox6.Width = TextBox6.Width + 50

                'START Basis for Determination of Tax Deduction (Col C)
                txtCertificateno197.Width = txtCertificateno197.Width + 50

                CmbtxtTdsDTaa.Width = CmbtxtTdsDTaa.Width + 50
                txtUniqAck15CA.Width = txtUniqAck15CA.Width + 50
                DateTimePicker2.Width = DateTimePicker2.Width + 50
                CmbRemarks.Width = CmbRemarks.Width + 50
                CmbtxtNatureRemittance.Width = CmbtxtNatureRemittance.Width + 50
                CmbtxtCountryremittance.Width = CmbtxtCountryremittance.Width + 50


                ' These four controls grew by 50 above and shift left by 50 here, keeping their
                ' right edges fixed.
                DateTimePicker2.Left = DateTimePicker2.Left - 50
                CmbRemarks.Left = CmbRemarks.Left - 50
                CmbtxtNatureRemittance.Left = CmbtxtNatureRemittance.Left - 50
                CmbtxtCountryremittance.Left = CmbtxtCountryremittance.Left - 50

                ' Each left-half field ends 10 pixels before GroupBox4's centre: with GroupBox4
                ' 800 wide and TextBox5 now 200, Left is 400 - 210 = 190.
                TextBox5.Left = GroupBox4.Width / 2 - (TextBox5.Width + 10)
                TextBox6.Left = GroupBox4.Width / 2 - (TextBox6.Width + 10)

                txtCertificateno197.Left = GroupBox4.Width / 2 - (txtCertificateno197.Width + 10)

                CmbtxtTdsDTaa.Left = GroupBox4.Width / 2 - (CmbtxtTdsDTaa.Width + 10)
                txtUniqAck15CA.Left = GroupBox4.Width / 2 - (txtUniqAck15CA.Width + 10)

                Lbl24.Left = TextBox5.Left + TextBox5.Width + 30
                LblReason.Left = TextBox6.Left + TextBox6.Width + 30
                ' Labels follow their fields at a 30- or 18-pixel gap, and the remittance captions
                ' sit right after the star labels.
                lblstarnature.Left = CmbtxtTdsDTaa.Left + CmbtxtTdsDTaa.Width + 18
                LblNatureRemittance.Left = lblstarnature.Left + lblstarnature.Width
                Label2.Left = txtUniqAck15CA.Left + txtUniqAck15CA.Width + 18
                LblCountryRemittance.Left = Label2.Left + Label2.Width

                'END Basis for Determination of TDS (Col C)

                txtDedEmailId.Width = txtDedEmailId.Width + 50
                txtDedEmailId.Left = GroupBox4.Width / 2 - (txtDedEmailId.Width + 10)
                txtDedAddress.Width = txtDedAddress.Width + 50
                txtDedAddress.Left = GroupBox4.Width / 2 - (txtDedAddress.Width + 10)

                txtDedContactNo.Width = txtDedContactNo.Width + 50
                txtDedTIN.Width = txtDedTIN.Width + 50


                ' In the right column the labels sit 10 pixels past the left-half fields, and the
                ' contact number and TIN boxes end 10 pixels from GroupBox4's right edge.
                lblDedContactNo.Left = txtDedEmailId.Left + 10 + txtDedEmailId.Width
                lblDedTIN.Left = txtDedAddress.Left + 10 + txtDedAddress.Width
                txtDedContactNo.Left = GroupBox4.Width - (txtDedContactNo.Width + 10)
                txtDedTIN.Left = GroupBox4.Width - (txtDedTIN.Width + 10)

            End If
            'END Contact details of Deductee (Col B)
            Lbl20.Left = (Panel8.Left + ((txtOtherRateTDSAct.Left + (txtOtherRateTDSAct.Width / 2)) - Lbl20.Width / 2))
            ' Lbl20, Lbl23 and Lbl26 are centred over the middle of their rate boxes, offset by
            ' their panel's Left; this runs at every screen width.
            Lbl23.Left = (Panel10.Left + ((txtOtherRateTDSOth.Left + (txtOtherRateTDSOth.Width / 2)) - Lbl23.Width / 2))
            Lbl26.Left = (Panel9.Left + ((TxtTDSPres.Left + (TxtTDSPres.Width / 2)) - Lbl26.Width / 2))

            ' Runs after the widths above because it copies the geometry of txtCertificateno197,
            ' DateTimePicker2 and CmbRemarks.
            UpdateChallanDetailsWithRemarks()

            Try
                ' A failure in the heading or message lookup is caught here alone, so the panel
                ' centring above is kept.
                Label3.Text = GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                'add on 27th aug for 26Q/27Q 194I (Rent) below 1,80,000 and 194A other than from deposits held by senior citizen.
                ShowHide26Q27QSectionMsg194I194A194NRevised(cmbOtherSectionCode.Text.Trim())

            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try

        'add if condition on 26 Aug for fix section 194N consequtive payment of 1 crore . in report form must bind cashwithdral against Payment amount less then 1 crore
        If Not chkBox194N3Preceeding.Checked Then
            ' The 194N checkbox leaves exactly one of the two payment boxes editable and zeroes
            ' the other.
            TxtPaymentAmtA.Text = 0
            TxtPaymentAmtA.Enabled = False
            TxtPaymentAmtB.Enabled = True
        Else
            TxtPaymentAmtB.Text = 0
            TxtPaymentAmtB.Enabled = False
            TxtPaymentAmtA.Enabled = True
        End If

        ''apply check when 194BP,194BAP,194RP and set rate value = 0 others tds rate becoz disabed when call frmcashdifference form
        Select Case cmbOtherSectionCode.Text.Trim

            ' For these four codes all three rates are forced to 0 and the other-rate and
            ' prescribed-rate boxes are locked, while txtOtherRateTDSAct stays enabled.
            Case "194BP", "194BAP", "194RP", "194SP"
                txtOtherRateTDSAct.Text = 0
                txtOtherRateTDSOth.Text = 0
                TxtTDSPres.Text = 0

                txtOtherRateTDSOth.Enabled = False
                TxtTDSPres.Enabled = False
        End Select
        ' Repaints the form with every change before control returns to the user.
        Me.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the challan-deposited row only when the form code is 27EQ, the remark is F or G in any
    ''' case, and the remark list has items. The row takes ChallanNum and DateDeposit and borrows
    ''' positions from the certificate and remark controls.
    ''' </summary>
    Sub UpdateChallanDetailsWithRemarks()
        If gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "F" Or CmbRemarks.Text = "G") And CmbRemarks.Items.Count > 0 Then
            ' Places the row 30 pixels below the certificate label, sized and aligned to the
            ' certificate and remarks columns.
            txtChallanDeposited.Top = LblCertificateno.Top + 30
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

            Application.DoEvents()
        Else
            lblChallanDeposited.Visible = False
            lblDateOfChallan.Visible = False
            ' The else branch clears and hides txtChallanDeposited and txtDateOfChallan. The
            ' challan's own number and date in txtChallan and txtDateDeposit stay.
            txtChallanDeposited.Text = ""
            txtDateOfChallan.Text = ""
            txtChallanDeposited.Visible = False
            txtDateOfChallan.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Copies the remark to the transaction, then runs the 194A remark check, the challan-row
    ''' update and the remark message, in that order.
    ''' </summary>
    Private Sub CmbRemarks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbRemarks.SelectedIndexChanged
        'add on 18 March for special message display in case selection non deduction reason for section 26Q non deduction reason code R and section 194A
        'Detail As in case of deduction upto Rs. 50000/- in respect of interest income from deposits held by Senior Citizens u/s 80TTB of Income Tax Act. 
        '(applicable for FY 2018-19 and onwards)
        If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "R" And cmbOtherSectionCode.Text = "194A" Then
            ' Shown only when all four conditions hold together; gCurrentFinyear above 2017 is
            ' compared as a number.
            ShowMessage("In case of deduction upto Rs. 50000/- in respect of interest income from deposits held by Senior Citizens u/s 80TTB of Income Tax Act. Applicable from FY 2018-19 onwards and for Section 194A.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If

        ' The reason is copied on every change, including an empty text.
        ObjTransactionRevised.ReasonforNonDeduction = CmbRemarks.Text

        CheckRemarkRInSection194A()

        ' Switching the remark away from F or G sends this through the else branch.
        UpdateChallanDetailsWithRemarks()

        NewRemarkMessage()

    End Sub

End Class
