' Sets the tax-rate text boxes for section 194A entries on form 26Q after 2017, using zero rates
' for remark R payments up to 50000 and otherwise table rates adjusted by date. Option Compare
' Text makes every string test here case-insensitive, so "r" or "194a" match too. The method
' writes the shared rate fields that later surcharge and cess steps read.
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Control Procedures"

    Private Sub CheckRemarkRInSection194A()
        ' VB's And evaluates every condition. Val gives 0 for empty or non-numeric text, so a
        ' blank amount counts as within the limit. For example, 50000 qualifies and 50000.01 falls
        ' to the table-rate branch.
        If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "R" And cmbOtherSectionCode.Text = "194A" And Val(Me.TxtPaymentAmt.Text) <= 50000 Then
            Me.txtOtherRateTDSAct.Text = 0
            Me.txtOtherRateSurchargeAct.Text = 0
            Me.txtOtherRateECAct.Text = 0
            Me.txtOtherRateSHECAct.Text = 0
            ' The "Oth" boxes mirror the zeroed "Act" boxes, so both rate sets read 0.
            Me.txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
            Me.txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
            Me.txtOtherRateECOth.Text = txtOtherRateECAct.Text
            Me.txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
        Else
            ' This branch needs bPanCheck to be False and no longer depends on the remark or the
            ' amount. If neither branch matches, the boxes keep their current values.
            If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And cmbOtherSectionCode.Text = "194A" And bPanCheck = False Then
                Dim myReader As OleDb.OleDbDataReader
                myReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                ' The query's first row is read before HasRows is tested, so only that row is
                ' used.
                Call myReader.Read()
                If myReader.HasRows Then
                    ' The raw rates are kept in the form fields. dTxRate and dTaxRateCheck are
                    ' replaced below by the date-adjusted rate.
                    dTxRate = myReader.Item("TaxRate")
                    dSurRate = myReader.Item("Surcharge")
                    dECessRate = myReader.Item("EducationCess")
                    dShecRate = myReader.Item("Shec")
                    dTaxRateCheck = myReader.Item("TaxRate")
                    Me.txtOtherRateTDSAct.Text = myReader.Item("TaxRate")

                    ' Before each read of TaxRate, a closed reader is reopened with the same query
                    ' and moved to its first row.
                    If myReader.IsClosed Then
                        myReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        myReader.Read()
                    End If

                    dTxRate = GetCovid19Rates(Convert.ToDouble(myReader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If myReader.IsClosed Then
                        myReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        myReader.Read()
                    End If

                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(myReader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If myReader.IsClosed Then
                        myReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        myReader.Read()
                    End If

                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(myReader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If myReader.IsClosed Then
                        myReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        myReader.Read()
                    End If

                    Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                    ' Surcharge and both cess rates come from the adjusted TDS rate through
                    ' OtherSC, OtherEC and OtherSHEC.
                    Call CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text))
                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no matching rate row, only the "Act" boxes are zeroed.
                    Me.txtOtherRateTDSAct.Text = 0
                    Me.txtOtherRateSurchargeAct.Text = 0
                    Me.txtOtherRateECAct.Text = 0
                    Me.txtOtherRateSHECAct.Text = 0
                End If
                myReader.Close()
            End If
        End If
    End Sub

#End Region

End Class
