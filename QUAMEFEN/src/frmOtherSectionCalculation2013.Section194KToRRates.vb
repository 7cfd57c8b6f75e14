' Fills the rate boxes on the other-section TDS form for sections 194K, 194O, 194Q and 194R/194RP,
' and each routine acts only when the section combo holds its own code. A deductee PAN marked as
' not available, invalid or applied gets a flat rate without any lookup. Otherwise a
' MasterOtherTaxRate row is fetched by section, the SelectOption2 key and FinY, its tax rate is
' adjusted by GetCovid19Rates for the DateTimePicker2 date, and CalcSurECSHEC derives the
' surcharge and cess figures. With Option Compare Text, every string test here ignores case, so
' "194k" or "pannotavbl" also match.
Option Compare Text

Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles


#Region "Section194KRates"
    ''' <summary>
    ''' Runs only for 194K and picks the rate row by payment size, so TxtPaymentAmt must be filled
    ''' before this is called.
    ''' </summary>
    Public Sub Section194KRates()
        If cmbOtherSectionCode.Text = "194K" Then

            ' The three PAN placeholder values bypass the rate table entirely: both TDS boxes get
            ' 20 and no reader is opened, so this path needs no Close.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then

                txtOtherRateTDSAct.Text = 20
                txtOtherRateTDSOth.Text = 20
                SetZeroTaxRateControl()
            Else
                ' Val reads leading digits and gives 0 for empty or non-numeric text, so a blank
                ' amount falls to option 1. For example, 5000000 is not above the threshold and
                ' selects 1, while 5000001 selects 2.
                If Val(TxtPaymentAmt.Text) > 5000000 Then
                    SelectOption2 = 2
                Else
                    SelectOption2 = 1
                End If

                ' The query key combines the section text, SelectOption2 and FinY. Only the first
                ' row is read, and HasRows rather than the return value of Read decides the branch
                ' below.
                Dim drTaxRate As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                drTaxRate.Read()

                If drTaxRate.HasRows Then
                    ' These raw table values are kept in form-level fields that other routines
                    ' read. dTxRate and dTaxRateCheck are overwritten further down with the
                    ' adjusted rate.
                    dTxRate = drTaxRate.Item("TaxRate")
                    dSurRate = drTaxRate.Item("Surcharge")
                    dECessRate = drTaxRate.Item("EducationCess")
                    dShecRate = drTaxRate.Item("Shec")

                    dTaxRateCheck = drTaxRate.Item("TaxRate")
                    txtOtherRateTDSAct.Text = drTaxRate.Item("TaxRate")
                    ' If the reader has been closed by this point, the same query is run again and
                    ' its first row read, so the next Item call has a current row. The same check
                    ' repeats before each later access.
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    ' GetCovid19Rates receives the table rate, the section code and the
                    ' DateTimePicker2 date. Its result replaces the raw rate in dTxRate,
                    ' dTaxRateCheck and the act box, so all three end up equal.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), (cmbOtherSectionCode.Text), DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), (cmbOtherSectionCode.Text), DateTimePicker2.Value)

                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), (cmbOtherSectionCode.Text), DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    ' The other-rate box mirrors the adjusted act rate, not the raw table value.
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text

                    ' CalcSurECSHEC is fed the adjusted rate and leaves its figures in OtherSC,
                    ' OtherEC and OtherSHEC, which are copied into the boxes straight after, so
                    ' the call must come first.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' When no row matches the key, all five rate boxes are set to zero instead of
                    ' keeping values from an earlier section.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0

                End If
                ' Closes whichever reader is current, including one reopened above, on both the
                ' found and not-found paths.
                drTaxRate.Close()
            End If
        End If

    End Sub

#End Region

#Region "Section194ORates"
    ''' <summary>
    ''' Follows the same lookup flow as 194K, but the rate key comes from the recipient type and the
    ''' transaction date instead of the payment amount.
    ''' </summary>
    Public Sub Section194ORates()
        If cmbOtherSectionCode.Text = "194O" Then

            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then

                ' The no-PAN fallback here is 5, not the 20 used for 194K and 194R.
                txtOtherRateTDSAct.Text = 5
                txtOtherRateTDSOth.Text = 5
                SetZeroTaxRateControl()
            Else
                ' Every branch of this Select, including both arms of the amount test, sets option
                ' 1, so RecptType1 and TxtPaymentAmt leave the key unchanged as written.
                Select Case RecptType1
                    Case "Individual", "HUF"
                        If Val(TxtPaymentAmt.Text) > 0 Then
                            SelectOption2 = 1
                        Else
                            SelectOption2 = 1
                        End If
                    Case Else
                        SelectOption2 = 1

                End Select

                ' VB converts the string literal to a Date using the current culture's format
                ' before comparing; on or after that date the key becomes "1B". This test reads
                ' DateTimePicker1, while the rate adjustment below reads DateTimePicker2.
                If DateTimePicker1.Value >= "01/10/2024" Then
                    SelectOption2 = "1B"
                End If
                Dim drTaxRate As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                drTaxRate.Read()

                ' As in 194K, values come from the first row only, and a missing row zeroes all
                ' five boxes.
                If drTaxRate.HasRows Then

                    dTxRate = drTaxRate.Item("TaxRate")
                    dSurRate = drTaxRate.Item("Surcharge")
                    dECessRate = drTaxRate.Item("EducationCess")
                    dShecRate = drTaxRate.Item("Shec")

                    dTaxRateCheck = drTaxRate.Item("TaxRate")
                    txtOtherRateTDSAct.Text = drTaxRate.Item("TaxRate")
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If

                    ' Each adjusted value is recomputed from the reader's TaxRate column, so the
                    ' three assignments agree as long as the row is the same.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text

                    ' The surcharge and cess boxes are derived from the adjusted rate now in the
                    ' act box, not from the raw dSurRate or dECessRate values.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                End If
                drTaxRate.Close()
            End If
        End If

    End Sub

#End Region

#Region "Section194QRates"
    ''' <summary>
    ''' Unlike 194K and 194O, nothing here assigns SelectOption2, so the lookup uses whatever value
    ''' the shared field already holds. For example, a 2 left by an earlier 194K call with a large
    ''' payment would select the option-2 row for 194Q.
    ''' </summary>
    Public Sub Section194QRates()
        If cmbOtherSectionCode.Text = "194Q" Then

            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then

                ' Flat fallback of 5, matching 194O.
                txtOtherRateTDSAct.Text = 5
                txtOtherRateTDSOth.Text = 5
                SetZeroTaxRateControl()
            Else

                Dim drTaxRate As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                drTaxRate.Read()

                ' Same branch rule as the other sections: a matching row fills the shared rate
                ' fields and boxes, and a missing row zeroes the boxes.
                If drTaxRate.HasRows Then
                    dTxRate = drTaxRate.Item("TaxRate")
                    dSurRate = drTaxRate.Item("Surcharge")
                    dECessRate = drTaxRate.Item("EducationCess")
                    dShecRate = drTaxRate.Item("Shec")

                    dTaxRateCheck = drTaxRate.Item("TaxRate")
                    txtOtherRateTDSAct.Text = drTaxRate.Item("TaxRate")
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If

                    dTxRate = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), (cmbOtherSectionCode.Text), DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), (cmbOtherSectionCode.Text), DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    ' After this line, the act box holds the adjusted rate rather than the raw
                    ' table rate written a few lines earlier.
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), (cmbOtherSectionCode.Text), DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text

                    ' Val on the act box text gives the numeric rate passed to the surcharge and
                    ' cess calculation.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                End If
                ' The reader is closed only on the lookup path, since the PAN fallback never opens
                ' one.
                drTaxRate.Close()
            End If
        End If

    End Sub

#End Region

#Region "Section194RRates"
    ''' <summary>
    ''' Covers both 194R and 194RP with one body. The exact combo text is part of the query key, so
    ''' each code reads its own table row.
    ''' </summary>
    Public Sub Section194RRates()

        If cmbOtherSectionCode.Text = "194R" Or cmbOtherSectionCode.Text = "194RP" Then

            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then

                ' Flat fallback of 20, matching 194K.
                txtOtherRateTDSAct.Text = 20
                txtOtherRateTDSOth.Text = 20
                SetZeroTaxRateControl()
            Else

                ' As in 194Q, SelectOption2 is taken from the shared field as it stands, so its
                ' current value decides which row is used.
                Dim drTaxRate As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                drTaxRate.Read()

                If drTaxRate.HasRows Then
                    dTxRate = drTaxRate.Item("TaxRate")
                    dSurRate = drTaxRate.Item("Surcharge")
                    dECessRate = drTaxRate.Item("EducationCess")
                    dShecRate = drTaxRate.Item("Shec")

                    dTaxRateCheck = drTaxRate.Item("TaxRate")
                    txtOtherRateTDSAct.Text = drTaxRate.Item("TaxRate")
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If

                    dTxRate = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), (cmbOtherSectionCode.Text), DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), (cmbOtherSectionCode.Text), DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    ' The adjusted rate becomes the displayed act rate; both TDS boxes then show
                    ' this same value.
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drTaxRate.Item("TaxRate")), (cmbOtherSectionCode.Text), DateTimePicker2.Value)
                    If drTaxRate.IsClosed Then
                        drTaxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTaxRate.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text

                    ' The surcharge and cess results come back through the shared OtherSC, OtherEC
                    ' and OtherSHEC fields, which are read immediately after.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                End If
                ' Closes the last reader opened by this routine, whether or not a row was found.
                drTaxRate.Close()
            End If
        End If

    End Sub

#End Region


End Class
