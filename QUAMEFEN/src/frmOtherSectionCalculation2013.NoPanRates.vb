' Fills in the rate text boxes of the other-section calculation form, depending on whether the
' deductee's PAN is usable. It branches on the return form code (27Q, 27EQ, 26Q), the section
' code, the financial year and the threshold in dTaxRateCheck. The PAN text is first reduced to
' the bPanCheck flag, which decides whether an entered rate is kept, zeroed or replaced by a flat
' rate. Whenever a flat rate is forced, the surcharge, EC and SHEC fields and flags are cleared.
' Some sections are handed to shared budget or per-section rate routines instead, and a final step
' may apply the panel through PerformtlsBtnPanelOkClick.
Option Compare Text

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Writes both the Act and Oth copy of each rate, so callers that later read either box see
    ''' matching values. The Oth boxes always receive the Act value at the end of each branch.
    ''' </summary>
    Private Sub CheckPannot_Sur_2013()
        ' funchange is True and serves as the Case label for a set bPanCheck. Each Select Case
        ' bPanCheck below therefore has one arm for False and one for True.
        Dim funchange As Boolean = True
        ' Option Compare Text makes these comparisons case-insensitive, so "pannotavbl" also sets
        ' the flag. Any other text, including an empty box, counts as a usable PAN.
        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
            bPanCheck = True
        Else
            bPanCheck = False
        End If

        If gCurrentFormCode = "27Q" Then

            ' For 27Q before financial year 2023 and a deduction date before 1 Jul 2023, a 194LC
            ' deduction dated on or after 1 Oct 2014 is treated as having a PAN. Example: year
            ' 2020, section 194LC, PANNOTAVBL, date 15 Mar 2020 gives bPanCheck = False.
            If gCurrentFinyear < 2023 And DateTimePicker1.Value < CDate("01/Jul/2023") Then
                If gCurrentFinyear >= 2014 And cmbOtherSectionCode.Text = "194LC" And bPanCheck = True And DateTimePicker1.Value >= CDate("01/Oct/2014") Then
                    bPanCheck = False
                End If
            End If

            ' With a usable PAN the 192A rates are left as they are. Without one, a year-based
            ' flat rate replaces them.
            If cmbOtherSectionCode.Text = "192A" Then

                Select Case bPanCheck

                    Case False

                    Case funchange

                        ' Clearing the surcharge checkboxes, hiding the panel and zeroing
                        ' OtherSC/OtherEC/OtherSHEC keeps a flat rate from being increased later
                        ' by surcharge or cess.
                        CheckBox2.Checked = False
                        CheckBox3.Checked = False
                        PnlSurch201327Q.Visible = False
                        chkSurchargeCheck.Checked = False
                        chkSurchargeCheck.Visible = False
                        OtherSC = 0
                        OtherEC = 0
                        OtherSHEC = 0
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateTDSOth.Text = 0

                        ' The ladder is tested from the newest year down, so each year picks
                        ' exactly one rate. Year 2024 gives 20, 2020 gives 42.744, 2018 gives
                        ' 35.88, 2017 gives 35.535 and 2015 gives 34.608.
                        If gCurrentFinyear >= 2023 Then
                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20
                        ElseIf gCurrentFinyear >= 2019 Then
                            txtOtherRateTDSAct.Text = 42.744
                            txtOtherRateTDSOth.Text = 42.744
                        ElseIf gCurrentFinyear = 2018 Then
                            txtOtherRateTDSAct.Text = 35.88
                            txtOtherRateTDSOth.Text = 35.88
                        ElseIf gCurrentFinyear = 2016 Or gCurrentFinyear = 2017 Then
                            txtOtherRateTDSAct.Text = 35.535
                            txtOtherRateTDSOth.Text = 35.535
                        Else
                            txtOtherRateTDSAct.Text = 34.608
                            txtOtherRateTDSOth.Text = 34.608
                        End If

                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0

                        txtOtherRateTDSAct.Text = txtOtherRateTDSAct.Text
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                End Select


            ElseIf cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT" Then

                ' The 194N family on 27Q skips the PAN logic here and takes its rates from the
                ' shared routine. 194M is not in this list, unlike the 26Q branch.
                Budget201926Q194M194NChange()

            Else

                Select Case bPanCheck

                    Case False

                        Select Case cmbOtherSectionCode.Text


                            ' With a usable PAN, these sections keep a non-zero entered rate. Val
                            ' returns 0 for blank or non-numeric text, so such input is normalised
                            ' to "0" in both boxes.
                            Case "194C", "195", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "K"

                                If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Else
                                    txtOtherRateTDSAct.Text = 0
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                End If

                                If FinY >= 2023 And (cmbOtherSectionCode.Text = "194LC" Or cmbOtherSectionCode.Text = "194LC(2)(i)" Or cmbOtherSectionCode.Text = "194LC(2)(ib)" Or cmbOtherSectionCode.Text = "194LC(2)(ic)") Then

                                End If

                                SetHideBtnOtherSelectOption("")
                            Case Else

                                ' Every other 27Q section with a usable PAN has its rate reset to
                                ' 0.
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                SetHideBtnOtherSelectOption("")

                        End Select

                    Case funchange

                        ' dTaxRateCheck is compared with 20 to choose how a missing PAN is
                        ' handled. Above 20 the entered rate may stand, below 20 a flat 20 is
                        ' forced, and at 20 the entered rate is kept. Only 195, 194LC and K keep
                        ' their rate above 20.
                        If dTaxRateCheck > 20 Then

                            Select Case cmbOtherSectionCode.Text


                                Case "195", "194LC", "K"

                                    If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                    Else
                                        txtOtherRateTDSAct.Text = 0
                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                    End If

                                    SetHideBtnOtherSelectOption("")
                                Case Else

                                    SetHideBtnOtherSelectOption("")


                            End Select

                        ElseIf dTaxRateCheck < 20 Then


                            ' A 194LC variant with RadioButton1 checked keeps its entered rate
                            ' even below 20. Exit Sub then returns at once, so the closing
                            ' PerformtlsBtnPanelOkClick step is not reached on this path.
                            If (cmbOtherSectionCode.Text = "194LC" Or cmbOtherSectionCode.Text = "194LC(2)(i)" Or cmbOtherSectionCode.Text = "194LC(2)(ib)" Or cmbOtherSectionCode.Text = "194LC(2)(ic)") And RadioButton1.Checked = True Then

                                Select Case cmbOtherSectionCode.Text


                                    Case "195", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "K"

                                        If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                        Else
                                            txtOtherRateTDSAct.Text = 0
                                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                        End If

                                End Select

                                SetHideBtnOtherSelectOption("")
                                Exit Sub

                            End If

                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                            PnlSurch201327Q.Visible = False
                            chkSurchargeCheck.Checked = False
                            chkSurchargeCheck.Visible = False
                            OtherSC = 0
                            OtherEC = 0
                            OtherSHEC = 0

                            ' The no-PAN rate here is a flat 20 with surcharge, EC and SHEC
                            ' zeroed. The Oth boxes are then copied from the Act boxes.
                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20

                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0

                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                        ElseIf dTaxRateCheck = 20 Then

                            Select Case cmbOtherSectionCode.Text


                                Case "195", "194LC", "K"

                                    If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                    Else
                                        txtOtherRateTDSAct.Text = 0
                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                    End If

                            End Select

                            SetHideBtnOtherSelectOption("")

                        End If

                End Select

            End If


        ElseIf gCurrentFormCode = "27EQ" Then

            ' For 27EQ, only years after 2016 apply PAN handling, passing dTaxRateCheck to
            ' Budget201727EQChange. Earlier years and usable PANs only reset the select option.
            If gCurrentFinyear > 2016 Then

                Select Case bPanCheck
                    Case False

                        SetHideBtnOtherSelectOption("")

                    Case funchange

                        Budget201727EQChange(dTaxRateCheck)

                End Select

            Else

                SetHideBtnOtherSelectOption("")

            End If


        ElseIf gCurrentFormCode = "26Q" Then

            ' This 194C test does not end the branch. 194C still falls through to the general PAN
            ' handling below.
            If cmbOtherSectionCode.Text = "194C" Then
                SetHideBtnOtherSelectOption("")
            End If

            If cmbOtherSectionCode.Text = "192A" Then



                Select Case bPanCheck

                    Case False

                        ' On 26Q, section 192A with a usable PAN always gets 10 in both boxes.
                        txtOtherRateTDSAct.Text = 10
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        SetHideBtnOtherSelectOption("")

                    Case funchange

                        CheckBox2.Checked = False
                        CheckBox3.Checked = False
                        PnlSurch201327Q.Visible = False
                        chkSurchargeCheck.Checked = False
                        chkSurchargeCheck.Visible = False
                        OtherSC = 0
                        OtherEC = 0
                        OtherSHEC = 0

                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateTDSOth.Text = 0

                        ' This uses the same year ladder as the 27Q 192A branch. Year 2018 reaches
                        ' 35.88 through the > 2017 test, because 2019 and later are caught first.
                        If gCurrentFinyear >= 2023 Then
                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20
                        ElseIf gCurrentFinyear >= 2019 Then
                            txtOtherRateTDSAct.Text = 42.744
                            txtOtherRateTDSOth.Text = 42.744
                        ElseIf gCurrentFinyear > 2017 Then
                            txtOtherRateTDSAct.Text = 35.88
                            txtOtherRateTDSOth.Text = 35.88
                        ElseIf gCurrentFinyear = 2016 Or gCurrentFinyear = 2017 Then
                            txtOtherRateTDSAct.Text = 35.535
                            txtOtherRateTDSOth.Text = 35.535
                        Else
                            txtOtherRateTDSAct.Text = 34.608
                            txtOtherRateTDSOth.Text = 34.608
                        End If

                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0

                        txtOtherRateTDSAct.Text = txtOtherRateTDSAct.Text
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                End Select

            ElseIf cmbOtherSectionCode.Text = "194M" Or cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT" Then

                ' On 26Q, 194M and the 194N codes other than 194NF take their rates from the
                ' shared routine instead of the PAN logic below.
                Budget201926Q194M194NChange()

            Else

                Select Case bPanCheck
                    Case False

                        ' With a usable PAN, the entered rate is only mirrored into the Oth box
                        ' and is not validated.
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        SetHideBtnOtherSelectOption("")


                    Case funchange
                        ''--------------------------------Pan Check Yes------------------
                        Select Case dTaxRateCheck
                            ' The Case arms are tested in order, so dTaxRateCheck 30 lands in Is
                            ' >= 25 and both boxes become 30. A value of 22 lands in Is > 20, 15
                            ' in Is < 20, and exactly 20 in the last arm. The >= 25 arm does not
                            ' call SetHideBtnOtherSelectOption.
                            Case Is >= 25
                                txtOtherRateTDSAct.Text = dTaxRateCheck
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text

                            Case Is > 20

                                ' Between 20 and 25 an entered non-zero rate is kept. Blank or
                                ' zero input becomes "0".
                                If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Else
                                    txtOtherRateTDSAct.Text = 0
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                End If
                                SetHideBtnOtherSelectOption("")


                            Case Is < 20

                                ' Below 20 the arm always ends with 20 in both rate boxes and zero
                                ' surcharge, EC and SHEC, whatever rate was entered.
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                SetHideBtnOtherSelectOption("")

                                CheckBox2.Checked = False
                                CheckBox3.Checked = False
                                PnlSurch201327Q.Visible = False
                                chkSurchargeCheck.Checked = False
                                chkSurchargeCheck.Visible = False
                                OtherSC = 0
                                OtherEC = 0
                                OtherSHEC = 0

                                If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Else
                                    txtOtherRateTDSAct.Text = 0
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                End If

                                txtOtherRateTDSAct.Text = 20
                                txtOtherRateTDSOth.Text = 20

                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0

                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                            ' At exactly 20 an entered rate is kept, and a zero rate becomes 20.
                            Case Is = 20

                                If Val(txtOtherRateTDSAct.Text) = 0 Then txtOtherRateTDSAct.Text = 20
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                SetHideBtnOtherSelectOption("")

                        End Select

                End Select


                ' These section-specific routines run after the PAN-based rates are set, for both
                ' PAN states. 194K and 194O share Section194ORates, 194R and 194RP share
                ' Section194RRates, and 194S and 194SP share Section194SRates.
                If cmbOtherSectionCode.Text = "194K" Then
                    Section194ORates()
                End If

                If cmbOtherSectionCode.Text = "194O" Then
                    Section194ORates()
                End If

                If cmbOtherSectionCode.Text = "194Q" Then
                    Section194QRates()
                End If

                If cmbOtherSectionCode.Text = "194R" Then
                    Section194RRates()
                End If

                If cmbOtherSectionCode.Text = "194RP" Then
                    Section194RRates()
                End If

                If cmbOtherSectionCode.Text = "194S" Then
                    Section194SRates()
                End If

                If cmbOtherSectionCode.Text = "194SP" Then
                    Section194SRates()
                End If

            End If

        End If

        ' The panel is applied only when CheckBox3 is hidden and the PAN text is not one of the
        ' three markers. This re-tests the raw text rather than bPanCheck, so a 194LC deductee
        ' whose flag was cleared above still skips this step.
        If CheckBox3.Visible = False Then

            If CboDeducteePAN.Text <> "PANNOTAVBL" And CboDeducteePAN.Text <> "PANINVALID" And CboDeducteePAN.Text <> "PANAPPLIED" Then
                PerformtlsBtnPanelOkClick()
                SetHideBtnOtherSelectOption("")
            End If

        End If

    End Sub

End Class
