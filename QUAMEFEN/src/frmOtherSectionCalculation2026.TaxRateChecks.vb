' Picks the rate for the txtOtherRateTDSAct and txtOtherRateTDSOth boxes from the deductee PAN
' text, the section code, the payment amount and the year. It then either fills the surcharge and
' cess boxes through SetZeroTaxRateControl or recomputes them through CalcSurECSHEC.
' SetZeroTaxRateControl copies the form fields OtherSC, OtherEC and OtherSHEC into both the Act
' and Oth boxes, so whatever those fields held before the call can reach the screen. Option
' Compare Text makes every string comparison here ignore case, so "k" matches "K".
Option Compare Text
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs only for form 27EQ after 2016; dTaxRateCheck is the caller's base rate, used as-is or
    ''' doubled depending on the branch.
    ''' </summary>
    Private Sub Budget201727EQChange(ByVal dTaxRateCheck As Double)
        If FinY > 2016 And gCurrentFormCode = "27EQ" Then
            ' bPanCheck is a form field, so the placeholder-PAN result stays set after this call
            ' returns.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                bPanCheck = True
            Else
                bPanCheck = False
            End If
            If bPanCheck = True Then
                Select Case cmbOtherSectionCode.Text.Trim
                    Case "K"
                        SetZeroTaxRateControl()
                    Case "1075", "1076", "1077", "1078", "1079", "1080", "1081", "1082", "1083", "1084", "1085"
                        ' Val reads only a leading number, so an empty amount counts as 0 and gets
                        ' the zero rate; exactly 1000000 still gives 0, while 1000001 gives 5.
                        If Val(TxtPaymentAmt.Text) <= 1000000 Then
                            txtOtherRateTDSAct.Text = "0"
                            txtOtherRateTDSOth.Text = "0"
                        Else
                            txtOtherRateTDSAct.Text = 5
                            txtOtherRateTDSOth.Text = 5
                        End If
                        SetZeroTaxRateControl()
                    Case "M"
                        If Val(TxtPaymentAmt.Text) <= 200000 Then
                            txtOtherRateTDSAct.Text = "0"
                            txtOtherRateTDSOth.Text = "0"
                        Else
                            txtOtherRateTDSAct.Text = 5
                            txtOtherRateTDSOth.Text = 5
                        End If
                        SetZeroTaxRateControl()
                    Case "1068", "1073", "1090", "1091", "1092", "1074", "N"
                        txtOtherRateTDSAct.Text = 5
                        txtOtherRateTDSOth.Text = 5
                        SetZeroTaxRateControl()
                    Case "1070", "1071", "1072", "1069"
                        ' From 2020 the rate is fixed at 5; before that the base rate is doubled,
                        ' so a base of 1 gives 2, and the surcharge and cess are recomputed rather
                        ' than cleared.
                        If gCurrentFinyear >= 2020 Then
                            txtOtherRateTDSAct.Text = 5
                            txtOtherRateTDSOth.Text = 5
                        Else
                            txtOtherRateTDSAct.Text = dTaxRateCheck * 2
                            txtOtherRateTDSOth.Text = dTaxRateCheck * 2
                        End If
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    Case "1088", "1089"
                        ' Both tests must hold for 20: a year of 2023 or later with the picker's
                        ' date on or after the cutoff; failing either gives 10.
                        If (gCurrentFinyear >= 2023) And (DateTimePicker1.Value.Date >= CDate("01/July/2021")) Then
                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20
                        Else
                            txtOtherRateTDSAct.Text = 10
                            txtOtherRateTDSOth.Text = 10
                        End If
                        SetZeroTaxRateControl()
                    Case "1086"
                        txtOtherRateTDSAct.Text = 5
                        txtOtherRateTDSOth.Text = 5
                        SetZeroTaxRateControl()
                    Case "R"
                        txtOtherRateTDSAct.Text = 1
                        txtOtherRateTDSOth.Text = 1
                        SetZeroTaxRateControl()
                    ' Codes not listed keep the base rate and have the surcharge and cess
                    ' recalculated from it.
                    Case Else
                        txtOtherRateTDSAct.Text = dTaxRateCheck
                        txtOtherRateTDSOth.Text = dTaxRateCheck
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                End Select
            Else
                ' With a real PAN, "K" leaves the rate boxes as they were, but the recalculation
                ' below still runs on their current value.
                If cmbOtherSectionCode.Text.Trim = "K" Then

                ElseIf cmbOtherSectionCode.Text.Trim = "1075" Or cmbOtherSectionCode.Text.Trim = "1076" Or cmbOtherSectionCode.Text.Trim = "1077" Or cmbOtherSectionCode.Text.Trim = "1078" Or cmbOtherSectionCode.Text.Trim = "1079" Or cmbOtherSectionCode.Text.Trim = "1080" Or cmbOtherSectionCode.Text.Trim = "1081" Or cmbOtherSectionCode.Text.Trim = "1082" Or cmbOtherSectionCode.Text.Trim = "1083" Or cmbOtherSectionCode.Text.Trim = "1084" Or cmbOtherSectionCode.Text.Trim = "1085" Then
                    If Val(TxtPaymentAmt.Text) <= 1000000 Then
                        txtOtherRateTDSAct.Text = "0"
                        txtOtherRateTDSOth.Text = "0"
                    Else
                        ' Above the threshold this branch uses the base rate, not the fixed 5 of
                        ' the placeholder-PAN branch.
                        txtOtherRateTDSAct.Text = dTaxRateCheck
                        txtOtherRateTDSOth.Text = dTaxRateCheck
                    End If
                ElseIf cmbOtherSectionCode.Text.Trim = "M" Then
                    If Val(TxtPaymentAmt.Text) <= 200000 Then
                        txtOtherRateTDSAct.Text = "0"
                        txtOtherRateTDSOth.Text = "0"
                    Else
                        txtOtherRateTDSAct.Text = dTaxRateCheck
                        txtOtherRateTDSOth.Text = dTaxRateCheck
                    End If
                ElseIf cmbOtherSectionCode.Text.Trim = "1088" Then
                    txtOtherRateTDSAct.Text = dTaxRateCheck
                    txtOtherRateTDSOth.Text = dTaxRateCheck
                ElseIf cmbOtherSectionCode.Text.Trim = "R" Then
                    txtOtherRateTDSAct.Text = dTaxRateCheck
                    txtOtherRateTDSOth.Text = dTaxRateCheck
                Else
                    txtOtherRateTDSAct.Text = dTaxRateCheck
                    txtOtherRateTDSOth.Text = dTaxRateCheck
                End If
                ' Every real-PAN path ends here, so none of them clears the surcharge and cess
                ' through SetZeroTaxRateControl.
                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Before 2025 the three values are always cleared; from 2025 the two listed codes are cleared,
    ''' and other codes only when the form is 27EQ and the deductee's PermanentEstablishment is "N".
    ''' Otherwise the earlier field values are shown.
    ''' </summary>
    Private Sub SetZeroTaxRateControl()
        Dim dataRows() As DataRow
        If gCurrentFinyear >= 2025 Then
            ' These codes are compared without Trim, so padded text takes the lookup path.
            If cmbOtherSectionCode.Text <> "394(1)-7.D(a)" And cmbOtherSectionCode.Text <> "394(1)-8.D(a)" Then
                If dttempDed.Rows.Count > 0 Then
                    ' An empty table or no matching DeducteeID leaves the fields untouched; only
                    ' the first matching row is read.
                    dataRows = dttempDed.Select("[DeducteeID]='" & CboDeducteeCode.SelectedValue & "'")
                    If dataRows.Count > 0 Then
                        If gCurrentFormCode = "27EQ" And dataRows(0)("PermanentEstablishment").ToString = "N" Then
                            OtherSC = "0"
                            OtherEC = "0"
                            OtherSHEC = "0"
                        End If
                    End If
                End If
            Else
                OtherSC = "0"
                OtherEC = "0"
                OtherSHEC = "0"
            End If
        Else
            OtherSC = "0"
            OtherEC = "0"
            OtherSHEC = "0"
        End If
        ' The copies run on every path, so the Act and Oth boxes always end equal to the three
        ' fields.
        txtOtherRateSurchargeOth.Text = OtherSC
        txtOtherRateECOth.Text = OtherEC
        txtOtherRateSHECOth.Text = OtherSHEC

        txtOtherRateSurchargeAct.Text = OtherSC
        txtOtherRateECAct.Text = OtherEC
        txtOtherRateSHECAct.Text = OtherSHEC
    End Sub
    ''' <summary>
    ''' Clears CheckBox2 and CheckBox3 only for the four listed recipient types, from 2020, on forms
    ''' 27Q or 27EQ, when called with the sender name "TxtPaymentAmt" and the section code is
    ''' neither of the two excluded codes; any other recipient type does nothing.
    ''' </summary>
    Sub Check194N2021CheckBoxes(ByVal SenderName As String)
        Select Case RecptType1
            Case "Individual", "HUF", "Non-Resident", "Non-Resident HUF"
                If gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And SenderName = "TxtPaymentAmt" Then
                    If cmbOtherSectionCode.Text <> "393(2)-17" And cmbOtherSectionCode.Text <> "392(7)--" Then
                        CheckBox2.Checked = False
                        CheckBox3.Checked = False
                    End If
                End If
        End Select
    End Sub
End Class
