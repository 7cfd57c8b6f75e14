' Sets the TDS rate and surcharge/cess text boxes on the other-section calculation form for form
' 27EQ once FinY is above 2016. Budget201727EQChange picks a rate from the section code and
' whether the deductee PAN box holds a placeholder value. It writes that rate to both the Act and
' Oth rate boxes. It then either calls SetZeroTaxRateControl, which writes the form-level
' OtherSC/OtherEC/OtherSHEC values into six boxes, or calls CalcSurECSHEC with the Act rate.
' Option Compare Text makes every string comparison here case-insensitive, so "pannotavbl" matches
' too.
Option Compare Text
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports DataAccessLayer
Imports TaxmanReports
Imports System.Data.SqlClient
Imports System.Windows

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Changes no field unless FinY is above 2016 and the current form code is "27EQ".
    ''' dTaxRateCheck is the base rate. Branches that need no surcharge calculation go through
    ''' SetZeroTaxRateControl, and the rest end in CalcSurECSHEC.
    ''' </summary>
    Private Sub Budget201727EQChange(ByVal dTaxRateCheck As Double)      'Budget 2017-18 Changes : Section : Deemed Dividend 2(22)(e) Changes in Act only Rate 30% : PAN Constraint : without PAN also rate is 20%.
        Dim bFlag As Boolean = True
        If FinY > 2016 And gCurrentFormCode = "27EQ" Then
            ' Any of these three placeholder values counts as a missing PAN and selects the Select
            ' Case branch. Any other text, including an empty box, takes the Else branch.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                ' bPanCheck is a form-level field, so this result stays visible to other members
                ' after the call.
                bPanCheck = True
            Else
                bPanCheck = False
            End If
            If bPanCheck = bFlag Then 'Checking PAN Constraint
                Select Case cmbOtherSectionCode.Text.Trim
                    Case "K" 'Entity allocating Capital Gains to its investors [94
                        SetZeroTaxRateControl()
                    Case "1075", "1076", "1077", "1078", "1079", "1080", "1081", "1082", "1083", "1084", "1085" 'Manufacturing Entity Pension Fund/GCC
                        ' Val turns text that does not start with a number into 0, which falls
                        ' under the threshold. Example: a payment of 1000000 gives rate 0, and
                        ' 1000001 gives rate 5.
                        If Val(TxtPaymentAmt.Text) <= 1000000 Then
                            txtOtherRateTDSAct.Text = "0"
                            txtOtherRateTDSOth.Text = "0"
                        Else
                            ' The integer is converted implicitly to the text "5".
                            txtOtherRateTDSAct.Text = 5
                            txtOtherRateTDSOth.Text = 5
                        End If
                        SetZeroTaxRateControl()
                    Case "M" 'Indian Companies
                        If Val(TxtPaymentAmt.Text) <= 200000 Then
                            txtOtherRateTDSAct.Text = "0"
                            txtOtherRateTDSOth.Text = "0"
                        Else
                            txtOtherRateTDSAct.Text = 5
                            txtOtherRateTDSOth.Text = 5
                        End If
                        SetZeroTaxRateControl()
                    Case "1068", "1073", "1090", "1091", "1092", "1074", "N"  '1068 IFSC Units 197 : 1073 finance acts 172 : 1090 1091 Retirement POS 192A 
                        txtOtherRateTDSAct.Text = 5
                        txtOtherRateTDSOth.Text = 5
                        SetZeroTaxRateControl()
                    Case "1070", "1071", "1072", "1069"
                        'Changes in NRI Tax Rate  Finance Act 2020
                        If gCurrentFinyear >= 2020 Then
                            txtOtherRateTDSAct.Text = 5
                            txtOtherRateTDSOth.Text = 5
                        Else
                            txtOtherRateTDSAct.Text = dTaxRateCheck * 2
                            txtOtherRateTDSOth.Text = dTaxRateCheck * 2
                        End If

                        ' The rate is read back from the Act box, so CalcSurECSHEC works on the
                        ' value just written.
                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                    Case "1088", "1089"     'Finance Act 2021 Changes in Section 194LC
                        ' Both the finyear test and the date test must pass to get 20. Otherwise
                        ' the rate is 10.
                        If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2021" Then
                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20
                        Else
                            txtOtherRateTDSAct.Text = 10
                            txtOtherRateTDSOth.Text = 10
                        End If
                        SetZeroTaxRateControl()
                    Case "1086"     'Finance Act 2021 Changes in Section 194LBC
                        txtOtherRateTDSAct.Text = 5
                        txtOtherRateTDSOth.Text = 5
                        SetZeroTaxRateControl()
                    Case "R"         ' Code Removed from dta_tds_lookup.
                        txtOtherRateTDSAct.Text = 1
                        txtOtherRateTDSOth.Text = 1
                        SetZeroTaxRateControl()
                    Case Else
                        txtOtherRateTDSAct.Text = dTaxRateCheck
                        txtOtherRateTDSOth.Text = dTaxRateCheck

                        CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                End Select
            Else
                ' With a valid-looking PAN, "K" leaves both rate boxes as they were, but still
                ' reaches CalcSurECSHEC below with the existing Act text.
                If cmbOtherSectionCode.Text.Trim = "K" Then
                ElseIf cmbOtherSectionCode.Text.Trim = "1075" Or cmbOtherSectionCode.Text.Trim = "1076" _
                Or cmbOtherSectionCode.Text.Trim = "1077" Or cmbOtherSectionCode.Text.Trim = "1078" _
                Or cmbOtherSectionCode.Text.Trim = "1079" Or cmbOtherSectionCode.Text.Trim = "1080" _
                Or cmbOtherSectionCode.Text.Trim = "1081" Or cmbOtherSectionCode.Text.Trim = "1082" _
                Or cmbOtherSectionCode.Text.Trim = "1083" Or cmbOtherSectionCode.Text.Trim = "1084" Or cmbOtherSectionCode.Text.Trim = "1085" Then
                    ' The thresholds match the missing-PAN branch, but above them the base rate is
                    ' used instead of 5.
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
                ' Every path where the PAN is present ends here, so surcharge and cess are
                ' computed and never zeroed through SetZeroTaxRateControl.
                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets OtherSC, OtherEC and OtherSHEC to "0" when finyear is below 2025 or when the section
    ''' code is one of the two listed. From finyear 2025 on, other codes are zeroed only when the
    ''' form is 27EQ and the selected deductee's PermanentEstablishment is "N". In every other case
    ''' the fields keep their earlier values, which are then copied out unchanged.
    ''' </summary>
    Private Sub SetZeroTaxRateControl()
        If gCurrentFinyear >= 2025 Then 'Condition given as per Salary Applicablity 20-02-2026
            If cmbOtherSectionCode.Text <> "394(1)-7.D(a)" And cmbOtherSectionCode.Text <> "394(1)-8.D(a)" Then
                If dttempDed.Rows.Count > 0 Then
                    ' The filter is built by concatenating the selected deductee code, and only
                    ' the first matching row is read. With no table rows or no match, nothing is
                    ' zeroed.
                    Dim drcheck As DataRow() = dttempDed.Select("[DeducteeID]='" & CboDeducteeCode.SelectedValue & "'")
                    If drcheck.Count > 0 Then
                        If gCurrentFormCode = "27EQ" And drcheck(0)("PermanentEstablishment").ToString = "N" Then 'Permannet Establishment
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
        ' The Oth and Act boxes get the same three values, so the two sets always agree after this
        ' call.
        txtOtherRateSurchargeOth.Text = OtherSC
        txtOtherRateECOth.Text = OtherEC
        txtOtherRateSHECOth.Text = OtherSHEC
        txtOtherRateSurchargeAct.Text = OtherSC
        txtOtherRateECAct.Text = OtherEC
        txtOtherRateSHECAct.Text = OtherSHEC

    End Sub

    ''' <summary>
    ''' Unchecks CheckBox2 and CheckBox3 only when the caller passes "TxtPaymentAmt" as SenderName.
    ''' The recipient type must also be one of the four listed, finyear at least 2020, the form 27Q
    ''' or 27EQ, and the section code neither of the two excluded. Any other sender or recipient
    ''' type leaves both boxes as they are.
    ''' </summary>
    Sub Check194N2021CheckBoxes(ByVal SenderName As String)
        Select Case RecptType1
            Case "Individual", "HUF", "Non-Resident", "Non-Resident HUF"
                If gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And SenderName = "TxtPaymentAmt" And (cmbOtherSectionCode.Text <> "393(2)-17" And cmbOtherSectionCode.Text <> "392(7)--") Then
                    CheckBox2.Checked = False
                    CheckBox3.Checked = False
                End If
        End Select
    End Sub
End Class
