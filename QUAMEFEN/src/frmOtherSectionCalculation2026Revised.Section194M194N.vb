' Works out the deduction rates on the other-section entry form for section codes 393(1)-6(ii),
' 393(3)-5.D(a), 393(3)-5.D(b) and 194NFT under forms 26Q and 27Q. Budget201926Q194M194NChange
' splits on the deductee PAN: a placeholder PAN puts fixed rates for these codes straight into the
' rate boxes, and any other PAN goes to CalSection194M194N. That method reads a rate row from the
' MasterOtherTaxRate query, passes its tax rate through GetCovid19Rates, and takes surcharge and
' cess from CalcSurECSHEC. Results land in the form's text boxes and in the shared fields dTxRate,
' dSurRate, dECessRate, dShecRate and dTaxRateCheck, while SelectOption1 and SelectOption2 hold
' the chosen rate option. Option Compare Text makes every string test here case-insensitive, so a
' typed "194nft" or "panapplied" still matches.
Option Compare Text
Imports QUAMEFEN.DataAccessLayer
Imports QUAMEFEN.DataAccessLayer.ClsDLDataManager
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.IO.Stream
Imports GenricClass
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.DataTable
Imports System.Net.Mail
Imports System.ServiceProcess
Imports System.Environment
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs up to three independent blocks, one for each form and section group, and each block
    ''' fills the Act rate boxes. A block whose form, year and section test fails changes nothing,
    ''' so outside these codes the boxes keep their previous values.
    ''' </summary>
    Private Sub CalSection194M194N()
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" And cmbOtherSectionCode.Text = "393(1)-6(ii)" Then
            ' Val reads only the leading number, so a blank or non-numeric amount counts as 0, and
            ' "60,00,000" stops at the comma and reads as 60. Both take the zero-rate branch, as
            ' does exactly 5000000.
            If Val(TxtPaymentAmt.Text) <= 5000000 Then '2020-21
                txtOtherRateTDSAct.Text = 0
                txtOtherRateSurchargeAct.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
                ' Only here are the Oth boxes copied from the Act boxes for all four rates; the
                ' table branch below copies only the TDS rate.
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
            Else
                ' In this branch the amount is already above 5000000, so option 2 is chosen unless
                ' the date test below replaces it.
                If Val(TxtPaymentAmt.Text) > 5000000 Then
                    SelectOption2 = 2
                Else
                    SelectOption2 = 1
                End If
                ' The option depends on DateTimePicker1, while the COVID rate lookup further down
                ' uses DateTimePicker2. Example: year 2025, an amount of 6000000 and a date of
                ' 15-Nov-2024 query option "2B"; year 2023 queries option 2.
                If gCurrentFinyear >= 2024 And DateTimePicker1.Value >= CDate("01-Oct-2024") Then
                    SelectOption2 = "2B"
                End If

                ' The query is keyed on section code, option and financial year, and only the
                ' first row that Read returns is used.
                Dim rs As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, gCurrentFinyear, "", "", False, ""))
                rs.Read()
                If rs.HasRows = True Then
                    dTxRate = rs("TaxRate")
                    dSurRate = rs("Surcharge")
                    dECessRate = rs("EducationCess")
                    dShecRate = rs("Shec")
                    dTaxRateCheck = rs("TaxRate")
                    txtOtherRateTDSAct.Text = rs("TaxRate")
                    ' Before each later field read, the reader is reopened with the same section
                    ' and option if it has been closed, using FinY as the year, and then read
                    ' again.
                    If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
                    ' GetCovid19Rates may adjust the table's TaxRate by section and date. The raw
                    ' TaxRate written just above is overwritten, so the box ends up showing the
                    ' adjusted rate.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    ' CalcSurECSHEC works from the rate now in the box and leaves its results in
                    ' OtherSC, OtherEC and OtherSHEC. Only the Act boxes receive them, so the Oth
                    ' surcharge and cess boxes keep whatever they held before.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' When no rate row exists, the Act boxes are zeroed but the shared rate fields
                    ' keep their earlier values.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                rs.Close()
            End If
        End If

        If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then
            ' A blank SelectOption1 falls back to option 1, which is all that applies for years
            ' before 2020.
            If SelectOption1 = "" Then SelectOption1 = 1 '2017-18

            If gCurrentFinyear >= 2020 Then
                ' For 2020 onward, the 194N3Preceeding box decides the option: checked queries
                ' option 2, unchecked queries option 1.
                If (chkBox194N3Preceeding.Checked = True) Then
                    SelectOption1 = 2 '2020-21
                ElseIf (chkBox194N3Preceeding.Checked = False) Then
                    SelectOption1 = 1 '2020-21
                Else
                    SelectOption1 = 1 '2017-18
                End If
            End If
            ' This block reads its row the same way as the block above, but keys the query on
            ' SelectOption1 instead of SelectOption2.
            Dim rs As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption1, gCurrentFinyear, "", "", False, ""))
            rs.Read()
            If rs.HasRows = True Then
                dTxRate = rs("TaxRate")
                dSurRate = rs("Surcharge")
                dECessRate = rs("EducationCess")
                dShecRate = rs("Shec")
                dTaxRateCheck = rs("TaxRate")
                txtOtherRateTDSAct.Text = rs("TaxRate")
                If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
                dTxRate = GetCovid19Rates(Convert.ToDouble(rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
                dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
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
            rs.Close()

        End If


        ' This block repeats the 26Q block for form 27Q with the same section codes, option rules
        ' and rate flow.
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "27Q" And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then
            If SelectOption1 = "" Then SelectOption1 = 1 '2017-18
            If SelectOption1 = "" Then SelectOption1 = 1 '2017-18

            If gCurrentFinyear >= 2020 Then
                If (chkBox194N3Preceeding.Checked = True) Then
                    SelectOption1 = 2 '2020-21
                ElseIf (chkBox194N3Preceeding.Checked = False) Then
                    SelectOption1 = 1 '2020-21
                Else
                    SelectOption1 = 1 '2017-18
                End If
            End If
            Dim rs As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption1, gCurrentFinyear, "", "", False, ""))
            rs.Read()
            If rs.HasRows = True Then
                dTxRate = rs("TaxRate")
                dSurRate = rs("Surcharge")
                dECessRate = rs("EducationCess")
                dShecRate = rs("Shec")
                dTaxRateCheck = rs("TaxRate")
                txtOtherRateTDSAct.Text = rs("TaxRate")
                If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
                dTxRate = GetCovid19Rates(Convert.ToDouble(rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
                dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If rs.IsClosed = True Then rs = getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : rs.Read()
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
            rs.Close()
        End If
    End Sub
    ''' <summary>
    ''' bPANValid stays True, so the test below is really asking whether the PAN text is one of the
    ''' three placeholder values.
    ''' </summary>
    Private Sub Budget201926Q194M194NChange()
        Dim bPANValid As Boolean = True
        ' bPanCheck is a shared field, so its value stays set after this call for any other code
        ' that reads it.
        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
            bPanCheck = True
        Else : bPanCheck = False
        End If
        If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") Then
            ' A real PAN gets table-driven rates from CalSection194M194N, and only a placeholder
            ' PAN takes the fixed rates below.
            If bPanCheck <> bPANValid Then
                CalSection194M194N()
            Else
                ' The code is trimmed here but not inside CalSection194M194N, so " 194NFT" matches
                ' this Select but none of that method's tests.
                Select Case cmbOtherSectionCode.Text.Trim
                    Case "393(1)-6(ii)" '2020-21
                        ' SetZeroTaxRateControl runs both before and after the rate is set, so
                        ' whatever it does also acts on the 0 or 20 just written.
                        SetZeroTaxRateControl()
                        ' This uses the same 5000000 threshold as the table path: 5000000 or less
                        ' gives 0, and 6000000 gives a fixed 20 in both TDS boxes.
                        If Val(TxtPaymentAmt.Text) <= 5000000 Then '2020-21
                            txtOtherRateTDSAct.Text = "0"
                            txtOtherRateTDSOth.Text = "0"
                        Else
                            txtOtherRateTDSAct.Text = 20
                            txtOtherRateTDSOth.Text = 20
                        End If
                        SetZeroTaxRateControl()
                    ' For the cash-withdrawal group the TDS rate is always 20 for a placeholder
                    ' PAN, whatever the amount or the preceding-years box.
                    Case "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                        txtOtherRateTDSAct.Text = 20
                        txtOtherRateTDSOth.Text = 20
                        SetZeroTaxRateControl()
                    ' Any other code under a placeholder PAN still goes through the table lookup.
                    Case Else
                        CalSection194M194N()
                End Select
            End If
        End If
    End Sub
    Private Sub cmbOtherSectionCode_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbOtherSectionCode.SelectedIndexChanged
        ' While a data-bound list is still binding, it can show a row's type name instead of its
        ' display text, and that text is skipped here.
        If cmbOtherSectionCode.Text = "System.Data.DataRowView" Then
            Exit Sub
        End If
        If gCurrentFinyear >= 2026 Then
            ' Mirroring by index lines up the right code only if both lists hold their items in
            ' the same order. BringToFront then shows the second list above this one.
            cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode.SelectedIndex
            cmbOtherSectionCode26.BringToFront()
        End If
    End Sub

End Class
