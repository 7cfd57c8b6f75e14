' Fills the TDS rate boxes on the form for sections 194K, 194O, 194Q and 194R/194RP, with one
' method per section that does nothing unless the section combo shows its code. Option Compare
' Text makes every "=" string test here case-insensitive, so "194k" or "pannotavbl" match too.
' When the deductee PAN box shows PANNOTAVBL, PANINVALID or PANAPPLIED, a fixed rate is written
' and SetZeroTaxRateControl is called. Otherwise the MasterOtherTaxRate row for the section,
' SelectOption2 and FinY is read into the shared dTxRate, dSurRate, dECessRate, dShecRate and
' dTaxRateCheck fields. The tax rate is then passed through GetCovid19Rates for the date in
' DateTimePicker2, and CalcSurECSHEC fills OtherSC, OtherEC and OtherSHEC, which are copied into
' the surcharge and cess boxes.
Option Compare Text

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sets the 194K rates, choosing the rate-table option from the recipient type in RecptType1
    ''' and the payment amount before querying the table.
    ''' </summary>
    Public Sub Section194KRates()

        ' The guard lets callers invoke every section method in turn, because only the one
        ' matching the selected code changes any field.
        If cmbOtherSectionCode.Text = "194K" Then

            ' These three PAN status values skip the table lookup entirely, so the flat rate below
            ' is used whatever the amount or recipient type.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                ' The integer is implicitly converted to the text "20" on assignment.
                txtOtherRateTDSAct.Text = 20
                txtOtherRateTDSOth.Text = 20
                SetZeroTaxRateControl()
            Else

                ' Example: an Individual paid 600000 gets option "1", while exactly 500000 gets
                ' "2" because the test is strictly greater; every other recipient type always gets
                ' "1".
                Select Case RecptType1
                    Case "Individual", "HUF"

                        ' Val returns 0 for blank or non-numeric text, so an empty amount falls to
                        ' option "2".
                        If Val(TxtPaymentAmt.Text) > 500000 Then
                            SelectOption2 = "1"
                        Else
                            SelectOption2 = "2"
                        End If

                    Case Else
                        SelectOption2 = "1"
                End Select

                Dim msDR1 As OleDb.OleDbDataReader

                ' The query is built from the section code, the option chosen above and the
                ' financial year in FinY; the other arguments are passed empty or False.
                msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                ' Read moves to the first row so the column reads below have a current record;
                ' HasRows then tells whether the query returned anything at all.
                msDR1.Read()

                If msDR1.HasRows = True Then

                    ' These shared fields hold the raw table rates; surcharge and cess rates are
                    ' kept unadjusted while dTxRate is overwritten below with the adjusted rate.
                    dTxRate = msDR1("TaxRate")
                    dSurRate = msDR1("Surcharge")
                    dECessRate = msDR1("EducationCess")
                    dShecRate = msDR1("Shec")

                    '******Taxrate Check with Covid19 Rates*************

                    dTaxRateCheck = msDR1("TaxRate")
                    ' This raw value is shown only until it is replaced by the adjusted rate a few
                    ' lines later.
                    txtOtherRateTDSAct.Text = msDR1("TaxRate")

                    ' If the reader has been closed between reads, the same query is run again and
                    ' advanced to its first row so the next column read still has a record.
                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    ' GetCovid19Rates receives the table rate, the section code and the chosen
                    ' date, so the same row can give a different rate depending on the date.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    '******Taxrate Check with Covid19 Rates*************

                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    ' The adjusted rate becomes the displayed rate; dTxRate, dTaxRateCheck and
                    ' this box all end up holding the result of the same call.
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    ' Both rate boxes show the same figure, so a later edit to one is not
                    ' reflected in the other.
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    ' CalcSurECSHEC must run before the next three lines, because they copy the
                    ' OtherSC, OtherEC and OtherSHEC values it sets from the rate just shown.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no matching table row, every rate box is set to 0 instead of keeping
                    ' the values from an earlier section or entry.
                    txtOtherRateTDSAct.Text = 0

                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                End If

                ' The reader is closed on both branches; on the PAN-status branch no reader is
                ' opened.
                msDR1.Close()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Sets the 194O rates; the only input to the option choice is whether a positive payment
    ''' amount has been entered.
    ''' </summary>
    Public Sub Section194ORates()

        If cmbOtherSectionCode.Text = "194O" Then

            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 5
                txtOtherRateTDSOth.Text = 5
                SetZeroTaxRateControl()
            Else
                ' Example: an amount of 250 gives option "1"; a blank, zero or negative amount
                ' gives "2".
                If Val(TxtPaymentAmt.Text) > 0 Then
                    SelectOption2 = "1"
                Else
                    SelectOption2 = "2"
                End If

                Dim msDR1 As OleDb.OleDbDataReader

                msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                msDR1.Read()

                If msDR1.HasRows = True Then
                    dTxRate = msDR1("TaxRate")
                    dSurRate = msDR1("Surcharge")
                    dECessRate = msDR1("EducationCess")
                    dShecRate = msDR1("Shec")

                    '******Taxrate Check with Covid19 Rates*************

                    dTaxRateCheck = msDR1("TaxRate")
                    txtOtherRateTDSAct.Text = msDR1("TaxRate")

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    dTxRate = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    '******Taxrate Check with Covid19 Rates*************

                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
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

                msDR1.Close()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets the 194Q rates with the same flow as the other sections, except that the rate-table
    ''' option is not chosen here.
    ''' </summary>
    Public Sub Section194QRates()

        If cmbOtherSectionCode.Text = "194Q" Then

            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 5
                txtOtherRateTDSOth.Text = 5
                SetZeroTaxRateControl()
            Else

                Dim msDR1 As OleDb.OleDbDataReader

                ' SelectOption2 is not set in this method, so the query uses whatever option is
                ' already stored in that shared field.
                msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                msDR1.Read()

                If msDR1.HasRows = True Then
                    dTxRate = msDR1("TaxRate")
                    dSurRate = msDR1("Surcharge")
                    dECessRate = msDR1("EducationCess")
                    dShecRate = msDR1("Shec")

                    '******Taxrate Check with Covid19 Rates*************
                    dTaxRateCheck = msDR1("TaxRate")
                    txtOtherRateTDSAct.Text = msDR1("TaxRate")

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    dTxRate = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    '******Taxrate Check with Covid19 Rates*************
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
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

                msDR1.Close()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets the rates for both 194R and 194RP, each looked up under its own code since the combo
    ''' text is passed to the query and to GetCovid19Rates.
    ''' </summary>
    Public Sub Section194RRates()

        If cmbOtherSectionCode.Text = "194R" Or cmbOtherSectionCode.Text = "194RP" Then

            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 20
                txtOtherRateTDSOth.Text = 20
                SetZeroTaxRateControl()
            Else

                Dim msDR1 As OleDb.OleDbDataReader

                ' As with 194Q, the query relies on the SelectOption2 value already held by the
                ' form.
                msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                msDR1.Read()

                If msDR1.HasRows = True Then
                    dTxRate = msDR1("TaxRate")
                    dSurRate = msDR1("Surcharge")
                    dECessRate = msDR1("EducationCess")
                    dShecRate = msDR1("Shec")

                    '******Taxrate Check with Covid19 Rates*************

                    dTaxRateCheck = msDR1("TaxRate")
                    txtOtherRateTDSAct.Text = msDR1("TaxRate")

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    dTxRate = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    '******Taxrate Check with Covid19 Rates*************

                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(msDR1("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If msDR1.IsClosed = True Then
                        msDR1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        msDR1.Read()
                    End If

                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    ' The surcharge and cess figures are derived from the adjusted rate in the
                    ' box, not from the raw dSurRate, dECessRate and dShecRate fields read from
                    ' the table.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))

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

                ' Closing the reader here releases the query result before the method returns.
                msDR1.Close()

            End If

        End If

    End Sub

End Class
