' Sets the TDS rate text boxes on this form according to whether the deductee's PAN combo holds a
' real PAN or one of three placeholder values. The choice also depends on the return form code,
' the section code, the financial year and the value in dTaxRateCheck. The procedure first derives
' the shared bPanCheck flag from the PAN text and then branches on gCurrentFormCode. Each branch
' either writes rates straight into the "Act" boxes and mirrors them into the matching "Oth"
' boxes, or hands off to helpers such as Budget201926Q194M194NChange, Budget201727EQChange and the
' Section194*Rates methods. Where a flat rate is forced, it also clears the surcharge check boxes,
' hides the surcharge panel and zeroes the shared OtherSC, OtherEC and OtherSHEC fields. Option
' Compare Text makes every string comparison here case-insensitive, including the PAN markers,
' form codes and section codes.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports QUAMEFEN.GlobalVariables
Imports QUAMEFEN.modDataAccess
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Gauge.Extensions
Imports QUAMEFEN.TdsConfigManagerClass

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Takes no arguments. It reads the PAN combo, the section combo, the date picker,
    ''' gCurrentFormCode, gCurrentFinyear and dTaxRateCheck, and writes its results into the rate
    ''' boxes and the bPanCheck, OtherSC, OtherEC and OtherSHEC fields. Form codes other than 27Q,
    ''' 27EQ and 26Q skip the Select Case entirely and reach only the final OK-panel check.
    ''' </summary>
    Private Sub CheckPannot_Sur_2013()
        ' bPanCheck is True only for the three placeholder PAN values. Any other text, including
        ' an empty combo, counts as a real PAN and leaves it False.
        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
            bPanCheck = True
        Else
            bPanCheck = False
        End If

        Select Case gCurrentFormCode
            Case "27Q"
                ' The string literals are converted to Date for these comparisons. For a year
                ' before 2023 with a deduction date before 1 July 2023, a 393(2)-2 deduction in
                ' year 2014 or later dated on or after 1 October 2014 is treated as if the PAN
                ' were real, so the placeholder-PAN branches below are skipped for it.
                If gCurrentFinyear < 2023 And DateTimePicker1.Value < "01/Jul/2023" Then
                    If (gCurrentFinyear >= 2014 And cmbOtherSectionCode.Text = "393(2)-2" And bPanCheck = True And DateTimePicker1.Value >= "01/Oct/2014") Then
                        bPanCheck = False
                    End If
                End If

                ' For 392(7)--, a real PAN leaves the rate boxes untouched. A placeholder PAN
                ' forces a flat rate that depends only on the financial year.
                Select Case cmbOtherSectionCode.Text
                    Case "392(7)--"
                        Select Case bPanCheck
                            Case False

                            ' Surcharge controls and the shared surcharge and cess fields are
                            ' reset before the rate is set, so the rate written below stands alone
                            ' with no separate surcharge or cess.
                            Case True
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
                                ' The year ladder is checked from the top down: 2023 or later
                                ' gives 20, 2019 to 2022 gives 42.744, exactly 2018 gives 35.88,
                                ' and 2016 or 2017 gives 35.535. Any year below 2016 falls through
                                ' to 34.608. For example, year 2020 fails the first test, passes
                                ' the second and gets 42.744.
                                If gCurrentFinyear >= 2023 Then
                                    txtOtherRateTDSAct.Text = 20
                                    txtOtherRateTDSOth.Text = 20
                                Else
                                    If gCurrentFinyear >= 2019 Then
                                        txtOtherRateTDSAct.Text = 42.744
                                        txtOtherRateTDSOth.Text = 42.744
                                    Else
                                        If gCurrentFinyear = 2018 Then
                                            txtOtherRateTDSAct.Text = 35.88
                                            txtOtherRateTDSOth.Text = 35.88
                                        Else
                                            If gCurrentFinyear = 2016 Or gCurrentFinyear = 2017 Then
                                                txtOtherRateTDSAct.Text = 35.535
                                                txtOtherRateTDSOth.Text = 35.535
                                            Else
                                                txtOtherRateTDSAct.Text = 34.608
                                                txtOtherRateTDSOth.Text = 34.608
                                            End If
                                        End If
                                    End If
                                End If

                                ' Surcharge and cess Act boxes are zeroed, then each Act value is
                                ' copied into its Oth counterpart, so both columns end up
                                ' identical.
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                txtOtherRateTDSAct.Text = txtOtherRateTDSAct.Text
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        End Select
                    Case Else
                        ' These codes take their rates from Budget201926Q194M194NChange whatever
                        ' the value of bPanCheck, and nothing else in the 27Q branch runs for
                        ' them.
                        If cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT" Then
                            Budget201926Q194M194NChange()
                        Else
                            Select Case bPanCheck
                                Case False
                                    Select Case cmbOtherSectionCode.Text
                                        ' With a real PAN, these codes keep any nonzero rate
                                        ' already in the Act box and copy it across. A blank or
                                        ' non-numeric Act box gives Val 0 and is normalised to 0.
                                        ' Every other code is forced to 0.
                                        Case "393(1)-6(i).D(a)", "393(2)-17", "393(2)-2", "393(2)-2", "393(2)-3", "393(2)-4.E(a)", "393(2)-4.E(b)", "K"
                                            If Not Val(txtOtherRateTDSAct.Text) = 0 Then
                                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                            Else
                                                txtOtherRateTDSAct.Text = 0
                                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                            End If
                                            SetHideBtnOtherSelectOption("")
                                        Case Else
                                            txtOtherRateTDSAct.Text = 0
                                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                            SetHideBtnOtherSelectOption("")
                                    End Select
                                Case True
                                    ' The cases are tested in order Is > 20, Is < 20, then 20, so
                                    ' a value of exactly 20 lands in the last case.
                                    Select Case dTaxRateCheck
                                        ' Above 20, only 393(2)-17, 393(2)-2 and K have their Act
                                        ' rate copied or zeroed. Other codes keep both boxes as
                                        ' they were.
                                        Case Is > 20
                                            Select Case cmbOtherSectionCode.Text
                                                Case "393(2)-17", "393(2)-2", "K"
                                                    If Not Val(txtOtherRateTDSAct.Text) = 0 Then
                                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                                    Else
                                                        txtOtherRateTDSAct.Text = 0
                                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                                    End If
                                            End Select
                                            SetHideBtnOtherSelectOption("")
                                        ' Below 20, a placeholder PAN normally forces a flat rate
                                        ' of 20, unless the exception just below applies.
                                        Case Is < 20

                                            ' Exception: 393(2)-2, 393(2)-3, 393(2)-4.E(a) and
                                            ' 393(2)-4.E(b) with RadioButton1 checked keep the
                                            ' entered rate instead of taking the override of 20.
                                            If ((cmbOtherSectionCode.Text = "393(2)-2" Or cmbOtherSectionCode.Text = "393(2)-2" Or cmbOtherSectionCode.Text = "393(2)-3" Or cmbOtherSectionCode.Text = "393(2)-4.E(a)" Or cmbOtherSectionCode.Text = "393(2)-4.E(b)") And (RadioButton1.Checked = True)) Then

                                                Select Case cmbOtherSectionCode.Text
                                                    Case "393(2)-17", "393(2)-2", "393(2)-2", "393(2)-3", "393(2)-4.E(a)", "393(2)-4.E(b)", "K"
                                                        If Not Val(txtOtherRateTDSAct.Text) = 0 Then
                                                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                                        Else
                                                            txtOtherRateTDSAct.Text = 0
                                                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                                        End If
                                                End Select
                                                SetHideBtnOtherSelectOption("")
                                                ' Returning here skips the rest of the method,
                                                ' including the OK-panel check at the end.
                                                Return
                                            End If

                                            ' This is the flat-rate override. For example,
                                            ' dTaxRateCheck 10 on code K sets Act and Oth TDS to
                                            ' 20 and every surcharge and cess box to 0.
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
                                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                                        ' Exactly 20 is handled like the above-20 case: the same
                                        ' three codes are copied or zeroed and the rest are left
                                        ' alone.
                                        Case 20
                                            Select Case cmbOtherSectionCode.Text
                                                Case "393(2)-17", "393(2)-2", "K"
                                                    If Not Val(txtOtherRateTDSAct.Text) = 0 Then
                                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                                    Else
                                                        txtOtherRateTDSAct.Text = 0
                                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                                    End If
                                            End Select
                                            SetHideBtnOtherSelectOption("")
                                    End Select
                            End Select
                        End If
                End Select
            ' For 27EQ, only years after 2016 with a placeholder PAN delegate to
            ' Budget201727EQChange, passing dTaxRateCheck. Every other combination just calls
            ' SetHideBtnOtherSelectOption.
            Case "27EQ"
                Select Case gCurrentFinyear
                    Case Is > 2016
                        Select Case bPanCheck
                            Case False
                                SetHideBtnOtherSelectOption("")
                            Case True
                                Budget201727EQChange(dTaxRateCheck)
                        End Select
                    Case Else
                        SetHideBtnOtherSelectOption("")
                End Select
            Case "26Q"
                ' For 393(1)-6(i).D(a), this first Select only calls SetHideBtnOtherSelectOption.
                ' Execution still continues into the next Select, where that code goes through
                ' Case Else.
                Select Case cmbOtherSectionCode.Text
                    Case "393(1)-6(i).D(a)"
                        SetHideBtnOtherSelectOption("")
                End Select

                Select Case cmbOtherSectionCode.Text
                    Case "392(7)--"
                        Select Case bPanCheck
                            Case False
                                ' With a real PAN, 392(7)-- in 26Q gets a fixed 10 in the Act box,
                                ' which is then copied to Oth.
                                txtOtherRateTDSAct.Text = 10
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                SetHideBtnOtherSelectOption("")

                            Case True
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

                                ' This is the same year ladder as in 27Q, except that the 35.88
                                ' step tests greater than 2017. Because 2019 and later are caught
                                ' first, that step matches only years from 2018 up to 2019.
                                If gCurrentFinyear >= 2023 Then
                                    txtOtherRateTDSAct.Text = 20
                                    txtOtherRateTDSOth.Text = 20
                                Else
                                    If gCurrentFinyear >= 2019 Then
                                        txtOtherRateTDSAct.Text = 42.744
                                        txtOtherRateTDSOth.Text = 42.744
                                    Else
                                        If gCurrentFinyear > 2017 Then
                                            txtOtherRateTDSAct.Text = 35.88
                                            txtOtherRateTDSOth.Text = 35.88
                                        Else
                                            If gCurrentFinyear = 2016 Or gCurrentFinyear = 2017 Then
                                                txtOtherRateTDSAct.Text = 35.535
                                                txtOtherRateTDSOth.Text = 35.535
                                            Else
                                                txtOtherRateTDSAct.Text = 34.608
                                                txtOtherRateTDSOth.Text = 34.608
                                            End If
                                        End If
                                    End If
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

                    ' These four codes take their rates from Budget201926Q194M194NChange whatever
                    ' the PAN state.
                    Case "393(1)-6(ii)", "393(3)-5.D(a)", "393(3)-5.D(b)", "194NFT"
                        Budget201926Q194M194NChange()
                    Case Else
                        Select Case bPanCheck
                            Case False
                                ' A real PAN simply copies the current Act rate into Oth.
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                SetHideBtnOtherSelectOption("")

                            Case True
                                ' The cases are tested in order, so a value of 25 or more never
                                ' reaches Is > 20. The bands are 25 and up, above 20 but below 25,
                                ' below 20, and exactly 20.
                                Select Case dTaxRateCheck
                                    ' For example, dTaxRateCheck 30 writes 30 into both Act and
                                    ' Oth. This band does not call SetHideBtnOtherSelectOption.
                                    Case Is >= 25
                                        txtOtherRateTDSAct.Text = dTaxRateCheck
                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                    ' Between 20 and 25, for example 22, the existing Act rate is
                                    ' kept and copied if it is nonzero. Otherwise both boxes
                                    ' become 0.
                                    Case Is > 20
                                        If Not Val(txtOtherRateTDSAct.Text) = 0 Then
                                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                        Else
                                            txtOtherRateTDSAct.Text = 0
                                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                        End If
                                        SetHideBtnOtherSelectOption("")
                                    ' Below 20, the Act box is first zeroed and the surcharge
                                    ' state reset. The final assignments then overwrite the rate
                                    ' with 20, so dTaxRateCheck 5 ends with Act and Oth at 20 and
                                    ' surcharge and cess at 0.
                                    Case Is < 20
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
                                        If Not Val(txtOtherRateTDSAct.Text) = 0 Then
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
                                    ' Exactly 20 sets the rate to 0 in both boxes.
                                    Case 20
                                        txtOtherRateTDSAct.Text = 0
                                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                        SetHideBtnOtherSelectOption("")
                                End Select
                        End Select
                End Select
                ' These section-specific rate helpers run after the branch above, so anything they
                ' write is applied after it. Each Select tests a different single code, so at most
                ' one helper runs: 393(1)-4(i) and 393(1)-8(v) use Section194ORates, 393(1)-8(ii)
                ' uses Section194QRates, 393(1)-8(iv) with or without -Note 6 uses
                ' Section194RRates, and 393(1)-8(vi) with or without -Note 6 uses
                ' Section194SRates.
                Select Case cmbOtherSectionCode.Text
                    Case "393(1)-4(i)"
                        Section194ORates()
                End Select
                Select Case cmbOtherSectionCode.Text
                    Case "393(1)-8(v)"
                        Section194ORates()
                End Select
                Select Case cmbOtherSectionCode.Text
                    Case "393(1)-8(ii)"
                        Section194QRates()
                End Select
                Select Case cmbOtherSectionCode.Text
                    Case "393(1)-8(iv)"
                        Section194RRates()
                End Select
                Select Case cmbOtherSectionCode.Text
                    Case "393(1)-8(iv)-Note 6"
                        Section194RRates()
                End Select
                Select Case cmbOtherSectionCode.Text
                    Case "393(1)-8(vi)"
                        Section194SRates()
                End Select
                Select Case cmbOtherSectionCode.Text
                    Case "393(1)-8(vi)-Note 6"
                        Section194SRates()
                End Select
        End Select

        ' This runs for every form code unless the 27Q early return was taken. The PAN test is
        ' repeated on the combo text rather than read from bPanCheck, so the 27Q date rule that
        ' resets bPanCheck has no effect here.
        If CheckBox3.Visible = False Then
            If Not (CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED") Then
                ' With CheckBox3 hidden and a real PAN, the OK-panel action runs automatically and
                ' the select-option button is hidden again afterwards.
                PerformtlsBtnPanelOkClick()
                SetHideBtnOtherSelectOption("")
            End If
        End If
    End Sub

End Class
