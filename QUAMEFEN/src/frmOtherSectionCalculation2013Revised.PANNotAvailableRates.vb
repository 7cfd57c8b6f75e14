' Sets the TDS rate fields of the other-section calculation form from the form code, section code,
' financial year, and whether the deductee PAN combo holds one of the placeholder values
' PANNOTAVBL, PANINVALID or PANAPPLIED. Both rate routines first recompute the form-level
' bPanCheck flag from that combo. They then either write rates into the "Act" text boxes and copy
' them into the matching "Oth" boxes, or hand off to section routines such as CalSection194M194N.
' TxtPresChanged totals the four present-component boxes and derives the challan amount from
' BalAmount and TotTDSAmount. Option Compare Text makes every string comparison here
' case-insensitive, so "pannotavbl" also counts as a placeholder.
Option Compare Text
Imports System.Math
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Chooses rates for 27Q, 27EQ and 26Q and may then confirm the panel. The 27Q path for 194LC
    ''' with RadioButton1 returns early and skips that confirmation.
    ''' </summary>
    Private Sub CheckPannot_Sur_2013()            'changed on 2013
        Dim result As Boolean
        result = True
        ' result is always True, so each "bPanCheck = result" test below only asks whether the PAN
        ' is a placeholder.
        If CboDeducteePAN.Text = "PANNOTAVBL" _
                Or CboDeducteePAN.Text = "PANINVALID" _
                Or CboDeducteePAN.Text = "PANAPPLIED" _
                Then bPanCheck = True _
        Else bPanCheck = False
        If gCurrentFormCode = "27Q" Then
            ' From financial year 2014, a 194LC entry dated on or after 1 Oct 2014 is treated as
            ' if a PAN were present and takes the branch below. The cleared value stays in the
            ' form-level field after this method returns.
            If gCurrentFinyear >= 2014 And cmbOtherSectionCode.Text = "194LC" And bPanCheck = True And DateTimePicker1.Value >= CDate("01/Oct/2014") Then
                bPanCheck = False
            End If

            If bPanCheck = False Then
                Select Case cmbOtherSectionCode.Text

                    ' With a real PAN, these sections keep the rate the user typed and copy it to
                    ' the Oth box. An empty or non-numeric entry becomes 0. Every other section is
                    ' forced to 0.
                    Case "194C", "195", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "K"

                        If Val(txtOtherRateTDSAct.Text) <> 0 Then
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        Else
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        End If
                        SetHideBtnOtherSelectOption()


                    Case Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        SetHideBtnOtherSelectOption()
                End Select


            ElseIf bPanCheck = result Then

                ' dTaxRateCheck is compared with 20. Above or equal to 20, the listed sections
                ' keep the entered rate and the other sections are left untouched.
                Select Case dTaxRateCheck
                    Case Is > 20
                        Select Case cmbOtherSectionCode.Text
                            Case "195", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "K"

                                If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Else
                                    txtOtherRateTDSAct.Text = 0
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                End If

                            Case Else

                        End Select
                        SetHideBtnOtherSelectOption()
                    Case Is < 20
                        ' Only the 194LC variants with RadioButton1 checked keep their entered
                        ' rate. This path returns at once, so the PAN-based confirmation at the
                        ' end of the method does not run.
                        If (cmbOtherSectionCode.Text = "194LC" Or cmbOtherSectionCode.Text = "194LC(2)(i)" Or cmbOtherSectionCode.Text = "194LC(2)(ib)" Or cmbOtherSectionCode.Text = "194LC(2)(ic)") And RadioButton1.Checked = True Then
                            Select Case cmbOtherSectionCode.Text
                                Case "195", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "K"

                                    If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                    Else
                                        txtOtherRateTDSAct.Text = 0
                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                    End If
                                Case Else
                            End Select
                            SetHideBtnOtherSelectOption()
                            Exit Sub

                        Else
                            ' Any other placeholder-PAN case below 20 clears the surcharge options
                            ' and the OtherSC, OtherEC and OtherSHEC components, then sets a flat
                            ' 20 with zero surcharge and cess. Example: dTaxRateCheck 10, section
                            ' 194C, PAN PANINVALID gives TDS 20 and 0 for the rest.
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                            PnlSurch201327Q.Visible = False
                            chkSurchargeCheck.Checked = False
                            chkSurchargeCheck.Visible = False
                            OtherSC = 0
                            OtherEC = 0
                            OtherSHEC = 0

                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            ' Copying each Act box into its Oth box keeps the two columns equal
                            ' after the reset.
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                        End If

                    Case Is = 20
                        Select Case cmbOtherSectionCode.Text
                            Case "195", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "K"

                                If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Else
                                    txtOtherRateTDSAct.Text = 0
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                End If

                            Case Else


                        End Select
                        SetHideBtnOtherSelectOption()
                    Case Else

                End Select

            End If

        ElseIf gCurrentFormCode = "27EQ" Then
            ' 27EQ only hides the option button; its rates are not touched here.
            SetHideBtnOtherSelectOption()

        ElseIf gCurrentFormCode = "26Q" Then

            ' This If is separate from the chain below, so 194C also reaches the final Else branch
            ' and gets its rate there.
            If cmbOtherSectionCode.Text = "194C" Then
                SetHideBtnOtherSelectOption()
            End If
            If cmbOtherSectionCode.Text = "192A" Then
                If bPanCheck = False Then
                    ' A 192A deductee with a real PAN gets a fixed 10.
                    txtOtherRateTDSAct.Text = 10
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    SetHideBtnOtherSelectOption()

                ElseIf bPanCheck = result Then
                    CheckBox2.Checked = False
                    CheckBox3.Checked = False
                    PnlSurch201327Q.Visible = False
                    chkSurchargeCheck.Checked = False
                    chkSurchargeCheck.Visible = False
                    OtherSC = 0
                    OtherEC = 0
                    OtherSHEC = 0
                    ' The placeholder-PAN rate for 192A depends on the financial year. For
                    ' example, 2018 fails the first two tests, passes "> 2017" and gets 35.88,
                    ' while 2015 falls to the last branch and gets 34.608.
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
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                    txtOtherRateECOth.Text = txtOtherRateECAct.Text
                    txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                End If

            ElseIf cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT" Then
                ' The 194N family is priced entirely by CalSection194M194N.
                Call CalSection194M194N()
            Else

                If bPanCheck = False Then
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    SetHideBtnOtherSelectOption()

                ElseIf bPanCheck = result Then

                    ' Cases are tested in order, so ">= 25" wins before "> 20". With a placeholder
                    ' PAN, 30 becomes the rate itself, 22 keeps the entered rate, 10 ends at a
                    ' flat 20, and exactly 20 gives 0.
                    Select Case dTaxRateCheck
                        Case Is >= 25
                            txtOtherRateTDSAct.Text = dTaxRateCheck
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        Case Is > 20
                            If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            Else
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            End If
                            SetHideBtnOtherSelectOption()
                        Case Is < 20
                            ' The 0 written here is overwritten by the flat 20 later in this case;
                            ' only the surcharge reset and the 20 remain.
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            SetHideBtnOtherSelectOption()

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
                        Case Is = 20
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            SetHideBtnOtherSelectOption()

                    End Select

                End If
            End If
            ' These run after the generic 26Q branch, so their section-specific rates replace
            ' whatever that branch wrote. 194K uses the same routine as 194O, and each P variant
            ' uses its base section's routine.
            If cmbOtherSectionCode.Text = "194K" Then Call Section194ORates()
            If cmbOtherSectionCode.Text = "194O" Then Call Section194ORates()
            If cmbOtherSectionCode.Text = "194Q" Then Call Section194QRates()
            If cmbOtherSectionCode.Text = "194R" Then Call Section194RRates()
            If cmbOtherSectionCode.Text = "194RP" Then Call Section194RRates()
            If cmbOtherSectionCode.Text = "194S" Then Call Section194SRates()
            If cmbOtherSectionCode.Text = "194SP" Then Call Section194SRates()

        End If                                                              'code end 25/03/2013

        ' Runs after every form code's branch unless the 27Q path already returned. When CheckBox3
        ' is hidden and the PAN combo holds an actual PAN rather than a placeholder, the panel's
        ' OK action is performed automatically.
        If CheckBox3.Visible = False Then
            If CboDeducteePAN.Text <> "PANNOTAVBL" And CboDeducteePAN.Text <> "PANINVALID" And CboDeducteePAN.Text <> "PANAPPLIED" Then
                PerformtlsBtnPanelOkClick()
                SetHideBtnOtherSelectOption()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reprices 194M and the 194N family for 26Q and 27Q when the PAN is a placeholder. Every other
    ''' section, and any real PAN, goes to CalSection194M194N.
    ''' </summary>
    Private Sub Budget201926Q194M194NChange()
        Dim result As Boolean
        result = True
        If CboDeducteePAN.Text = "PANNOTAVBL" _
                Or CboDeducteePAN.Text = "PANINVALID" _
                Or CboDeducteePAN.Text = "PANAPPLIED" _
                Then bPanCheck = True _
        Else bPanCheck = False
        If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
            Select Case bPanCheck
                Case Is = result
                    Select Case cmbOtherSectionCode.Text.Trim
                        Case "194M"
                            ' SetZeroTaxRateControl runs both before and after the rate is
                            ' written, so it sees the rate boxes in their old and new state.
                            Call SetZeroTaxRateControl()
                            ' Val reads the leading numeric part of the payment text. A payment of
                            ' 5000000 gives 0 and 6000000 gives 20.
                            If Val(TxtPaymentAmt.Text) <= 5000000 Then
                                txtOtherRateTDSAct.Text = "0"
                                txtOtherRateTDSOth.Text = "0"
                            Else
                                txtOtherRateTDSAct.Text = 20
                                txtOtherRateTDSOth.Text = 20

                            End If
                            Call SetZeroTaxRateControl()
                        Case "194N", "194NC", "194NF", "194NFT"
                            ' The 194N variants with a placeholder PAN take a flat 20 whatever the
                            ' amount.
                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20
                            Call SetZeroTaxRateControl()
                        Case Else
                            Call CalSection194M194N()
                    End Select
                Case Else
                    Call CalSection194M194N()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the total from the four present components and, when a transaction is open, the
    ''' challan amount.
    ''' </summary>
    Private Sub TxtPresChanged()
        TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
        'Total TDS
        TextBox5.Text = Val(TextBox12.Text)

        Select Case cmbOtherSectionCode.Text.Trim
            ' For these P sections the Total Tax Deducted box is left as it is.
            Case "194BP", "194BAP", "194RP", "194SP"
            Case Else
                TextBox6.Text = Val(TextBox5.Text)				'Total Tax Deducted
        End Select

        TxtTDSPres.Text = TxtTDSPres.Text
        ' Challan equals BalAmount plus TotTDSAmount minus the whole-unit part of the total.
        ' Example: 1000 + 500 with a total of 123.46 rounds to 123.5, floors to 123 and gives
        ' 1377. Math.Round on a Decimal rounds halves to even, so 123.45 becomes 123.4.
        ' Convert.ToDecimal relies on TextBox12 having just been filled with a numeric sum.
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), 2) 'zero decimal
        End If

    End Sub

End Class
