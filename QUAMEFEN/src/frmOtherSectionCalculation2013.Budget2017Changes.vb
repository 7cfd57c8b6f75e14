' Sets the tax rate, surcharge and cess boxes of this calculation form for form 27EQ from
' financial year 2017 on. Budget201727EQChange picks a rate for each section code from the PAN
' text and the payment amount, and writes it to both the Act and Oth rate boxes. It then either
' clears surcharge and cess through SetZeroTaxRateControl or recalculates them through
' CalcSurECSHEC from the Act rate. SetZeroTaxRateControl shares the OtherSC, OtherEC and OtherSHEC
' fields with the rest of the class. Option Compare Text makes every string test here
' case-insensitive, including Select Case.
Option Compare Text
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Budget201727EQChange(ByVal dTaxRateCheck As Double)
        Dim DeducteePANCheck As Boolean = True
        ' Nothing runs unless both conditions hold, so for other forms or years every box keeps
        ' its current value. bPanCheck is a class-level flag, so its result stays visible to other
        ' code after this call.
        If FinY > 2016 And gCurrentFormCode = "27EQ" Then
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then

                bPanCheck = True

            Else
                bPanCheck = False
            End If
            ' DeducteePANCheck is always True, so this branch runs exactly when the PAN text is
            ' one of the three placeholders above. Any other PAN text takes the Else branch.
            If bPanCheck = DeducteePANCheck Then

                Select Case cmbOtherSectionCode.Text.Trim
                    Case "K"
                        SetZeroTaxRateControl()
                    ' The threshold is inclusive: 1,000,000 gives 0 and 1,000,001 gives 5. Val
                    ' returns 0 for a blank amount, so a blank payment also gets 0. Surcharge and
                    ' cess are cleared whatever the rate.
                    Case "L", "MA", "MB", "MC", "MD", "ME", "MF", "MG", "MH", "MI", "MJ"
                        '9.1.20
                        If Val(TxtPaymentAmt.Text) <= 1000000 Then
                            txtOtherRateTDSAct.Text = "0"
                            txtOtherRateTDSOth.Text = "0"
                        Else
                            ' The number is converted to the text "5" on assignment.
                            txtOtherRateTDSAct.Text = 5
                            txtOtherRateTDSOth.Text = 5
                        End If
                        SetZeroTaxRateControl() '3.5.21
                    Case "M"
                        ' Same rule with a lower limit: 200,000 gives 0 and 200,001 gives 5.
                        If Val(TxtPaymentAmt.Text) <= 200000 Then
                            txtOtherRateTDSAct.Text = "0"
                            txtOtherRateTDSOth.Text = "0"
                        Else
                            txtOtherRateTDSAct.Text = 5
                            txtOtherRateTDSOth.Text = 5
                        End If
                        SetZeroTaxRateControl() '3.5.21
                    Case "A", "E", "F", "G", "H", "J", "N"
                        txtOtherRateTDSAct.Text = 5
                        txtOtherRateTDSOth.Text = 5
                        SetZeroTaxRateControl()
                    Case "B", "C", "D", "I"
                        ' From 2020 the rate is a flat 5. Before that the passed rate is doubled,
                        ' so 1 becomes 2. Unlike most cases, surcharge and cess are recalculated
                        ' from this rate instead of being cleared.
                        If gCurrentFinyear >= 2020 Then
                            txtOtherRateTDSAct.Text = 5
                            txtOtherRateTDSOth.Text = 5
                        Else
                            txtOtherRateTDSAct.Text = (dTaxRateCheck * 2)
                            txtOtherRateTDSOth.Text = (dTaxRateCheck * 2)
                        End If
                        Call CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    Case "O", "P"
                        ' The string literal is converted to a Date for this comparison. Only
                        ' payments dated on or after it, in year 2023 or later, get 20; all others
                        ' get 10.
                        If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= ("01/July/2021") Then
                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20
                        Else
                            txtOtherRateTDSAct.Text = 10
                            txtOtherRateTDSOth.Text = 10
                        End If
                        SetZeroTaxRateControl()
                    Case "Q"
                        txtOtherRateTDSAct.Text = 5
                        txtOtherRateTDSOth.Text = 5
                        SetZeroTaxRateControl()
                    Case "R"
                        txtOtherRateTDSAct.Text = 1
                        txtOtherRateTDSOth.Text = 1
                        SetZeroTaxRateControl()
                    ' Unlisted codes keep the passed rate unchanged and have surcharge and cess
                    ' recalculated.
                    Case Else
                        txtOtherRateTDSAct.Text = dTaxRateCheck
                        txtOtherRateTDSOth.Text = dTaxRateCheck
                        Call CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                End Select
            Else

                ' With any other PAN text, code K leaves the rate boxes untouched, but
                ' CalcSurECSHEC below still runs on whatever the Act box holds.
                If cmbOtherSectionCode.Text.Trim = "K" Then

                ElseIf cmbOtherSectionCode.Text.Trim = "L" Or cmbOtherSectionCode.Text.Trim = "MA" Or cmbOtherSectionCode.Text.Trim = "MB" Or cmbOtherSectionCode.Text.Trim = "MC" Or cmbOtherSectionCode.Text.Trim = "MD" Or cmbOtherSectionCode.Text.Trim = "ME" Or cmbOtherSectionCode.Text.Trim = "MF" Or cmbOtherSectionCode.Text.Trim = "MG" Or cmbOtherSectionCode.Text.Trim = "MH" Or cmbOtherSectionCode.Text.Trim = "MI" Or cmbOtherSectionCode.Text.Trim = "MJ" Then
                    ' Same inclusive threshold as above, but larger amounts get the passed rate
                    ' instead of 5. For example, 1,500,000 with dTaxRateCheck 2 gives 2.
                    If Val(TxtPaymentAmt.Text) <= 1000000 Then
                        txtOtherRateTDSAct.Text = "0"
                        txtOtherRateTDSOth.Text = "0"
                    Else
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
                ElseIf cmbOtherSectionCode.Text.Trim = "O" Then
                    ' O, R and every remaining code get the passed rate unchanged.
                    txtOtherRateTDSAct.Text = dTaxRateCheck
                    txtOtherRateTDSOth.Text = dTaxRateCheck
                ElseIf cmbOtherSectionCode.Text.Trim = "R" Then
                    txtOtherRateTDSAct.Text = dTaxRateCheck
                    txtOtherRateTDSOth.Text = dTaxRateCheck
                Else
                    txtOtherRateTDSAct.Text = dTaxRateCheck
                    txtOtherRateTDSOth.Text = dTaxRateCheck
                End If

                ' Runs for every code in this branch, so surcharge and cess are recalculated here
                ' rather than cleared.
                Call CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the surcharge and cess values only under the conditions below, then always copies
    ''' OtherSC, OtherEC and OtherSHEC into both the Oth and Act boxes. When nothing is cleared,
    ''' whatever values those fields already hold are written out.
    ''' </summary>
    Private Sub SetZeroTaxRateControl()
        ' Before 2025 every section code is cleared. From 2025, codes O and Q are still cleared.
        ' Other codes are cleared only for a 27EQ deductee whose PermanentEstablishment is N.
        If gCurrentFinyear < 2025 Then
            OtherSC = "0"
            OtherEC = "0"
            OtherSHEC = "0"
        ElseIf Not (cmbOtherSectionCode.Text = "O" Or cmbOtherSectionCode.Text = "Q") Then
            If dttempDed.Rows.Count > 0 Then
                ' Finds the selected deductee by DeducteeID and reads only the first matching row.
                ' With no match, the fields are left as they are.
                Dim dr() As DataRow = dttempDed.Select("[DeducteeID]='" & CboDeducteeCode.SelectedValue & "'")
                If dr.Count > 0 Then
                    '24.12.2020
                    If gCurrentFormCode = "27EQ" And dr(0).Item("PermanentEstablishment").ToString = "N" Then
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
        '29.9.2018
        txtOtherRateSurchargeOth.Text() = OtherSC

        '29.9.2018
        txtOtherRateECOth.Text() = OtherEC

        txtOtherRateSHECOth.Text() = OtherSHEC


        ' The Act boxes receive the same values as the Oth boxes, so both sets agree after this
        ' call.
        txtOtherRateSurchargeAct.Text() = OtherSC


        txtOtherRateECAct.Text() = OtherEC

        txtOtherRateSHECAct.Text() = OtherSHEC

    End Sub

    ''' <summary>
    ''' Unchecks CheckBox2 and CheckBox3 only when the caller is the payment amount box. This
    ''' applies to individual, HUF and non-resident recipients on forms 27Q and 27EQ from 2020,
    ''' except sections 195 and 192A. SenderName must be the control's name as text. Any other
    ''' recipient type or sender leaves both boxes unchanged.
    ''' </summary>
    Public Sub Check194N2021CheckBoxes(ByVal SenderName As String)
        Select Case RecptType1
            Case "Individual", "HUF", "Non-Resident", "Non-Resident HUF"

                If gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And (SenderName = "TxtPaymentAmt") And cmbOtherSectionCode.Text <> "195" And cmbOtherSectionCode.Text <> "192A" Then
                    CheckBox2.Checked = False
                    CheckBox3.Checked = False
                End If
        End Select
    End Sub
End Class
