' Works out the TDS, surcharge, education cess and SHEC rate boxes on this form for section 194M
' and the 194N group. It does this either by looking up a rate row and passing its tax rate
' through GetCovid19Rates and CalcSurECSHEC, or, when the deductee PAN box holds one of three
' placeholder values, by setting fixed rates directly. Budget201926Q194M194NChange chooses between
' the fixed-rate path and CalSection194M194N. Both methods read and write shared form-level values
' (SelectOption1, SelectOption2, dTxRate and related rates, bPanCheck) and the form's text boxes,
' so later code sees whatever they last left there. Option Compare Text makes every string
' comparison here case-insensitive, so "194m" or "26q" still match.
Option Compare Text
Imports Telerik.WinControls
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills the rate boxes from the MasterOtherTaxRate lookup, using a separate block for each
    ''' case: 194M under 26Q, the 194N group under 26Q, and the 194N group under 27Q.
    ''' </summary>
    Private Sub CalSection194M194N()
        ' Section 194M is handled only for form 26Q, and the year, form and section tests must all
        ' hold.
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" And Me.cmbOtherSectionCode.Text = "194M" Then
            ' Payments up to and including 5000000 get all-zero rates with no lookup; for example,
            ' 5000000 gives zeros, while 6000000 goes on to the lookup.
            If Val(Me.TxtPaymentAmt.Text) <= 5000000 Then
                Me.txtOtherRateTDSAct.Text = 0
                Me.txtOtherRateSurchargeAct.Text = 0
                Me.txtOtherRateECAct.Text = 0
                Me.txtOtherRateSHECAct.Text = 0
                ' The "Oth" boxes copy the "Act" boxes, so both sets show zero.
                Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                Me.txtOtherRateSurchargeOth.Text = Me.txtOtherRateSurchargeAct.Text
                Me.txtOtherRateECOth.Text = Me.txtOtherRateECAct.Text
                Me.txtOtherRateSHECOth.Text = Me.txtOtherRateSHECAct.Text
            Else
                ' SelectOption2 chooses which rate row of the section to fetch; on this branch the
                ' amount is above 5000000, so it becomes 2.
                If Val(Me.TxtPaymentAmt.Text) > 5000000 Then
                    SelectOption2 = 2
                Else
                    SelectOption2 = 1
                End If
                ' For the later year and a DateTimePicker1 date on or after the cutoff, the option
                ' becomes the string "2B", replacing the numeric choice.
                If gCurrentFinyear >= 2024 And DateTimePicker1.Value >= "01-Oct-2024" Then
                    SelectOption2 = "2B"
                End If
                ' The query is keyed by section, option and current year. Read positions the
                ' reader on the first row, and HasRows then says whether any row came back at all.
                Dim Datareader As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, gCurrentFinyear, "", "", False, ""))
                Datareader.Read()

                If Datareader.HasRows = True Then
                    ' The raw row values go into the shared rate fields first; dTxRate and
                    ' dTaxRateCheck are then overwritten below with adjusted values.
                    dTxRate = Datareader("TaxRate")
                    dSurRate = Datareader("Surcharge")
                    dECessRate = Datareader("EducationCess")
                    dShecRate = Datareader("Shec")
                    dTaxRateCheck = Datareader("TaxRate")
                    Me.txtOtherRateTDSAct.Text = Datareader("TaxRate")
                    ' Before each further read of TaxRate, a closed reader is replaced by a fresh
                    ' query (using SelectOption2 and FinY) and moved to its first row.
                    If Datareader.IsClosed = True Then
                        Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Datareader.Read()
                    End If
                    ' GetCovid19Rates receives the row's tax rate, the section and the
                    ' DateTimePicker2 date; the same call is made for dTxRate, dTaxRateCheck and
                    ' the TDS box.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(Datareader("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                    If Datareader.IsClosed = True Then
                        Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Datareader.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(Datareader("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                    If Datareader.IsClosed = True Then
                        Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Datareader.Read()
                    End If

                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Datareader("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                    If Datareader.IsClosed = True Then
                        Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        Datareader.Read()
                    End If
                    Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                    ' Surcharge, education cess and SHEC are derived from the final TDS rate and
                    ' are then read back from OtherSC, OtherEC and OtherSHEC after the call.
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC

                Else
                    ' With no matching row, the "Act" boxes become zero while the "Oth" boxes keep
                    ' their earlier values.
                    Me.txtOtherRateTDSAct.Text = 0
                    Me.txtOtherRateSurchargeAct.Text = 0
                    Me.txtOtherRateECAct.Text = 0
                    Me.txtOtherRateSHECAct.Text = 0
                End If
                ' Closes whichever reader the variable holds last, which may be one reopened
                ' above.
                Datareader.Close()
            End If
        End If

        ' Sections 194N, 194NC, 194NF and 194NFT share one flow under 26Q, driven by SelectOption1
        ' rather than the payment amount.
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" And (Me.cmbOtherSectionCode.Text = "194N" Or Me.cmbOtherSectionCode.Text = "194NC" Or Me.cmbOtherSectionCode.Text = "194NF" Or Me.cmbOtherSectionCode.Text = "194NFT") Then
            ' An empty SelectOption1 defaults to 1.
            If SelectOption1 = "" Then SelectOption1 = 1
            ' From the later year on, the checkbox alone decides the option: checked gives 2,
            ' unchecked gives 1.
            If gCurrentFinyear >= 2020 Then
                If chkBox194N3Preceeding.Checked = True Then
                    SelectOption1 = 2
                ElseIf chkBox194N3Preceeding.Checked = False Then
                    SelectOption1 = 1
                Else
                    SelectOption1 = 1
                End If
            End If
            ' The first lookup uses SelectOption1 and the current year. The reopen steps below
            ' query with SelectOption2 and FinY.
            Dim Datareader As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption1, gCurrentFinyear, "", "", False, ""))
            Datareader.Read()

            If Datareader.HasRows = True Then
                dTxRate = Datareader("TaxRate")
                dSurRate = Datareader("Surcharge")
                dECessRate = Datareader("EducationCess")
                dShecRate = Datareader("Shec")
                dTaxRateCheck = Datareader("TaxRate")
                Me.txtOtherRateTDSAct.Text = Datareader("TaxRate")
                If Datareader.IsClosed = True Then
                    Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    Datareader.Read()
                End If
                dTxRate = GetCovid19Rates(Convert.ToDouble(Datareader("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                If Datareader.IsClosed = True Then
                    Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    Datareader.Read()
                End If
                dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(Datareader("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                If Datareader.IsClosed = True Then
                    Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    Datareader.Read()
                End If

                Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Datareader("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                If Datareader.IsClosed = True Then
                    Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    Datareader.Read()
                End If
                ' As in the 194M block, the "Oth" TDS box mirrors the adjusted "Act" rate before
                ' the surcharge and cess boxes are filled.
                Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                Me.txtOtherRateSurchargeAct.Text = OtherSC
                Me.txtOtherRateECAct.Text = OtherEC
                Me.txtOtherRateSHECAct.Text = OtherSHEC
            Else
                ' No rate row leaves the "Act" boxes at zero.
                Me.txtOtherRateTDSAct.Text = 0
                Me.txtOtherRateSurchargeAct.Text = 0
                Me.txtOtherRateECAct.Text = 0
                Me.txtOtherRateSHECAct.Text = 0
            End If
            Datareader.Close()
        End If

        ' The same 194N-group flow as the 26Q block, applied to form 27Q.
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "27Q" And (Me.cmbOtherSectionCode.Text = "194N" Or Me.cmbOtherSectionCode.Text = "194NC" Or Me.cmbOtherSectionCode.Text = "194NF" Or Me.cmbOtherSectionCode.Text = "194NFT") Then
            If SelectOption1 = "" Then SelectOption1 = 1

            If SelectOption1 = "" Then SelectOption1 = 1

            If gCurrentFinyear >= 2020 Then
                If chkBox194N3Preceeding.Checked = True Then
                    SelectOption1 = 2
                ElseIf chkBox194N3Preceeding.Checked = False Then
                    SelectOption1 = 1
                Else
                    SelectOption1 = 1
                End If
            End If
            ' The lookup is keyed by SelectOption1, as in the 26Q block.
            Dim Datareader As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption1, gCurrentFinyear, "", "", False, ""))
            Datareader.Read()

            If Datareader.HasRows = True Then
                dTxRate = Datareader("TaxRate")
                dSurRate = Datareader("Surcharge")
                dECessRate = Datareader("EducationCess")
                dShecRate = Datareader("Shec")
                dTaxRateCheck = Datareader("TaxRate")
                Me.txtOtherRateTDSAct.Text = Datareader("TaxRate")
                If Datareader.IsClosed = True Then
                    Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    Datareader.Read()
                End If
                dTxRate = GetCovid19Rates(Convert.ToDouble(Datareader("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                If Datareader.IsClosed = True Then
                    Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    Datareader.Read()
                End If
                dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(Datareader("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                If Datareader.IsClosed = True Then
                    Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    Datareader.Read()
                End If

                Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Datareader("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                If Datareader.IsClosed = True Then
                    Datareader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    Datareader.Read()
                End If
                Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                Me.txtOtherRateSurchargeAct.Text = OtherSC
                Me.txtOtherRateECAct.Text = OtherEC
                Me.txtOtherRateSHECAct.Text = OtherSHEC
            Else
                Me.txtOtherRateTDSAct.Text = 0
                Me.txtOtherRateSurchargeAct.Text = 0
                Me.txtOtherRateECAct.Text = 0
                Me.txtOtherRateSHECAct.Text = 0
            End If
            ' Closes the reader on both the found and not-found paths.
            Datareader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Chooses fixed rates when the deductee PAN box holds a placeholder value, and otherwise falls
    ''' back to the table lookup in CalSection194M194N.
    ''' </summary>
    Private Sub Budget201926Q194M194NChange()
        Dim n As Boolean = True

        ' bPanCheck is True only for the three placeholder texts, so an actual PAN value leaves it
        ' False.
        If Me.CboDeducteePAN.Text = "PANNOTAVBL" Or Me.CboDeducteePAN.Text = "PANINVALID" Or Me.CboDeducteePAN.Text = "PANAPPLIED" Then
            bPanCheck = True
        Else
            bPanCheck = False
        End If

        ' Other form codes change nothing here.
        If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then


            ' n is always True, so "Case n" matches the placeholder-PAN case and "Case Else"
            ' matches every other PAN.
            Select Case bPanCheck
                Case n
                    ' Unlike in CalSection194M194N, the section text is trimmed before matching.
                    Select Case Me.cmbOtherSectionCode.Text.Trim
                        Case "194M"
                            ' SetZeroTaxRateControl runs both before and after the TDS boxes are
                            ' set for 194M.
                            SetZeroTaxRateControl()
                            ' For example, a payment of 5000000 gives "0" in both TDS boxes, while
                            ' 6000000 gives 20 in both.
                            If Val(Me.TxtPaymentAmt.Text) <= 5000000 Then
                                Me.txtOtherRateTDSAct.Text = "0"
                                Me.txtOtherRateTDSOth.Text = "0"
                            Else

                                Me.txtOtherRateTDSAct.Text = 20
                                Me.txtOtherRateTDSOth.Text = 20
                            End If
                            SetZeroTaxRateControl()
                        ' Every 194N-group section gets a flat TDS rate of 20 in both boxes,
                        ' whatever the amount.
                        Case "194N", "194NC", "194NF", "194NFT"
                            Me.txtOtherRateTDSAct.Text = 20
                            Me.txtOtherRateTDSOth.Text = 20
                            SetZeroTaxRateControl()
                        Case Else
                            ' Any other section with a placeholder PAN still goes through the
                            ' table lookup.
                            Call CalSection194M194N()

                    End Select

                Case Else
                    ' A PAN that is not a placeholder always uses the table lookup.
                    Call CalSection194M194N()
            End Select


        End If

    End Sub

End Class
