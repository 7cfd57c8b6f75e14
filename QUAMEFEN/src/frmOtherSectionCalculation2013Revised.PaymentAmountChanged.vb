' Whenever the payment amount text changes, this handler stores the parsed amount in
' ObjTransactionRevised, sets chkSurchargeCheck, CheckBox2 and CheckBox3 by amount band, works out
' the rate fields for the selected section, and finally runs Calculate. For form codes 27Q and
' 27EQ the bands depend on FinY, formcode and a numeric code read from the deductee combo; for
' other forms a single threshold drives chkSurchargeCheck. For sections K, L, the M-series, M and
' 194IA, rates come from the MasterOtherTaxRate query, keyed by section code, SelectOption2 and
' FinY. Each rate is passed through GetCovid19Rates with DateTimePicker2's date, and CalcSurECSHEC
' then fills the surcharge and cess fields. Option Compare Text makes every string comparison
' below case-insensitive, including the Select Case on the section code.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer
Imports GenricClass.clsGenric
Imports GenerateSelectionQuary.clsSelectionQuery
Imports TaxRatesProcess
Imports TelerikData
Imports QUAMEFEN.modCommon
Imports ProcessText.ClsProcessText
Imports FldRight.Fld
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Export
Imports OfficeOpenXml
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Telerik.WinControls
Imports DigitalSignature.clsDigitalSignature2
Imports System.Math
Imports TaxProEriLib.clsEriLib

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs on every edit of TxtPaymentAmt, so each keystroke repeats the banding, any database
    ''' lookup and Calculate. The handler returns early without calling Calculate in two cases: no
    ''' deductee is selected on a 27Q or 27EQ form, or section K has neither option chosen.
    ''' </summary>
    Private Sub TxtPaymentAmt_TextChanged(sender As Object, e As EventArgs) Handles TxtPaymentAmt.TextChanged
        ' Both flags are set to True on every change and are never cleared here, so other handlers
        ' that read them see that the amount was edited at some point.
        IsTxtPaymentAmt = True
        AmountChangeFromPayment = True
        ' An empty box stores 0 and clears all three surcharge boxes. Val("") would also give 0,
        ' but this branch also resets the boxes.
        If TxtPaymentAmt.Text <> "" Then
            ' Val reads only the leading number and stops at the first character it does not
            ' recognise. For example, "1,000" gives 1, and "2500abc" gives 2500. Every threshold
            ' test below uses the same Val parsing of the box.
            ObjTransactionRevised.PaymentAmount = Val(TxtPaymentAmt.Text)
        Else
            ObjTransactionRevised.PaymentAmount = Val(0)
            chkSurchargeCheck.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        End If


        ' The branch for forms 27Q and 27EQ. It needs a selected deductee because the banding is
        ' keyed on the numeric value behind the deductee combo.
        If gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
            Dim RateOfTax As Double
            ' With no deductee selected, the handler returns at once. PaymentAmount and the two
            ' flags are already updated, but no section rates are set and Calculate does not run.
            If CboDeDeducteeName.SelectedValue Is Nothing Then
                Exit Sub
            End If

            ' On 27EQ, if neither RadioButton1 nor RadioButton2 is chosen, all four actual rate
            ' fields are zeroed and copied into their Oth counterparts before any banding takes
            ' place.
            If gCurrentFormCode = "27EQ" And (RadioButton1.Checked = False) And (RadioButton2.Checked = False) Then
                txtOtherRateTDSAct.Text = 0
                txtOtherRateSurchargeAct.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
            End If

            ' On 27EQ with CheckBox1 ticked, Calculate runs here once before the flags change. It
            ' runs again at the end of the handler.
            If gCurrentFormCode = "27EQ" And CheckBox1.Checked = True Then
                Calculate()
            End If
            ' CheckBox2 and CheckBox3 are cleared and chkSurchargeCheck is hidden before banding.
            ' An amount that falls in no band therefore leaves CheckBox2 and CheckBox3 unchecked,
            ' while chkSurchargeCheck keeps its prior checked state.
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            chkSurchargeCheck.Visible = False

            ' Val turns the combo's SelectedValue into a number, which is matched below against
            ' fixed code lists. A non-numeric value gives 0, which falls into the second code
            ' group.
            RateOfTax = Val(CboDeDeducteeName.SelectedValue)

            ' This branch uses formcode, a separate variable from gCurrentFormCode tested above.
            ' It covers any FinY above 2016 for either form.
            If FinY > 2016 And (formcode = "27Q" Or formcode = "27EQ") Then

                ' For this code group there are two bands. Above 100000000 sets chkSurchargeCheck
                ' and CheckBox3. From 10000001 to 100000000 sets chkSurchargeCheck and CheckBox2.
                ' For example, 50000000 selects CheckBox2, and 150000000 selects CheckBox3. An
                ' amount of 10000000 or less matches no band and keeps the state set above.
                If (RateOfTax = 7 Or RateOfTax = 9 Or RateOfTax = 10 Or RateOfTax = 11 Or RateOfTax = 3) Then
                    If Val(TxtPaymentAmt.Text) > 100000000 Then
                        ' On 27EQ with CheckBox1 ticked, all three boxes are cleared instead of
                        ' set, whichever band the amount falls in. The same override is repeated
                        ' in each band below.
                        If CheckBox1.Checked = True And formcode = "27EQ" Then
                            chkSurchargeCheck.Checked = False
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                        Else
                            chkSurchargeCheck.Checked = True
                            CheckBox3.Checked = True
                            CheckBox2.Checked = False
                        End If


                    ElseIf (Val(TxtPaymentAmt.Text) >= 10000001 And Val(TxtPaymentAmt.Text) <= 100000000) Then
                        If CheckBox1.Checked = True And formcode = "27EQ" Then
                            chkSurchargeCheck.Checked = False
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                        Else
                            chkSurchargeCheck.Checked = True
                            CheckBox3.Checked = False
                            CheckBox2.Checked = True
                        End If
                    End If
                ElseIf (RateOfTax = 0 Or RateOfTax = 5 Or RateOfTax = 8 Or RateOfTax = 12 Or RateOfTax = 13 Or RateOfTax = 14 Or RateOfTax = 15 Or RateOfTax = 16 Or RateOfTax = 17 Or RateOfTax = 18) Then
                    ' This group uses thresholds ten times lower. Above 10000000 sets CheckBox3,
                    ' and 5000001 to 10000000 sets CheckBox2. For example, 7000000 selects
                    ' CheckBox2.
                    If Val(TxtPaymentAmt.Text) > 10000000 Then
                        If CheckBox1.Checked = True And formcode = "27EQ" Then
                            chkSurchargeCheck.Checked = False
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                        Else
                            chkSurchargeCheck.Checked = True
                            CheckBox3.Checked = True
                            CheckBox2.Checked = False
                        End If


                    ElseIf (Val(TxtPaymentAmt.Text) >= 5000001 And Val(TxtPaymentAmt.Text) <= 10000000) Then

                        If CheckBox1.Checked = True And formcode = "27EQ" Then
                            chkSurchargeCheck.Checked = False
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                        Else
                            chkSurchargeCheck.Checked = True
                            CheckBox3.Checked = False
                            CheckBox2.Checked = True
                        End If

                    Else
                        ' Amounts below the lower band are cleared explicitly here. A fractional
                        ' amount such as 5000000.5 is not at least 5000001, so it lands here too.
                        chkSurchargeCheck.Checked = False
                        CheckBox3.Checked = False
                        CheckBox2.Checked = False
                    End If
                ElseIf (RateOfTax = 6 Or RateOfTax = 13) Then
                    ' This group has a single band. Above 10000000, chkSurchargeCheck and
                    ' CheckBox2 are set, never CheckBox3. Anything at or below that clears all
                    ' three.
                    If Val(TxtPaymentAmt.Text) > 10000000 Then
                        If CheckBox1.Checked = True And formcode = "27EQ" Then
                            chkSurchargeCheck.Checked = False
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                        Else
                            chkSurchargeCheck.Checked = True
                            CheckBox3.Checked = False
                            CheckBox2.Checked = True
                        End If

                    Else
                        chkSurchargeCheck.Checked = False
                        CheckBox3.Checked = False
                        CheckBox2.Checked = False
                    End If
                Else
                    ' Codes outside every listed group get no surcharge boxes. The boxes are
                    ' cleared only under the 27EQ/CheckBox1 condition, and the panel is hidden in
                    ' every case.
                    If CheckBox1.Checked = True And formcode = "27EQ" Then
                        chkSurchargeCheck.Checked = False
                        CheckBox2.Checked = False
                        CheckBox3.Checked = False
                    End If

                    ' PnlSurch201327Q is hidden only in these fall-through branches. Nothing in
                    ' this handler makes it visible again.
                    PnlSurch201327Q.Visible = False

                End If
            ElseIf (FinY >= 2015 And formcode = "27Q") Then
                ' This branch is reached only for formcode 27Q when FinY is at least 2015 but not
                ' above 2016. It has no CheckBox1 override, and amounts below a band leave the
                ' boxes unchanged instead of clearing them.
                If (RateOfTax = 7 Or RateOfTax = 9 Or RateOfTax = 10 Or RateOfTax = 11 Or RateOfTax = 3) Then
                    If Val(TxtPaymentAmt.Text) > 100000000 Then
                        chkSurchargeCheck.Checked = True
                        CheckBox3.Checked = True
                        CheckBox2.Checked = False
                    ElseIf (Val(TxtPaymentAmt.Text) >= 10000001 And Val(TxtPaymentAmt.Text) <= 100000000) Then
                        chkSurchargeCheck.Checked = True
                        CheckBox3.Checked = False
                        CheckBox2.Checked = True
                    End If
                ElseIf (RateOfTax = 0 Or RateOfTax = 8 Or RateOfTax = 12 Or RateOfTax = 13) Then
                    ' The lower group here has only one band. Above 10000000 sets CheckBox2, never
                    ' CheckBox3.
                    If Val(TxtPaymentAmt.Text) > 10000000 Then
                        chkSurchargeCheck.Checked = True
                        CheckBox3.Checked = False
                        CheckBox2.Checked = True
                    End If
                Else
                    PnlSurch201327Q.Visible = False
                End If
            Else
                ' This branch covers earlier years, and 27EQ when FinY is not above 2016. Code 3
                ' is absent from the upper group here, so it falls to the Else and hides the
                ' panel.
                If (RateOfTax = 7 Or RateOfTax = 9 Or RateOfTax = 10 Or RateOfTax = 11) Then
                    If Val(TxtPaymentAmt.Text) > 100000000 Then
                        chkSurchargeCheck.Checked = True
                        CheckBox3.Checked = True
                        CheckBox2.Checked = False
                    ElseIf (Val(TxtPaymentAmt.Text) >= 10000001 And Val(TxtPaymentAmt.Text) <= 100000000) Then
                        chkSurchargeCheck.Checked = True
                        CheckBox3.Checked = False
                        CheckBox2.Checked = True
                    End If
                ElseIf (RateOfTax = 0 Or RateOfTax = 8 Or RateOfTax = 12 Or RateOfTax = 13) Then
                    If Val(TxtPaymentAmt.Text) > 10000000 Then
                        chkSurchargeCheck.Checked = True
                        CheckBox3.Checked = False
                        CheckBox2.Checked = True
                    End If
                Else
                    PnlSurch201327Q.Visible = False
                End If
            End If
            ' Both follow-up checks run only on the 27Q/27EQ path, after the boxes have been
            ' settled. They run before the section rates are set below.
            Call Check194N2021CheckBoxes()
            Call CheckPannot_Sur_2013()
        Else
            ' For other forms a single threshold applies. chkSurchargeCheck is ticked above
            ' 10000000 only while it is visible. For example, 15000000 with the box hidden leaves
            ' it unchecked.
            If Val(TxtPaymentAmt.Text) > 10000000 Then
                If chkSurchargeCheck.Visible = True Then
                    chkSurchargeCheck.Checked = True
                Else
                    chkSurchargeCheck.Checked = False
                End If
            Else
                chkSurchargeCheck.Checked = False
            End If
        End If

        ' The section code decides how the rate fields are filled. Each branch is followed by the
        ' same Calculate call, except the K branch when no option is chosen.
        Select Case cmbOtherSectionCode.Text
            Case "K"
                ' Section K requires a choice between RadioButton1 and RadioButton2. The choice is
                ' recorded in SelectOption1 before the rate work at L3.
                If RadioButton1.Checked = True Then
                    SelectOption1 = 1
                    GoTo L3
                ElseIf RadioButton2.Checked = True Then
                    SelectOption1 = 2
                    GoTo L3
                Else
                    ' The warning appears only when LoadType1 is False. When LoadType1 is True,
                    ' the fields are zeroed silently.
                    If LoadType1 = False Then
                        ShowMessage("Please select the option first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    ' Focus moves to btnOtherSelOption and the handler returns, so Calculate is
                    ' skipped for this change.
                    btnOtherSelOption.Select()
                    Exit Sub
                End If
L3:
                ' The lookup is keyed by SelectOption2, not SelectOption1, and the radio button is
                ' set to match SelectOption2. If SelectOption2 is neither "1" nor "2", no rate
                ' field changes for K.
                If SelectOption2 = "1" Then
                    RadioButton1.Checked = True



                    ' Under option 1, amounts up to 200000 carry no rate. All four actual fields
                    ' and their Oth copies are set to 0.
                    If Val(TxtPaymentAmt.Text) <= 200000 Then
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                    Else
                        Dim RdrOth194K As OleDbDataReader
                        ' The reader is read once. HasRows is tested after Read, and the first
                        ' row's TaxRate is used at every step below.
                        RdrOth194K = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        RdrOth194K.Read()
                        If RdrOth194K.HasRows = True Then
                            dTaxRateCheck = RdrOth194K.Item("TaxRate")
                            txtOtherRateTDSAct.Text = RdrOth194K.Item("TaxRate")
                            ' Before each Item access, a closed reader is replaced by the same
                            ' query and read again. This keeps a current row available for the
                            ' next column read.
                            If RdrOth194K.IsClosed = True Then
                                RdrOth194K = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                RdrOth194K.Read()
                            End If

                            ' GetCovid19Rates receives the stored rate, the section code and
                            ' DateTimePicker2's date, and its result replaces the stored rate in
                            ' both dTaxRateCheck and the TDS field.
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(RdrOth194K.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                            If RdrOth194K.IsClosed = True Then
                                RdrOth194K = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                RdrOth194K.Read()
                            End If

                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(RdrOth194K.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                            If RdrOth194K.IsClosed = True Then
                                RdrOth194K = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                RdrOth194K.Read()
                            End If

                            ' CalcSurECSHEC is given the adjusted TDS rate. Its results are read
                            ' back from OtherSC, OtherEC and OtherSHEC into the actual fields.
                            ' When a row is found, the Oth fields are not updated.
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC

                        Else
                            ' If the query returns no row, the section is treated like the
                            ' under-threshold case and every rate field is zeroed.
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        End If
                        ' The reader is closed on both the found and not-found paths before
                        ' control continues to Calculate.
                        RdrOth194K.Close()
                    End If


                End If

                If SelectOption2 = "2" Then
                    RadioButton2.Checked = True
                    ' Option 2 follows the same lookup as option 1, with a higher zero-rate
                    ' threshold. For example, 400000 gives 0 under option 2 but would be looked up
                    ' under option 1.
                    If Val(TxtPaymentAmt.Text) <= 500000 Then
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                    Else
                        Dim RdrOth194K As OleDbDataReader
                        RdrOth194K = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        RdrOth194K.Read()
                        If RdrOth194K.HasRows = True Then
                            dTaxRateCheck = RdrOth194K.Item("TaxRate")
                            txtOtherRateTDSAct.Text = RdrOth194K.Item("TaxRate")
                            If RdrOth194K.IsClosed = True Then
                                RdrOth194K = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                RdrOth194K.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(RdrOth194K.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If RdrOth194K.IsClosed = True Then
                                RdrOth194K = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                RdrOth194K.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(RdrOth194K.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If RdrOth194K.IsClosed = True Then
                                RdrOth194K = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                RdrOth194K.Read()
                            End If
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC

                        Else
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        End If
                        RdrOth194K.Close()
                    End If

                End If
            ' This group of section codes shares one threshold. Amounts up to 1000000 get zero
            ' rates, and larger amounts are looked up.
            Case "L", "MA", "MB", "MC", "MD", "ME", "MF", "MG", "MH", "MI", "MJ"
                If Val(TxtPaymentAmt.Text) <= 1000000 Then
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                    txtOtherRateECOth.Text = txtOtherRateECAct.Text
                    txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                Else
                    Dim RdrOtherAget As OleDbDataReader
                    RdrOtherAget = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    RdrOtherAget.Read()
                    If RdrOtherAget.HasRows = True Then
                        ' The raw TaxRate, Surcharge, EducationCess and Shec columns are kept in
                        ' the shared d-fields. dTxRate and dTaxRateCheck are then overwritten with
                        ' the date-adjusted rate.
                        dTxRate = RdrOtherAget.Item("TaxRate")
                        dSurRate = RdrOtherAget.Item("Surcharge")
                        dECessRate = RdrOtherAget.Item("EducationCess")
                        dShecRate = RdrOtherAget.Item("Shec")
                        dTaxRateCheck = RdrOtherAget.Item("TaxRate")
                        txtOtherRateTDSAct.Text = RdrOtherAget.Item("TaxRate")

                        If RdrOtherAget.IsClosed = True Then
                            RdrOtherAget = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOtherAget.Read()
                        End If

                        dTxRate = GetCovid19Rates(Convert.ToDouble(RdrOtherAget.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        If RdrOtherAget.IsClosed = True Then
                            RdrOtherAget = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOtherAget.Read()
                        End If

                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(RdrOtherAget.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        If RdrOtherAget.IsClosed = True Then
                            RdrOtherAget = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOtherAget.Read()
                        End If

                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(RdrOtherAget.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If RdrOtherAget.IsClosed = True Then
                            RdrOtherAget = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOtherAget.Read()
                        End If
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC

                    Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                    End If
                    RdrOtherAget.Close()
                End If
            ' Section M uses a 200000 threshold. It fills the same shared d-fields as the group
            ' above before applying the date adjustment.
            Case "M"
                If Val(TxtPaymentAmt.Text) <= 200000 Then
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                    txtOtherRateECOth.Text = txtOtherRateECAct.Text
                    txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                Else
                    Dim RdrOth94M As OleDbDataReader
                    RdrOth94M = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    RdrOth94M.Read()
                    If RdrOth94M.HasRows = True Then
                        dTxRate = RdrOth94M.Item("TaxRate")
                        dSurRate = RdrOth94M.Item("Surcharge")
                        dECessRate = RdrOth94M.Item("EducationCess")
                        dShecRate = RdrOth94M.Item("Shec")
                        dTaxRateCheck = RdrOth94M.Item("TaxRate")

                        If RdrOth94M.IsClosed = True Then
                            RdrOth94M = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOth94M.Read()
                        End If

                        txtOtherRateTDSAct.Text = RdrOth94M.Item("TaxRate")

                        If RdrOth94M.IsClosed = True Then
                            RdrOth94M = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOth94M.Read()
                        End If

                        dTxRate = GetCovid19Rates(Convert.ToDouble(RdrOth94M.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        If RdrOth94M.IsClosed = True Then
                            RdrOth94M = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOth94M.Read()
                        End If

                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(RdrOth94M.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If RdrOth94M.IsClosed = True Then
                            RdrOth94M = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOth94M.Read()
                        End If

                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(RdrOth94M.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If RdrOth94M.IsClosed = True Then
                            RdrOth94M = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOth94M.Read()
                        End If

                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC

                    Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                    End If
                    RdrOth94M.Close()


                End If
            ' The sections from here on do their own rate work in helper methods. Calculate still
            ' runs after each one.
            Case "194A"
                CheckRemarkRInSection194A()
            ' All five 194M/194N variants share one helper.
            Case "194M", "194N", "194NC", "194NF", "194NFT"
                CalSection194M194N()
            Case "194K"
                Section194KRates()
            Case "194O"
                Section194ORates()
            Case "194Q"
                Section194QRates()
            ' 194R and 194RP share Section194RRates, and 194S and 194SP share Section194SRates, so
            ' any difference between them must come from state those helpers read.
            Case "194R"
                Section194RRates()
            Case "194RP"
                Section194RRates()
            Case "194S"
                Section194SRates()
            Case "194SP"
                Section194SRates()
            Case Else
                ' Only 194IA with bPanCheck False is handled in the Case Else. Any other unmatched
                ' code changes no rate field here and goes straight to Calculate.
                If cmbOtherSectionCode.Text = "194IA" And bPanCheck = False Then
                    ' The amount picks the lookup option and overwrites the shared SelectOption2.
                    ' For example, 4999999 selects "1" and 5000000 selects "2". Later handlers
                    ' that read SelectOption2 see this value.
                    If Val(TxtPaymentAmt.Text) >= 5000000 Then
                        SelectOption2 = "2"
                    Else
                        SelectOption2 = "1"
                    End If
                    Dim RdrOthage As OleDbDataReader
                    RdrOthage = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    RdrOthage.Read()
                    If RdrOthage.HasRows = True Then
                        dTaxRateCheck = RdrOthage.Item("TaxRate")
                        If RdrOthage.IsClosed = True Then
                            RdrOthage = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOthage.Read()
                        End If
                        txtOtherRateTDSAct.Text = RdrOthage.Item("TaxRate")

                        If RdrOthage.IsClosed = True Then
                            RdrOthage = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOthage.Read()
                        End If

                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(RdrOthage.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        If RdrOthage.IsClosed = True Then
                            RdrOthage = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOthage.Read()
                        End If

                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(RdrOthage.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If RdrOthage.IsClosed = True Then
                            RdrOthage = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            RdrOthage.Read()
                        End If
                        ' Unlike the other sections, 194IA copies the adjusted TDS rate into its
                        ' Oth field.
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        ' When no row is found, only the TDS Oth field is zeroed. The other Oth
                        ' fields keep their earlier values.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = 0

                    End If
                    RdrOthage.Close()
                End If

        End Select

        ' Calculate runs last on every path that did not return early. It sees the amount, the
        ' surcharge boxes and the rate fields as they stand after the steps above.
        Call Calculate()

    End Sub
End Class
