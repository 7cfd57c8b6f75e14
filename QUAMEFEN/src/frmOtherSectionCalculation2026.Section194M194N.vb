' Sets the TDS, surcharge and cess rate boxes of the other-section entry form for certain section
' codes under forms 26Q and 27Q, taking rates from the MasterOtherTaxRate table or from fixed
' values. Budget201926Q194M194NChange is the entry point: when the PAN box holds a placeholder it
' sets fixed rates, and otherwise it calls CalSection194M194N. That method picks a rate option,
' queries the table, passes the rate through GetCovid19Rates and gets surcharge and cess from
' CalcSurECSHEC. Results go both to form-level fields such as dTxRate and dSurRate and to the Act
' and Oth text boxes. Option Compare Text makes every string test here case-insensitive, including
' section codes and PAN placeholders.
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' At most one of the three blocks runs per call. The first needs section 393(1)-6(ii) on 26Q,
    ''' and the other two need the 393(3)-5.D or 194NFT codes on 26Q and on 27Q. Any other form and
    ''' section leaves every field unchanged.
    ''' </summary>
    Private Sub CalSection194M194N()
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" And cmbOtherSectionCode.Text = "393(1)-6(ii)" Then
            ' Payments up to and including 5,000,000 carry no deduction: 5000000 gives all zeros,
            ' while 5000001 goes to the table lookup. Val returns 0 for blank or non-numeric text,
            ' so an empty amount also lands here.
            If Val(TxtPaymentAmt.Text) <= 5000000 Then
                txtOtherRateTDSAct.Text = 0
                txtOtherRateSurchargeAct.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
                ' The Oth boxes are copied from Act so both sets show zero.
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
            Else
                ' Inside this Else the amount is already above the limit, so option 2 is what gets
                ' set.
                If Val(TxtPaymentAmt.Text) > 5000000 Then
                    SelectOption2 = 2
                Else
                    SelectOption2 = 1
                End If

                ' From financial year 2024, a date on or after 1 October 2024 in DateTimePicker1
                ' replaces option 2 with "2B". For example, year 2025 with a November 2024 date
                ' queries option "2B".
                If gCurrentFinyear >= 2024 And DateTimePicker1.Value >= "01-Oct-2024" Then
                    SelectOption2 = "2B"
                End If
                Dim DtpoTaxRate As OleDbDataReader
                Dim StrTaxRate As String
                ' The lookup key is section code, rate option and current financial year.
                StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, gCurrentFinyear, "", "", False, "")
                DtpoTaxRate = getDataReader(StrTaxRate)
                ' Read moves to the first row. HasRows then tells whether the table has a rate for
                ' this key, and the column reads below take that first row.
                DtpoTaxRate.Read()
                If DtpoTaxRate.HasRows Then
                    ' Raw table values are stored first. dTxRate, dTaxRateCheck and the TDS box
                    ' are then overwritten with GetCovid19Rates results, while the surcharge and
                    ' cess rate fields keep the table values.
                    dTxRate = DtpoTaxRate("TaxRate")
                    dSurRate = DtpoTaxRate("Surcharge")
                    dECessRate = DtpoTaxRate("EducationCess")
                    dShecRate = DtpoTaxRate("Shec")
                    dTaxRateCheck = DtpoTaxRate("TaxRate")
                    txtOtherRateTDSAct.Text = DtpoTaxRate("TaxRate")
                    ' If the reader has been closed before the next read, the query is rebuilt
                    ' with FinY instead of gCurrentFinyear and read again, so the following
                    ' TaxRate read has a current row. The same check repeats before each later
                    ' read.
                    If DtpoTaxRate.IsClosed Then
                        StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                        DtpoTaxRate = getDataReader(StrTaxRate)
                        DtpoTaxRate.Read()
                    End If
                    ' GetCovid19Rates gets the table rate, the section code and DateTimePicker2's
                    ' date, not the DateTimePicker1 date used to choose the option.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(DtpoTaxRate("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DtpoTaxRate.IsClosed Then
                        StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                        DtpoTaxRate = getDataReader(StrTaxRate)
                        DtpoTaxRate.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DtpoTaxRate("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DtpoTaxRate.IsClosed Then
                        StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                        DtpoTaxRate = getDataReader(StrTaxRate)
                        DtpoTaxRate.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DtpoTaxRate("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DtpoTaxRate.IsClosed Then
                        StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                        DtpoTaxRate = getDataReader(StrTaxRate)
                        DtpoTaxRate.Read()
                    End If
                    ' The Oth TDS box takes the adjusted Act rate before surcharge and cess are
                    ' worked out.
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    ' OtherSC, OtherEC and OtherSHEC are read right after this call with the final
                    ' TDS rate. So the call must follow the last TDS assignment and come before
                    ' the three boxes are filled.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no table row, only the Act boxes are zeroed; the Oth boxes keep
                    ' whatever they held.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If

                ' The reader is closed on both the row and no-row paths.
                DtpoTaxRate.Close()
            End If
        End If

        'Source code added for brought forward issue (Tax Rate will be taken from Master table)
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then 'Condition modified for Section Other 194N
            Dim DtpoTaxRate As OleDbDataReader
            Dim StrTaxRate As String
            ' An empty option defaults to 1.
            If (SelectOption1 = "") Then
                SelectOption1 = 1
            End If
            ' Before 2020 the option stays as it was, which is 1 if it was empty. From 2020 the
            ' preceding-years check box decides: checked gives 2, unchecked gives 1. For example,
            ' 2021 with the box checked queries option 2.
            If gCurrentFinyear < 2020 Then
            ElseIf chkBox194N3Preceeding.Checked = True Then
                SelectOption1 = 2
            ElseIf chkBox194N3Preceeding.Checked = False Then
                SelectOption1 = 1
            Else
                SelectOption1 = 1
            End If

            ' This query uses SelectOption1, unlike the first block.
            StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption1, gCurrentFinyear, "", "", False, "")
            DtpoTaxRate = getDataReader(StrTaxRate)
            DtpoTaxRate.Read()
            If DtpoTaxRate.HasRows Then
                dTxRate = DtpoTaxRate("TaxRate")
                dSurRate = DtpoTaxRate("Surcharge")
                dECessRate = DtpoTaxRate("EducationCess")
                dShecRate = DtpoTaxRate("Shec")
                dTaxRateCheck = DtpoTaxRate("TaxRate")
                txtOtherRateTDSAct.Text = DtpoTaxRate("TaxRate")
                ' The reopen steps here follow the first block's pattern line for line.
                If DtpoTaxRate.IsClosed Then
                    StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    DtpoTaxRate = getDataReader(StrTaxRate)
                    DtpoTaxRate.Read()
                End If
                dTxRate = GetCovid19Rates(Convert.ToDouble(DtpoTaxRate("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If DtpoTaxRate.IsClosed Then
                    StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    DtpoTaxRate = getDataReader(StrTaxRate)
                    DtpoTaxRate.Read()
                End If
                dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DtpoTaxRate("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If DtpoTaxRate.IsClosed Then
                    StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    DtpoTaxRate = getDataReader(StrTaxRate)
                    DtpoTaxRate.Read()
                End If
                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DtpoTaxRate("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If DtpoTaxRate.IsClosed Then
                    StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    DtpoTaxRate = getDataReader(StrTaxRate)
                    DtpoTaxRate.Read()
                End If
                ' The results are handled the same way as in the first block: copy to Oth, then
                ' fill surcharge and cess from CalcSurECSHEC.
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                txtOtherRateSurchargeAct.Text = OtherSC
                txtOtherRateECAct.Text = OtherEC
                txtOtherRateSHECAct.Text = OtherSHEC
            Else
                txtOtherRateTDSAct.Text = 0
                txtOtherRateSurchargeAct.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
            End If

            DtpoTaxRate.Close()
        End If

        ' For 27Q the same section codes, option rules and table lookup apply as in the 26Q block
        ' above.
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "27Q" And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then 'Condition modified for Section Other 194N
            If (SelectOption1 = "") Then
                SelectOption1 = 1
            End If
            Dim DtpoTaxRate As OleDbDataReader
            Dim StrTaxRate As String
            If (SelectOption1 = "") Then
                SelectOption1 = 1
            End If
            ' The option is left alone before 2020; from 2020 the check box picks 2 or 1.
            If gCurrentFinyear < 2020 Then
            ElseIf chkBox194N3Preceeding.Checked = True Then
                SelectOption1 = 2
            ElseIf chkBox194N3Preceeding.Checked = False Then
                SelectOption1 = 1
            Else
                SelectOption1 = 1
            End If

            StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption1, gCurrentFinyear, "", "", False, "")
            DtpoTaxRate = getDataReader(StrTaxRate)
            DtpoTaxRate.Read()
            If DtpoTaxRate.HasRows Then
                dTxRate = DtpoTaxRate("TaxRate")
                dSurRate = DtpoTaxRate("Surcharge")
                dECessRate = DtpoTaxRate("EducationCess")
                dShecRate = DtpoTaxRate("Shec")
                dTaxRateCheck = DtpoTaxRate("TaxRate")
                txtOtherRateTDSAct.Text = DtpoTaxRate("TaxRate")
                If DtpoTaxRate.IsClosed Then
                    StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    DtpoTaxRate = getDataReader(StrTaxRate)
                    DtpoTaxRate.Read()
                End If
                dTxRate = GetCovid19Rates(Convert.ToDouble(DtpoTaxRate("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If DtpoTaxRate.IsClosed Then
                    StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    DtpoTaxRate = getDataReader(StrTaxRate)
                    DtpoTaxRate.Read()
                End If
                dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DtpoTaxRate("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If DtpoTaxRate.IsClosed Then
                    StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    DtpoTaxRate = getDataReader(StrTaxRate)
                    DtpoTaxRate.Read()
                End If
                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DtpoTaxRate("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If DtpoTaxRate.IsClosed Then
                    StrTaxRate = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    DtpoTaxRate = getDataReader(StrTaxRate)
                    DtpoTaxRate.Read()
                End If
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                txtOtherRateSurchargeAct.Text = OtherSC
                txtOtherRateECAct.Text = OtherEC
                txtOtherRateSHECAct.Text = OtherSHEC
            Else
                txtOtherRateTDSAct.Text = 0
                txtOtherRateSurchargeAct.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
            End If

            DtpoTaxRate.Close()
        End If

    End Sub

    ''' <summary>
    ''' Acts only for forms 26Q and 27Q. bflag is always True, so the branch below simply tests
    ''' whether the PAN box holds one of the three placeholders.
    ''' </summary>
    Private Sub Budget201926Q194M194NChange()
        Dim bflag As Boolean
        bflag = True
        ' Any other PAN text, including an empty one, counts as a real PAN and goes to the table
        ' lookup.
        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
            bPanCheck = True
        Else
            bPanCheck = False
        End If
        If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") Then
            If bPanCheck = bflag Then
                ' The code is trimmed here, but CalSection194M194N compares the untrimmed text. A
                ' code with stray spaces therefore matches these cases, but in the fallthrough it
                ' matches none of that method's blocks.
                Select Case cmbOtherSectionCode.Text.Trim()
                    Case "393(1)-6(ii)"
                        SetZeroTaxRateControl()
                        ' This uses the same limit as the table path: 5000000 gives 0, and 5000001
                        ' gives 20 in both the Act and Oth boxes.
                        If Val(TxtPaymentAmt.Text) <= 5000000 Then
                            txtOtherRateTDSAct.Text = "0"
                            txtOtherRateTDSOth.Text = "0"
                        Else
                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20
                        End If
                        SetZeroTaxRateControl()
                    ' These sections get a flat 20 with a placeholder PAN, with no payment limit
                    ' and no table lookup.
                    Case "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                        txtOtherRateTDSAct.Text = 20
                        txtOtherRateTDSOth.Text = 20
                        SetZeroTaxRateControl()
                    ' Other section codes with a placeholder PAN still go through the table
                    ' lookup.
                    Case Else
                        CalSection194M194N()
                End Select
            Else
                ' With a real PAN, rates always come from CalSection194M194N.
                CalSection194M194N()
            End If
        End If
    End Sub

    Private Sub cmbOtherSectionCode_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbOtherSectionCode.SelectedIndexChanged
        ' While a bound combo is being filled, its Text can show the item object's type name
        ' instead of a section code; this guard skips that state.
        If cmbOtherSectionCode.Text = "System.Data.DataRowView" Then Exit Sub

        ' From 2026, the second combo is set to the same index and brought on top so it is the one
        ' shown. This relies on both lists holding the sections in the same order.
        If gCurrentFinyear >= 2026 Then
            cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode.SelectedIndex
            cmbOtherSectionCode26.BringToFront()
        End If

    End Sub
End Class
