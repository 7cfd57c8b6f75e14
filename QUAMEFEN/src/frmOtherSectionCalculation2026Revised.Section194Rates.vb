' Picks the tax, surcharge, education cess and SHEC rates for four section codes, each in its own
' method that does nothing unless cmbOtherSectionCode holds its code. When the deductee PAN box
' holds one of three marker values, the method writes a fixed rate to both rate boxes and calls
' SetZeroTaxRateControl. Otherwise it reads a MasterOtherTaxRate row keyed by section code,
' SelectOption2 and FinY, passes its TaxRate through GetCovid19Rates with DateTimePicker2's date,
' and calls CalcSurECSHEC. The add-on boxes are then copied from the shared OtherSC, OtherEC and
' OtherSHEC fields. With Option Compare Text every string = test below ignores case, so
' "pannotavbl" matches "PANNOTAVBL".
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Global.Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Sets the rates for code "393(1)-4(i)", choosing between two master rows by payment amount
    ''' before the lookup.
    ''' </summary>
    Public Sub Section194KRates()
        If cmbOtherSectionCode.Text = "393(1)-4(i)" Then
            ' Any of the three marker values skips the database, so no reader is opened and the
            ' Close at the end of the Else branch is not reached on this path.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 20
                txtOtherRateTDSOth.Text = 20
                SetZeroTaxRateControl()
            Else
                ' Val reads only up to the first character it cannot parse, so "5000001" gives
                ' option 2 but "5,000,001" reads as 5 and gives option 1; exactly 5000000 also
                ' gives option 1.
                If Val(TxtPaymentAmt.Text) > 5000000 Then
                    SelectOption2 = 2
                Else
                    SelectOption2 = 1
                End If
                Dim rsOther As OleDbDataReader
                ' SelectOption2 is form-level, so the option chosen here stays set after this
                ' method returns and is reused by later lookups that do not assign it, such as
                ' Section194QRates.
                rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                rsOther.Read()
                ' HasRows reports whether the query returned any row, so the Item reads below only
                ' run when Read has positioned the reader on the first row.
                If rsOther.HasRows Then
                    ' These five fields take the raw master values; dTxRate and dTaxRateCheck are
                    ' overwritten below with the GetCovid19Rates result, while dSurRate,
                    ' dECessRate and dShecRate keep the values straight from the row.
                    dTxRate = rsOther.Item("TaxRate")
                    dSurRate = rsOther.Item("Surcharge")
                    dECessRate = rsOther.Item("EducationCess")
                    dShecRate = rsOther.Item("Shec")
                    dTaxRateCheck = rsOther.Item("TaxRate")

                    txtOtherRateTDSAct.Text = rsOther.Item("TaxRate")
                    ' Each IsClosed check reopens the same query and reads its first row again, so
                    ' the next Item("TaxRate") read always has a reader positioned on a row.
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    ' GetCovid19Rates gets the row's TaxRate as a Double with the section code and
                    ' DateTimePicker2's date, so changing that date can change the rate here
                    ' without touching the master table.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    ' The box first got the raw TaxRate above; this replaces it with the adjusted
                    ' rate, and this text is what both txtOtherRateTDSOth and the surcharge
                    ' calculation read.
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    ' The rate reaches CalcSurECSHEC through Val on the box text, so "10" becomes
                    ' 10; the three boxes below must be filled after this call because they copy
                    ' OtherSC, OtherEC and OtherSHEC as they stand then.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no master row for this code, option and year, the boxes drop to 0,
                    ' txtOtherRateTDSOth included.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                End If
                ' Close runs on both the found and not-found paths, and closes whichever reader
                ' was opened last, including one replaced by a reopen step.
                rsOther.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the rates for code "393(1)-8(v)" with the same lookup sequence as Section194KRates, but
    ''' a fixed rate of 5 for the PAN marker values.
    ''' </summary>
    Public Sub Section194ORates()
        If cmbOtherSectionCode.Text = "393(1)-8(v)" Then
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 5
                txtOtherRateTDSOth.Text = 5
                SetZeroTaxRateControl()
            Else
                Dim rsOther As OleDbDataReader
                ' Every branch here, including both sides of the amount test, sets SelectOption2
                ' to 1, so the lookup uses option 1 whatever RecptType1 or the payment amount
                ' holds.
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
                ' From here the steps match Section194KRates: raw row values into the shared
                ' fields, the adjusted rate into both rate boxes, then the add-on rates from
                ' CalcSurECSHEC.
                rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                rsOther.Read()
                If rsOther.HasRows Then
                    dTxRate = rsOther.Item("TaxRate")
                    dSurRate = rsOther.Item("Surcharge")
                    dECessRate = rsOther.Item("EducationCess")
                    dShecRate = rsOther.Item("Shec")
                    dTaxRateCheck = rsOther.Item("TaxRate")

                    txtOtherRateTDSAct.Text = rsOther.Item("TaxRate")
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' When no row matches, dTxRate through dTaxRateCheck keep whatever earlier
                    ' code left in them; only the five boxes are reset.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                End If
                rsOther.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the rates for code "393(1)-8(ii)", using a rate of 5 for the PAN marker values.
    ''' </summary>
    Public Sub Section194QRates()
        If cmbOtherSectionCode.Text = "393(1)-8(ii)" Then
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 5
                txtOtherRateTDSOth.Text = 5
                SetZeroTaxRateControl()
            Else
                Dim rsOther As OleDbDataReader
                ' SelectOption2 is not assigned in this method, so the row read depends on the
                ' value last set elsewhere, for example 1 or 2 from Section194KRates.
                rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                rsOther.Read()
                If rsOther.HasRows Then
                    dTxRate = rsOther.Item("TaxRate")
                    dSurRate = rsOther.Item("Surcharge")
                    dECessRate = rsOther.Item("EducationCess")
                    dShecRate = rsOther.Item("Shec")
                    dTaxRateCheck = rsOther.Item("TaxRate")

                    txtOtherRateTDSAct.Text = rsOther.Item("TaxRate")
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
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
                    txtOtherRateTDSOth.Text = 0
                End If
                rsOther.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles two codes, "393(1)-8(iv)" and its "-Note 6" variant; the selected text goes to the
    ''' query unchanged, so the two can map to different master rows.
    ''' </summary>
    Public Sub Section194RRates()
        If cmbOtherSectionCode.Text = "393(1)-8(iv)" Or cmbOtherSectionCode.Text = "393(1)-8(iv)-Note 6" Then
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 20
                txtOtherRateTDSOth.Text = 20
                ' The fixed rate here is 20, as in Section194KRates, not the 5 used by the two
                ' methods above.
                SetZeroTaxRateControl()
            Else
                Dim rsOther As OleDbDataReader
                ' Like Section194QRates, this lookup reuses the current SelectOption2 rather than
                ' setting its own.
                rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                rsOther.Read()
                If rsOther.HasRows Then
                    dTxRate = rsOther.Item("TaxRate")
                    dSurRate = rsOther.Item("Surcharge")
                    dECessRate = rsOther.Item("EducationCess")
                    dShecRate = rsOther.Item("Shec")
                    dTaxRateCheck = rsOther.Item("TaxRate")

                    txtOtherRateTDSAct.Text = rsOther.Item("TaxRate")
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
                    End If
                    ' The adjusted rate replaces the raw TaxRate in the box before it is copied to
                    ' txtOtherRateTDSOth and passed to CalcSurECSHEC.
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rsOther.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If rsOther.IsClosed = True Then
                        rsOther = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rsOther.Read()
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
                    txtOtherRateTDSOth.Text = 0
                End If
                ' Releases the reader on both the found and not-found paths; the PAN branch above
                ' never opens one.
                rsOther.Close()
            End If
        End If
    End Sub
End Class
