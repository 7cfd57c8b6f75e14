' Sets the Section 194A TDS, surcharge and cess rate fields on this form for Form 26Q returns
' after financial year 2017. A payment of up to 50000 with remark R gets all rates set to zero.
' Otherwise, when bPanCheck is False, the rates come from the MasterOtherTaxRate table and are
' adjusted by GetCovid19Rates. Option Compare Text makes the string tests case-insensitive, so a
' remark typed as "r" still counts as "R".
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.Themes
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.ClsGenricClass
Imports TelerikData.ClsTelerikData
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Imports System.Math
Imports System.IO.Compression
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub CheckRemarkRInSection194A()
        ' Val returns 0 for blank or non-numeric amount text, so an empty amount counts as within
        ' the limit. For example, 40000 with remark R zeroes every rate, while 60000 falls through
        ' to the table lookup.
        If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "R" And cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)" And Val(TxtPaymentAmt.Text) <= 50000 Then
            txtOtherRateTDSAct.Text = 0
            txtOtherRateSurchargeAct.Text = 0
            txtOtherRateECAct.Text = 0
            txtOtherRateSHECAct.Text = 0
            ' The Oth fields copy the zeroed Act values, so both rate sets stay in step.
            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
            txtOtherRateECOth.Text = txtOtherRateECAct.Text
            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
        Else
            ' When bPanCheck is True, no field is changed by this method.
            If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)" And bPanCheck = False Then

                Dim R As OleDbDataReader

                R = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                R.Read()
                ' HasRows is tested after Read, so a section with no master row takes the
                ' zero-rate branch below.
                If R.HasRows Then
                    dTxRate = R.Item("TaxRate")
                    dSurRate = R.Item("Surcharge")
                    dECessRate = R.Item("EducationCess")
                    dShecRate = R.Item("Shec")
                    dTaxRateCheck = R.Item("TaxRate")
                    txtOtherRateTDSAct.Text = R.Item("TaxRate")
                    ' If the reader has closed, a fresh one is opened on the same query and moved
                    ' to its first row before TaxRate is read again.
                    If R.IsClosed Then
                        R = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        R.Read()
                    End If
                    ' The stored table rate in dTxRate and dTaxRateCheck is replaced by the value
                    ' GetCovid19Rates returns for the section code and the DateTimePicker2 date.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(R.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If R.IsClosed Then
                        R = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        R.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(R.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If R.IsClosed Then
                        R = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        R.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(R.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If R.IsClosed Then
                        R = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        R.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text

                    ' CalcSurECSHEC sets OtherSC, OtherEC and OtherSHEC from the TDS rate, and
                    ' these are copied into the surcharge and cess fields next.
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
                ' Closes the reader on both the found and not-found paths.
                R.Close()
            End If
        End If
    End Sub


End Class
