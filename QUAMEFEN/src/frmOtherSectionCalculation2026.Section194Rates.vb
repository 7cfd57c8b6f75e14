' Fills the rate boxes of the other-section calculation form for four section codes, each in its
' own routine that first checks the selected section code and does nothing when it does not match.
' A deductee PAN marked PANNOTAVBL, PANINVALID or PANAPPLIED gets a fixed TDS rate with no lookup.
' Otherwise the routine reads a row from the MasterOtherTaxRate query keyed by section code,
' SelectOption2 and FinY, and passes its TaxRate through GetCovid19Rates with the date in
' DateTimePicker2. CalcSurECSHEC then derives surcharge and cess and returns them through the
' shared OtherSC, OtherEC and OtherSHEC fields. Rates are kept both in the text boxes and in the
' form-level fields dTxRate, dSurRate, dECessRate, dShecRate and dTaxRateCheck. Option Compare
' Text makes every string comparison here case-insensitive, so a lowercase PAN marker still
' matches.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "Local Variable of Other Sections"
#End Region
    '......................Start of Other194K..................
    Public Sub Section194KRates()
        ' Only the section code 393(1)-4(i) is handled; any other code leaves every field as it
        ' was.
        If cmbOtherSectionCode.Text = "393(1)-4(i)" Then
            ' A PAN marker skips the database: both TDS boxes get 20 and SetZeroTaxRateControl is
            ' called, while the surcharge and cess boxes are not set by this routine.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or
                CboDeducteePAN.Text = "PANINVALID" Or
                CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 20
                txtOtherRateTDSOth.Text = 20
                Call SetZeroTaxRateControl()
            Else
                Dim Dreader As OleDb.OleDbDataReader
                ' The lookup option depends on the amount as parsed by Val: 6000000 gives option
                ' 2, while exactly 5000000, a blank box or non-numeric text (Val returns 0) gives
                ' option 1.
                If Val(TxtPaymentAmt.Text) > 5000000 Then
                    ' SelectOption2 is a form-level field, so the value left here is also what
                    ' later routines read unless they set it themselves.
                    SelectOption2 = 2
                Else
                    SelectOption2 = 1
                End If
                ' Read is called before HasRows is tested; when the query returns nothing, Read
                ' returns False and HasRows is False, so the zero branch runs.
                Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text,
                                                         SelectOption2, FinY, "", "", False, ""))
                Dreader.Read()
                If Dreader.HasRows = True Then
                    ' Raw master values go into the form-level rate fields; the tax rate fields
                    ' and the actual-rate box are replaced below by the adjusted rate, while the
                    ' surcharge, cess and SHEC fields keep the raw column values.
                    dTxRate = Dreader.Item("TaxRate")
                    dSurRate = Dreader.Item("Surcharge")
                    dECessRate = Dreader.Item("EducationCess")
                    dShecRate = Dreader.Item("Shec")
                    dTaxRateCheck = Dreader.Item("TaxRate")
                    txtOtherRateTDSAct.Text = Dreader.Item("TaxRate")
                    ' Each IsClosed check re-runs the same query and advances to its first row if
                    ' the reader was closed, so the following Item call reads TaxRate from a fresh
                    ' reader on the same row.
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text,
                                                         SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text,
                                                         SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text,
                                                         SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text,
                                                         SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    ' The other-rate box mirrors the adjusted actual rate, so both show the same
                    ' figure.
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    ' CalcSurECSHEC reports through the shared OtherSC, OtherEC and OtherSHEC
                    ' fields, so they must be read after this call; Val turns a box holding "10"
                    ' into 10 for it.
                    Call CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' No master row for this section, option and year sets every rate box to zero.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                End If
                ' The reader is closed after either outcome of the row check; the PAN branch never
                ' opens one.
                Dreader.Close()
            End If
        End If
    End Sub
    '......................End of Other194K..................
    '......................Start of Other194O..................
    Public Sub Section194ORates()
        ' Handles only section code 393(1)-8(v); the PAN-marker rate here is 5 rather than 20.
        If cmbOtherSectionCode.Text = "393(1)-8(v)" Then
            If CboDeducteePAN.Text = "PANNOTAVBL" Or
                    CboDeducteePAN.Text = "PANINVALID" Or
                    CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 5
                txtOtherRateTDSOth.Text = 5
                Call SetZeroTaxRateControl()
            Else
                Dim Dreader As OleDb.OleDbDataReader
                ' Every branch of this Select sets option 1, so for this section the lookup uses
                ' option 1 whatever RecptType1 or the payment amount is.
                Select Case RecptType1
                    Case "Individual", "HUF"
                        If Val(TxtPaymentAmt.Text) > 0.0 Then
                            SelectOption2 = 1
                        Else
                            SelectOption2 = 1
                        End If
                    Case Else
                        SelectOption2 = 1
                End Select
                Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text,
                                                 SelectOption2, FinY, "", "", False, ""))
                Dreader.Read()
                ' From here the steps match the 393(1)-4(i) routine: raw row values, TaxRate
                ' adjusted by GetCovid19Rates, the other-rate box mirroring it, then surcharge and
                ' cess from CalcSurECSHEC.
                If Dreader.HasRows = True Then
                    dTxRate = Dreader.Item("TaxRate")
                    dSurRate = Dreader.Item("Surcharge")
                    dECessRate = Dreader.Item("EducationCess")
                    dShecRate = Dreader.Item("Shec")
                    dTaxRateCheck = Dreader.Item("TaxRate")
                    txtOtherRateTDSAct.Text = Dreader.Item("TaxRate")
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text,
                                                         SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text,
                                                                SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text,
                                                                SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text,
                                                                SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    Call CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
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
                Dreader.Close()
            End If
        End If
    End Sub
    '......................End of Other194O..................
    '......................Start of Other194Q..................
    Public Sub Section194QRates()
        ' Handles only 393(1)-8(ii), with 5 as the PAN-marker rate.
        If cmbOtherSectionCode.Text = "393(1)-8(ii)" Then
            If CboDeducteePAN.Text = "PANNOTAVBL" Or
                    CboDeducteePAN.Text = "PANINVALID" Or
                    CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 5
                txtOtherRateTDSOth.Text = 5
                Call SetZeroTaxRateControl()
            Else
                Dim Dreader As OleDb.OleDbDataReader
                ' This routine does not set SelectOption2, so the query uses whatever value an
                ' earlier routine or other code left in that shared field; run after
                ' Section194KRates with an amount above 5000000 it would look up option 2.
                Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                Dreader.Read()
                If Dreader.HasRows = True Then
                    dTxRate = Dreader.Item("TaxRate")
                    dSurRate = Dreader.Item("Surcharge")
                    dECessRate = Dreader.Item("EducationCess")
                    dShecRate = Dreader.Item("Shec")
                    dTaxRateCheck = Dreader.Item("TaxRate")
                    txtOtherRateTDSAct.Text = Dreader.Item("TaxRate")
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    ' The box ends with the adjusted rate, overwriting the raw TaxRate written a
                    ' few lines above.
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    Call CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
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
                Dreader.Close()
            End If
        End If
    End Sub
    '......................End of Other194Q..................
    '......................Start of Other194R..................
    Public Sub Section194RRates()
        ' Two section codes share this routine, the plain 393(1)-8(iv) code and its Note 6
        ' variant; each is looked up under its own code text, so each needs its own master row.
        If cmbOtherSectionCode.Text = "393(1)-8(iv)" Or
            cmbOtherSectionCode.Text = "393(1)-8(iv)-Note 6" Then
            ' The PAN-marker rate is 20 for both codes.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or
                    CboDeducteePAN.Text = "PANINVALID" Or
                    CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 20
                txtOtherRateTDSOth.Text = 20
                Call SetZeroTaxRateControl()
            Else
                Dim Dreader As OleDb.OleDbDataReader
                ' As in the 393(1)-8(ii) routine, SelectOption2 is used as already set rather than
                ' chosen here.
                Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                Dreader.Read()
                If Dreader.HasRows = True Then
                    dTxRate = Dreader.Item("TaxRate")
                    dSurRate = Dreader.Item("Surcharge")
                    dECessRate = Dreader.Item("EducationCess")
                    dShecRate = Dreader.Item("Shec")
                    dTaxRateCheck = Dreader.Item("TaxRate")
                    txtOtherRateTDSAct.Text = Dreader.Item("TaxRate")
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Dreader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Dreader.IsClosed = True Then
                        Dreader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Dreader.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    Call CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no matching row both TDS boxes and the surcharge and cess boxes are
                    ' zeroed, so a rate from an earlier section does not remain on screen.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                End If
                Dreader.Close()
            End If
        End If
    End Sub
    '......................End of Other194R..................
End Class
