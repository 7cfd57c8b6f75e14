' Sets the "other section" rate text boxes from the form code, the financial year, the selected
' section code and the deductee PAN field, keeping an Act column and an Oth column of rate boxes.
' The routine first reads the PAN field into the shared bPanCheck flag. It then branches on the
' form code and section, and either writes rates directly or hands off to helper routines such as
' Budget201926Q194M194NChange, Budget201727EQChange and the Section194*Rates methods. Wherever a
' rate is written, the Act box is set first and the Oth box is copied from it. Option Compare Text
' makes every string test below case-insensitive.
Option Compare Text

Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports GenerateSelectionQuary
Imports System.Drawing.Printing
Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Data

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Works out and writes the rate fields for the current entry. It reads gCurrentFormCode,
    ''' gCurrentFinyear, FinY, dTaxRateCheck, DateTimePicker1, RadioButton1 and the two combo boxes.
    ''' It writes bPanCheck, OtherSC, OtherEC and OtherSHEC, and the rate, surcharge and cess text
    ''' boxes. Nothing is returned; callers see the result only through these controls and fields.
    ''' </summary>
    Private Sub CheckPannot_Sur_2013()
        Dim False2 As Boolean = True
        ' bPanCheck is True only when the PAN box holds one of the three marker texts. Thanks to
        ' Option Compare Text, "pannotavbl" also matches.
        If (CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED") Then
            bPanCheck = True
        Else
            bPanCheck = False
        End If
        ' Only the 27Q, 27EQ and 26Q codes get section handling. Any other form code goes straight
        ' to the final PAN check at the end of the method.
        If gCurrentFormCode = "27Q" Then

            ' For older years with a payment date before the first cut-off, a 393(2)-2 entry from
            ' 2014 onward, dated on or after the second cut-off, has bPanCheck cleared. The no-PAN
            ' branches below then treat it as a PAN case.
            If gCurrentFinyear < 2023 And DateTimePicker1.Value < "01/Jul/2023" Then
                If gCurrentFinyear >= 2014 And cmbOtherSectionCode.Text = "393(2)-2" And bPanCheck And DateTimePicker1.Value >= "01/Oct/2014" Then bPanCheck = False
            End If
            ' For 392(7)-- with a PAN marker, surcharge and cess are switched off and a flat rate
            ' is chosen by year. For example, gCurrentFinyear 2020 fails the 2023 test, passes the
            ' 2019 test, and writes 42.744 into both boxes. When a PAN is present, nothing is
            ' changed here.
            If cmbOtherSectionCode.Text = "392(7)--" Then
                Select Case bPanCheck
                    Case True
                        CheckBox2.Checked = False : CheckBox3.Checked = False : PnlSurch201327Q.Visible = False
                        chkSurchargeCheck.Checked = False : chkSurchargeCheck.Visible = False
                        OtherSC = 0 : OtherEC = 0 : OtherSHEC = 0
                        txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = 0
                        If gCurrentFinyear >= 2023 Then
                            txtOtherRateTDSAct.Text = 20 : txtOtherRateTDSOth.Text = 20
                        ElseIf gCurrentFinyear >= 2019 Then
                            txtOtherRateTDSAct.Text = 42.744 : txtOtherRateTDSOth.Text = 42.744
                        ElseIf gCurrentFinyear = 2018 Then
                            txtOtherRateTDSAct.Text = 35.88 : txtOtherRateTDSOth.Text = 35.88
                        ElseIf gCurrentFinyear = 2016 Or gCurrentFinyear = 2017 Then
                            txtOtherRateTDSAct.Text = 35.535 : txtOtherRateTDSOth.Text = 35.535
                        Else
                            txtOtherRateTDSAct.Text = 34.608 : txtOtherRateTDSOth.Text = 34.608
                        End If
                        ' Surcharge, EC and SHEC are zeroed on the Act side, then each Oth box is
                        ' copied from its Act box so both columns show the same values.
                        txtOtherRateSurchargeAct.Text = 0 : txtOtherRateECAct.Text = 0 : txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSAct.Text = txtOtherRateTDSAct.Text
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                    Case False

                End Select
            ElseIf cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT" Then
                Call Budget201926Q194M194NChange()
            Else
                Select Case bPanCheck
                    Case False
                        Select Case cmbOtherSectionCode.Text
                            Case "393(1)-6(i).D(a)", "393(2)-17", "393(2)-2", "393(2)-2", "393(2)-3", "393(2)-4.E(a)", "393(2)-4.E(b)", "K"
                                ' Val returns 0 for blank or non-numeric text, so an empty or
                                ' unreadable Act rate becomes the text "0" in both boxes. A
                                ' non-zero rate is kept and copied to Oth.
                                If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Else
                                    txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                End If
                                If FinY >= 2023 And (cmbOtherSectionCode.Text = "393(2)-2" Or cmbOtherSectionCode.Text = "393(2)-2" Or cmbOtherSectionCode.Text = "393(2)-3" Or cmbOtherSectionCode.Text = "393(2)-4.E(a)" Or cmbOtherSectionCode.Text = "393(2)-4.E(b)") Then
                                End If
                                Call SetHideBtnOtherSelectOption("")
                            ' Any other section with a valid PAN gets a zero rate in both boxes.
                            Case Else
                                txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Call SetHideBtnOtherSelectOption("")

                        End Select
                    Case True
                        ' With a PAN marker, dTaxRateCheck is compared with 20 in three bands:
                        ' above, below, and exactly 20. For example, 30 takes the first Case, 15
                        ' the second and 20 the third.
                        Select Case dTaxRateCheck
                            Case Is > 20
                                Select Case cmbOtherSectionCode.Text
                                    Case "393(2)-17", "393(2)-2", "K"
                                        If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                        Else
                                            txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                        End If
                                End Select
                                Call SetHideBtnOtherSelectOption("")
                            Case Is < 20

                                ' Below 20, the listed 393(2) codes keep the entered rate when
                                ' RadioButton1 is checked. Exit Sub then returns early, so the
                                ' final PerformtlsBtnPanelOkClick step at the end of the method is
                                ' skipped for these entries.
                                If (cmbOtherSectionCode.Text = "393(2)-2" Or cmbOtherSectionCode.Text = "393(2)-2" Or cmbOtherSectionCode.Text = "393(2)-3" Or cmbOtherSectionCode.Text = "393(2)-4.E(a)" Or cmbOtherSectionCode.Text = "393(2)-4.E(b)") And RadioButton1.Checked = True Then
                                    Select Case cmbOtherSectionCode.Text
                                        Case "393(2)-17", "393(2)-2", "393(2)-2", "393(2)-3", "393(2)-4.E(a)", "393(2)-4.E(b)", "K"
                                            If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                            Else
                                                txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                            End If
                                    End Select
                                    Call SetHideBtnOtherSelectOption("")
                                    Exit Sub
                                End If
                                ' Every other sub-20 case is forced to a flat 20 with surcharge
                                ' and cess cleared. Both columns are written so that Oth matches
                                ' Act.
                                CheckBox2.Checked = False : CheckBox3.Checked = False : PnlSurch201327Q.Visible = False
                                chkSurchargeCheck.Checked = False : chkSurchargeCheck.Visible = False
                                OtherSC = 0 : OtherEC = 0 : OtherSHEC = 0
                                txtOtherRateTDSAct.Text = 20 : txtOtherRateTDSOth.Text = 20

                                txtOtherRateSurchargeAct.Text = 0 : txtOtherRateECAct.Text = 0 : txtOtherRateSHECAct.Text = 0
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                            ' At exactly 20, only 393(2)-17, 393(2)-2 and K have their entered
                            ' rate normalised and copied; other codes are left as they are before
                            ' the option reset.
                            Case 20
                                Select Case cmbOtherSectionCode.Text
                                    Case "393(2)-17", "393(2)-2", "K"
                                        If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                        Else
                                            txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                        End If
                                End Select
                                Call SetHideBtnOtherSelectOption("")
                        End Select
                End Select
            End If
        ElseIf gCurrentFormCode = "27EQ" Then
            ' For 27EQ, a PAN marker from years after 2016 passes dTaxRateCheck to
            ' Budget201727EQChange. All other 27EQ cases only reset the select option.
            If gCurrentFinyear > 2016 Then
                Select Case bPanCheck
                    Case False
                        SetHideBtnOtherSelectOption("")
                    Case True
                        Call Budget201727EQChange(dTaxRateCheck)
                End Select
            Else
                Call SetHideBtnOtherSelectOption("")
            End If
        ElseIf gCurrentFormCode = "26Q" Then
            ' The option reset here does not end processing. 393(1)-6(i).D(a) still falls through
            ' to the general Else branch below.
            If cmbOtherSectionCode.Text = "393(1)-6(i).D(a)" Then
                Call SetHideBtnOtherSelectOption("")
            End If
            If cmbOtherSectionCode.Text = "392(7)--" Then
                Select Case bPanCheck
                    Case True

                        CheckBox2.Checked = False : CheckBox3.Checked = False : PnlSurch201327Q.Visible = False
                        chkSurchargeCheck.Checked = False : chkSurchargeCheck.Visible = False
                        OtherSC = 0 : OtherEC = 0 : OtherSHEC = 0
                        txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = 0
                        ' The same year ladder as 27Q, except that the 35.88 step is written as ">
                        ' 2017". Once 2019 and later are taken by the earlier tests, this covers
                        ' only 2018.
                        If gCurrentFinyear >= 2023 Then
                            txtOtherRateTDSAct.Text = 20 : txtOtherRateTDSOth.Text = 20
                        ElseIf gCurrentFinyear >= 2019 Then
                            txtOtherRateTDSAct.Text = 42.744 : txtOtherRateTDSOth.Text = 42.744
                        ElseIf gCurrentFinyear > 2017 Then
                            txtOtherRateTDSAct.Text = 35.88 : txtOtherRateTDSOth.Text = 35.88
                        ElseIf gCurrentFinyear = 2016 Or gCurrentFinyear = 2017 Then
                            txtOtherRateTDSAct.Text = 35.535 : txtOtherRateTDSOth.Text = 35.535
                        Else
                            txtOtherRateTDSAct.Text = 34.608 : txtOtherRateTDSOth.Text = 34.608
                        End If
                        txtOtherRateSurchargeAct.Text = 0 : txtOtherRateECAct.Text = 0 : txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSAct.Text = txtOtherRateTDSAct.Text
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                    ' For 392(7)-- with a valid PAN, 26Q always writes 10 into both boxes,
                    ' regardless of what was typed.
                    Case False
                        txtOtherRateTDSAct.Text = 10
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        Call SetHideBtnOtherSelectOption("")

                End Select
            ElseIf cmbOtherSectionCode.Text = "393(1)-6(ii)" Or cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT" Then
                Call Budget201926Q194M194NChange()
            Else
                ' With a valid PAN, the typed Act rate is copied unchanged to Oth.
                Select Case bPanCheck
                    Case False
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        Call SetHideBtnOtherSelectOption("")
                    Case True
                        ' Select Case takes the first matching band, so ">= 25" must come before
                        ' "> 20". For example, 30 writes dTaxRateCheck itself as the rate, while
                        ' 22 falls to the next Case and keeps the typed rate.
                        Select Case dTaxRateCheck
                            Case Is >= 25
                                txtOtherRateTDSAct.Text = dTaxRateCheck
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            Case Is > 20
                                If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Else
                                    txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                End If
                                Call SetHideBtnOtherSelectOption("")
                            ' In the sub-20 band the Act and Oth boxes are written more than once.
                            ' The last assignment leaves 20 in both, with surcharge and cess
                            ' zeroed.
                            Case Is < 20
                                txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Call SetHideBtnOtherSelectOption("")
                                CheckBox2.Checked = False : CheckBox3.Checked = False : PnlSurch201327Q.Visible = False
                                chkSurchargeCheck.Checked = False : chkSurchargeCheck.Visible = False
                                OtherSC = 0 : OtherEC = 0 : OtherSHEC = 0
                                If Val(txtOtherRateTDSAct.Text) <> 0 Then
                                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Else
                                    txtOtherRateTDSAct.Text = 0 : txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                End If
                                txtOtherRateTDSAct.Text = 20 : txtOtherRateTDSOth.Text = 20

                                txtOtherRateSurchargeAct.Text = 0 : txtOtherRateECAct.Text = 0 : txtOtherRateSHECAct.Text = 0
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                            ' At exactly 20, a blank or zero Act rate becomes 20; any other typed
                            ' rate is kept. Oth is then copied from Act.
                            Case 20
                                If Val(txtOtherRateTDSAct.Text) = 0 Then txtOtherRateTDSAct.Text = 20
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                Call SetHideBtnOtherSelectOption("")
                        End Select
                End Select
            End If
            ' These section-specific rate routines run after the PAN handling above, so they act
            ' on whatever rates that handling left in the boxes.
            If cmbOtherSectionCode.Text = "393(1)-4(i)" Then
                Call Section194ORates()
            End If
            If cmbOtherSectionCode.Text = "393(1)-8(v)" Then
                Call Section194ORates()
            End If
            If cmbOtherSectionCode.Text = "393(1)-8(ii)" Then
                Call Section194QRates()
            End If
            If cmbOtherSectionCode.Text = "393(1)-8(iv)" Then
                Call Section194RRates()
            End If
            If cmbOtherSectionCode.Text = "393(1)-8(iv)-Note 6" Then
                Call Section194RRates()
            End If
            If cmbOtherSectionCode.Text = "393(1)-8(vi)" Then
                Call Section194SRates()
            End If
            If cmbOtherSectionCode.Text = "393(1)-8(vi)-Note 6" Then
                Call Section194SRates()
            End If
        End If
        ' The final step runs only while CheckBox3 is hidden and the PAN box holds none of the
        ' marker texts. It tests the text again rather than bPanCheck, so clearing bPanCheck for
        ' 393(2)-2 earlier does not bring such an entry in here.
        If CheckBox3.Visible = False Then
            If CboDeducteePAN.Text <> "PANNOTAVBL" And CboDeducteePAN.Text <> "PANINVALID" And CboDeducteePAN.Text <> "PANAPPLIED" Then
                Call PerformtlsBtnPanelOkClick()
                Call SetHideBtnOtherSelectOption("")
            End If
        End If
    End Sub

End Class
