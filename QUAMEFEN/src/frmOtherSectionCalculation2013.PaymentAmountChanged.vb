' Recomputes the surcharge flags and TDS rate boxes whenever the payment amount text changes, then
' recalculates the transaction. The amount is stored in ObjTransaction, and the three surcharge
' check boxes are set from the deductee code, the amount band, FinY and the form code. Then, by
' section code, the handler zeroes the rate boxes below a threshold, looks rates up in
' MasterOtherTaxRate, or hands off to a section routine. Looked-up rates pass through
' GetCovid19Rates and then Budget201727EQChange or CalcSurECSHEC, whose OtherSC, OtherEC and
' OtherSHEC fill the surcharge and cess boxes. Calculate runs last unless an early exit skips it;
' Option Compare Text makes every string comparison here case-insensitive, so "27eq" matches
' "27EQ".
Option Compare Text
Imports Telerik.WinControls.UI
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Partial Public Class frmOtherSectionCalculation2013
    Inherits RadForm

    Public Sub TxtPaymentAmt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPaymentAmt.TextChanged
        ' The flag is raised before any other work and is not reset anywhere in this handler, so
        ' it stays True even when the handler exits early.
        AmountChangeFromPayment = True
        If TxtPaymentAmt.Text <> "" Then
            ' Val reads only the leading number and stops at the first character it cannot parse,
            ' so "150000" stores 150000 but "1,50,000" stores 1.
            ObjTransaction.PaymentAmount = Val(TxtPaymentAmt.Text)
        Else
            ' An emptied box counts as a zero amount. All three surcharge check boxes are cleared
            ' here, so no band from an earlier, larger amount survives.
            ObjTransaction.PaymentAmount = Val(0)
            chkSurchargeCheck.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        End If
        ' Only forms 27Q and 27EQ use the deductee-code and amount bands below; every other form
        ' takes the simpler single-threshold test in the Else branch.
        If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then

            ' With no deductee chosen, the handler leaves before the section rates and Calculate
            ' run, although the amount was already stored in ObjTransaction.
            If CboDeDeducteeName.SelectedValue Is Nothing Then Exit Sub

            ' For 27EQ with neither option button chosen, surcharge, EC and SHEC are forced to 0
            ' while the TDS rate is kept, and every actual rate is copied to its "Oth" box.
            If gCurrentFormCode = "27EQ" And RadioButton1.Checked = False And RadioButton2.Checked = False Then

                txtOtherRateSurchargeAct.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
            End If

            ' Both band boxes start cleared, so only the amount bands below can set them again;
            ' amounts below every band leave them unchecked.
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            ' The surcharge box is hidden for these forms, but its Checked state is still set by
            ' the bands below and stays available to later code.
            chkSurchargeCheck.Visible = False

            ' This first branch covers FinY after 2016 for 27Q and 27EQ, where CheckBox1 can
            ' override the bands and force all three boxes off.
            If FinY > 2016 And (formcode = "27Q" Or formcode = "27EQ") Then
                ' The deductee combo's SelectedValue is read as a number with Val, so each Case
                ' list below is matched against that numeric code.
                Select Case Val(CboDeDeducteeName.SelectedValue)
                    ' Val returns a Double, so the bands compare the amount including paise.
                    ' Amounts up to 10000000 leave CheckBox2
                    ' and CheckBox3 as cleared above.
                    Case 7, 9, 10, 11, 3
                        ' Select Case takes the first Case that matches, so the larger limit must
                        ' come first. For example, 250000000 gets chkSurchargeCheck and CheckBox3,
                        ' while 25000000 fails the first test and gets chkSurchargeCheck and
                        ' CheckBox2.
                        Select Case Val(TxtPaymentAmt.Text)
                            Case Is > 100000000
                                ' When CheckBox1 is ticked on 27EQ, all three boxes are cleared
                                ' whatever the amount; on 27Q the band result applies.
                                If CheckBox1.Checked = True And formcode = "27EQ" Then
                                    chkSurchargeCheck.Checked = False
                                    CheckBox2.Checked = False
                                    CheckBox3.Checked = False
                                Else
                                    chkSurchargeCheck.Checked = True
                                    CheckBox3.Checked = True
                                    CheckBox2.Checked = False
                                End If
                            Case Is > 10000000
                                If CheckBox1.Checked = True And formcode = "27EQ" Then
                                    chkSurchargeCheck.Checked = False
                                    CheckBox2.Checked = False
                                    CheckBox3.Checked = False
                                Else
                                    chkSurchargeCheck.Checked = True
                                    CheckBox3.Checked = False
                                    CheckBox2.Checked = True
                                End If
                        End Select

                    ' This group has two bands, above 10000000 and above 5000000, and both give
                    ' the same state. For example, 6000000 sets chkSurchargeCheck and CheckBox2,
                    ' while 5000000 or less clears all three.
                    Case 0, 5, 8, 12, 13, 14, 15, 16, 17, 18

                        CheckBox2.Checked = False
                        CheckBox3.Checked = False

                        Select Case Val(TxtPaymentAmt.Text)
                            Case Is > 10000000
                                ' In this group the CheckBox1 override applies to both 27Q and
                                ' 27EQ, not only to 27EQ as in the first group.
                                If CheckBox1.Checked = True And (formcode = "27EQ" Or formcode = "27Q") Then
                                    chkSurchargeCheck.Checked = False
                                    CheckBox2.Checked = False
                                    CheckBox3.Checked = False
                                Else
                                    chkSurchargeCheck.Checked = True
                                    CheckBox3.Checked = False
                                    CheckBox2.Checked = True
                                End If
                            Case Is > 5000000
                                If CheckBox1.Checked = True And (formcode = "27EQ" Or formcode = "27Q") Then
                                    chkSurchargeCheck.Checked = False
                                    CheckBox2.Checked = False
                                    CheckBox3.Checked = False
                                Else
                                    chkSurchargeCheck.Checked = True
                                    CheckBox3.Checked = False
                                    CheckBox2.Checked = True
                                End If
                            Case Else
                                chkSurchargeCheck.Checked = False
                                CheckBox3.Checked = False
                                CheckBox2.Checked = False
                        End Select
                    Case 6, 13
                        ' For these codes only amounts above 10000000 set a surcharge band;
                        ' anything smaller clears all three boxes.
                        Select Case Val(TxtPaymentAmt.Text)
                            Case Is > 10000000
                                If CheckBox1.Checked = True And (formcode = "27EQ" Or formcode = "27Q") Then
                                    chkSurchargeCheck.Checked = False
                                    CheckBox2.Checked = False
                                    CheckBox3.Checked = False
                                Else
                                    chkSurchargeCheck.Checked = True
                                    CheckBox3.Checked = False
                                    CheckBox2.Checked = True
                                End If
                            Case Else
                                chkSurchargeCheck.Checked = False
                                CheckBox3.Checked = False
                                CheckBox2.Checked = False
                        End Select
                    Case Else
                        ' Deductee codes outside every list get no surcharge band, and the
                        ' surcharge panel is hidden. CheckBox1 still clears the three boxes when
                        ' ticked.
                        If CheckBox1.Checked = True And (formcode = "27EQ" Or formcode = "27Q") Then
                            chkSurchargeCheck.Checked = False
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                        End If
                        PnlSurch201327Q.Visible = False
                End Select
            ElseIf FinY >= 2015 And formcode = "27Q" Then
                ' This branch handles 27Q when FinY is at least 2015 but the first branch's FinY
                ' test did not hold. Unlike that branch, small amounts leave chkSurchargeCheck as
                ' it was, because the Case Else blocks do nothing.
                Select Case Val(CboDeDeducteeName.SelectedValue)
                    Case 7, 9, 10, 11, 3
                        ' Same band order as above: 150000000 sets CheckBox3, and 50000000 sets
                        ' CheckBox2, each together with chkSurchargeCheck.
                        Select Case Val(TxtPaymentAmt.Text)
                            Case Is > 100000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = True
                                CheckBox2.Checked = False
                            Case Is > 10000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                            ' Amounts up to 10000000 leave all three boxes untouched here, so
                            ' chkSurchargeCheck keeps whatever state it had before this change.
                            Case Else
                        End Select

                    Case 0, 8, 12, 13
                        ' These deductee codes have one band only. Above 10000000 they get
                        ' CheckBox2; below it nothing changes.
                        Select Case Val(TxtPaymentAmt.Text)
                            Case Is > 10000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                            Case Else
                        End Select
                    Case Else
                        PnlSurch201327Q.Visible = False
                End Select
            Else
                ' This is the fallback for earlier years and for 27EQ up to 2016. Deductee code 3
                ' is not in the two-band list here, so it reaches Case Else and hides the panel.
                Select Case Val(CboDeDeducteeName.SelectedValue)
                    Case 7, 9, 10, 11
                        ' Same two-band split as the later years, but with no CheckBox1 override.
                        Select Case Val(TxtPaymentAmt.Text)
                            Case Is > 100000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = True
                                CheckBox2.Checked = False
                            Case Is > 10000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                            Case Else

                        End Select
                    ' Codes 0, 8, 12 and 13 share the single 10000000 band in this fallback as
                    ' well.
                    Case 0, 8, 12, 13
                        Select Case Val(TxtPaymentAmt.Text)
                            Case Is > 10000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                            Case Else

                        End Select
                    Case Else
                        PnlSurch201327Q.Visible = False
                End Select
            End If
            ' The raising control's name is read through late binding on sender and passed on, so
            ' this call needs a sender that exposes a Name member.
            Check194N2021CheckBoxes(sender.name)
            ' Runs after every band branch, so it sees the final check box states set above.
            CheckPannot_Sur_2013()
        Else
            ' For forms other than 27Q and 27EQ, the surcharge box is ticked only when the amount
            ' exceeds 10000000 and the box is visible; otherwise it is cleared. For example,
            ' 20000000 with the box hidden leaves it unchecked.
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
        ' This second stage sets the rate boxes by section code and runs for every form code,
        ' after the surcharge flags have been decided.
        Select Case cmbOtherSectionCode.Text
            Case "K"
                ' The option chosen by the radio buttons is recorded in SelectOption1. The rate
                ' lookup below uses SelectOption2 instead.
                If RadioButton1.Checked = True Then
                    SelectOption1 = 1
                ElseIf RadioButton2.Checked = True Then
                    SelectOption1 = 2
                Else
                    ' Without a chosen option the rates are zeroed and focus moves to
                    ' btnOtherSelOption. The message is shown only when LoadType1 is False. The
                    ' Exit Sub also skips Calculate.
                    If LoadType1 = False Then ShowMessage("Please select the option first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    btnOtherSelOption.Select()
                    Exit Sub
                End If
                ' SelectOption2 decides which option block runs and re-ticks the matching radio
                ' button, so the display follows the stored option.
                If SelectOption2 = "1" Then
                    RadioButton1.Checked = True
                    ' Under option 1, amounts up to 200000 carry no rate. For example, 200000
                    ' zeroes every box, while 200001 goes to the table lookup.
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
                        Dim rs As OleDbDataReader = Nothing
                        ' The query is keyed on section code, option and FinY. Read moves onto the
                        ' first row, so the Item calls below read that row; HasRows is False when
                        ' the query returns nothing.
                        rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rs.Read()
                        If rs.HasRows Then

                            ' The raw table rates are kept in the form fields first. The tax rate
                            ' is then replaced by its GetCovid19Rates result below, while the
                            ' surcharge and cess rates keep the table values.
                            dTxRate = rs.Item("TaxRate")
                            dSurRate = rs.Item("Surcharge")
                            dECessRate = rs.Item("EducationCess")
                            dShecRate = rs.Item("Shec")
                            dTaxRateCheck = rs.Item("TaxRate")
                            ' Before each later field read, a reader that has been closed is
                            ' reopened with the same query and moved to its first row, so every
                            ' read sees the same record.
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If

                            ' GetCovid19Rates takes the table rate, the section code and the date
                            ' from DateTimePicker2, and its result replaces the raw rate in
                            ' dTxRate.
                            dTxRate = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If
                            ' 27EQ after 2016 passes the adjusted rate to Budget201727EQChange.
                            ' Every other case fills the TDS box and derives surcharge and cess
                            ' through CalcSurECSHEC.
                            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                                Budget201727EQChange(dTaxRateCheck)
                            Else
                                ' The raw table rate written here is replaced by the adjusted rate
                                ' two steps later.
                                txtOtherRateTDSAct.Text = rs.Item("TaxRate")
                                If rs.IsClosed Then
                                    rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    rs.Read()
                                End If
                                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                If rs.IsClosed Then
                                    rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    rs.Read()
                                End If
                                ' The rate is read back from the text box with Val, so
                                ' CalcSurECSHEC receives the adjusted rate as displayed.
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                            End If
                            ' OtherSC, OtherEC and OtherSHEC are read after either routine, so
                            ' they hold whatever values were current when that routine returned.
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                        Else
                            ' With no matching row, every actual rate is zeroed and copied to its
                            ' "Oth" box, the same as below the threshold.
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        End If
                        ' Closes the reader rs refers to now. Any earlier reader it replaced had
                        ' already closed before being replaced.
                        rs.Close()
                    End If
                End If
                ' This is a separate If, not an ElseIf. SelectOption2 values other than "1" and
                ' "2" leave the rate boxes unchanged.
                If SelectOption2 = "2" Then

                    RadioButton2.Checked = True

                    ' Option 2 has a higher floor: amounts up to 500000 carry no rate, so 500000
                    ' zeroes everything and 500001 triggers the lookup.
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
                        Dim rs As OleDbDataReader = Nothing
                        ' Same lookup and reopen pattern as option 1, keyed on SelectOption2 =
                        ' "2".
                        rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        rs.Read()
                        If rs.HasRows Then

                            dTxRate = rs.Item("TaxRate")
                            dSurRate = rs.Item("Surcharge")
                            dECessRate = rs.Item("EducationCess")
                            dShecRate = rs.Item("Shec")
                            dTaxRateCheck = rs.Item("TaxRate")
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If
                            dTxRate = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If
                            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                                ' As with option 1, 27EQ after 2016 hands the adjusted rate to
                                ' Budget201727EQChange instead of CalcSurECSHEC.
                                Budget201727EQChange(dTaxRateCheck)
                            Else
                                txtOtherRateTDSAct.Text = rs.Item("TaxRate")
                                If rs.IsClosed Then
                                    rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    rs.Read()
                                End If
                                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                            End If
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
                        rs.Close()
                    End If
                End If
            Case "L", "MA", "MB", "MC", "MD", "ME", "MF", "MG", "MH", "MI", "MJ"
                ' Section L and the MA to MJ codes share one floor: amounts up to 1000000 carry no
                ' rate. For example, 1000000 zeroes every box, while 1000001 looks the rate up.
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
                    Dim rs As OleDbDataReader = Nothing
                    ' The query still passes SelectOption2 although these sections have no option
                    ' buttons, so the row found depends on its current value.
                    rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    rs.Read()
                    If rs.HasRows Then

                        dTxRate = rs.Item("TaxRate")
                        dSurRate = rs.Item("Surcharge")
                        dECessRate = rs.Item("EducationCess")
                        dShecRate = rs.Item("Shec")
                        dTaxRateCheck = rs.Item("TaxRate")
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                            Budget201727EQChange(dTaxRateCheck)
                        Else
                            txtOtherRateTDSAct.Text = rs.Item("TaxRate")
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                        End If
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC

                    Else
                        ' With no matching row, the boxes are zeroed and the actual rates copied
                        ' to their "Oth" boxes.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                    End If
                    rs.Close()
                End If
            Case "M"
                ' Section M uses a 200000 floor: 200000 or less zeroes every rate, and anything
                ' larger goes to the lookup.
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
                    Dim rs As OleDbDataReader = Nothing
                    ' Same lookup, COVID adjustment and 27EQ-after-2016 split as the sections
                    ' above.
                    rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    rs.Read()
                    If rs.HasRows Then

                        dTxRate = rs.Item("TaxRate")
                        dSurRate = rs.Item("Surcharge")
                        dECessRate = rs.Item("EducationCess")
                        dShecRate = rs.Item("Shec")
                        dTaxRateCheck = rs.Item("TaxRate")
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                            Budget201727EQChange(dTaxRateCheck)
                        Else
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If
                            txtOtherRateTDSAct.Text = rs.Item("TaxRate")
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If rs.IsClosed Then
                                rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                rs.Read()
                            End If
                            ' The adjusted TDS rate shown in the box drives the surcharge and cess
                            ' values read just below.
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                        End If

                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        ' No row for section M zeroes every rate box and copies the actual values
                        ' to their "Oth" boxes.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                    End If
                    rs.Close()
                End If
            Case "194A"
                ' Section 194A leaves its rates to this routine, with no amount threshold applied
                ' here.
                CheckRemarkRInSection194A()
            Case "194M", "194N", "194NC", "194NF", "194NFT"
                ' These 194M and 194N variants share one routine, so any change to their rates
                ' belongs there.
                Budget201926Q194M194NChange()
            Case "194K"
                ' Sections 194K, 194O and 194Q each delegate to their own rate routine.
                Section194KRates()
            Case "194O"
                Section194ORates()
            Case "194Q"
                Section194QRates()

            ' VB does not fall through to the next Case, so codes sharing a routine share one Case.
            Case "194R", "194RP"
                ' Both 194R variants use the same routine, as do both 194S variants below.
                Section194RRates()
            Case "194S", "194SP"
                Section194SRates()
            Case "194IA"
                ' The 194IA rates are set only when modCommon.bPanCheck is False; otherwise this
                ' section leaves the boxes as they are.
                If modCommon.bPanCheck = False Then
                    ' The amount picks the table option. For example, 5000000 or more selects 2
                    ' and 4999999 selects 1, which overwrites any SelectOption2 set earlier.
                    If Val(TxtPaymentAmt.Text) >= 5000000 Then
                        SelectOption2 = 2
                    Else
                        SelectOption2 = 1
                    End If
                    Dim rs As OleDbDataReader = Nothing
                    ' The lookup is keyed on the option chosen just above, so the same section can
                    ' return a different row as the amount crosses 5000000.
                    rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    rs.Read()
                    If rs.HasRows Then

                        dTxRate = rs.Item("TaxRate")
                        dSurRate = rs.Item("Surcharge")
                        dECessRate = rs.Item("EducationCess")
                        dShecRate = rs.Item("Shec")
                        dTaxRateCheck = rs.Item("TaxRate")
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        ' Unlike the sections above, 194IA has no 27EQ split. The adjusted rate
                        ' fills both the actual and "Oth" TDS boxes before CalcSurECSHEC runs.
                        txtOtherRateTDSAct.Text = rs.Item("TaxRate")
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(rs.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If rs.IsClosed Then
                            rs = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rs.Read()
                        End If
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        ' With no row, only the actual boxes are zeroed; the "Oth" boxes keep
                        ' their previous values.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    rs.Close()

                End If

        End Select

        ' Runs after every section path except the two early exits, so the totals use the rates
        ' and surcharge flags this handler just set.
        Calculate()
    End Sub

End Class
