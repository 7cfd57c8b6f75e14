' Recomputes the surcharge check boxes and the section tax rates each time the payment amount text
' changes, then recalculates the transaction. The handler first stores the parsed amount in
' ObjTransactionRevised. For forms 27Q and 27EQ it ticks chkSurchargeCheck, CheckBox2 or CheckBox3
' from the deductee code, the year in FinY and amount bands; for other forms it ticks only
' chkSurchargeCheck, above 10,000,000. It then branches on the section text, either zeroing rates
' below an amount limit, loading them from MasterOtherTaxRate, or calling a section routine.
' Option Compare Text makes every string comparison here ignore case.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb
Imports GenricClass.ClsgeneralFunction
Imports GenerateSelectionQuary.GenerateSQLQuary
Imports GenerateSelectionQuary.FieldName.GenerateFieldNames
Imports TelerikData.ClsTelerikDataManager
Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles every edit of TxtPaymentAmt, including programmatic ones. Apart from the early exits
    ''' for a missing deductee or a missing "K" option, it always ends by calling Calculate, so the
    ''' totals follow the new amount.
    ''' </summary>
    Public Sub TxtPaymentAmt_TextChanged(sender As Object, e As EventArgs) Handles TxtPaymentAmt.TextChanged
        ' This shared flag is set on every change and is never cleared in this handler, so it
        ' stays True after the first edit of the amount.
        AmountChangeFromPayment = True
        If TxtPaymentAmt.Text <> "" Then
            ' Val reads the leading number and stops at the first character it cannot parse. For
            ' example "250000" gives 250000, "12abc" gives 12 and "1,000" gives 1.
            ObjTransactionRevised.PaymentAmount = Val(TxtPaymentAmt.Text)
        Else
            ' An emptied box counts as a zero amount, and all three surcharge boxes are cleared so
            ' no surcharge stays ticked from an earlier amount.
            ObjTransactionRevised.PaymentAmount = Val(0)
            chkSurchargeCheck.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        End If
        ' Because Option Compare Text is on, "27q" or "27eq" also match here.
        If gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
            ' Without a deductee the band choice below has no code to switch on. Returning here
            ' also skips the section-rate logic and the final Calculate.
            If CboDeDeducteeName.SelectedValue Is Nothing Then
                Exit Sub
            End If
            '''Surcharge Change code for 27EQ for 0 FOR NON RESIDENT                               
            If gCurrentFormCode = "27EQ" And RadioButton1.Checked = False And RadioButton2.Checked = False Then
                txtOtherRateSurchargeAct.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
            End If
            ' Both band boxes are cleared first, so only the branch chosen below can tick them.
            ' chkSurchargeCheck is hidden for these forms, and the non-27Q path further down reads
            ' that visibility.
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            chkSurchargeCheck.Visible = False
            ' This test reads formcode, a different variable from the gCurrentFormCode tested
            ' above. If formcode is neither value, control falls to the ElseIf or Else branches
            ' even for a 27Q or 27EQ form.
            If FinY > 2016 And (formcode = "27Q" Or formcode = "27EQ") Then
                ' Val turns the selected value into a number. Text with no leading digits gives 0,
                ' which is handled by the second group.
                Select Case Val(CboDeDeducteeName.SelectedValue)
                    Case 7, 9, 10, 11, 3 '7->ForeignCompany/9->LocalAuthority/10->AnyotherArtificial/11->Firm/3->LLP
                        Dim amount As Double = Val(TxtPaymentAmt.Text)
                        ' Bands for this group: above 100,000,000 sets CheckBox3, and 10,000,001
                        ' to 100,000,000 sets CheckBox2. Amounts of 10,000,000 or less clear
                        ' all three boxes.
                        Select Case amount
                            ' Worked example: 150,000,000 with CheckBox1 unticked ticks
                            ' chkSurchargeCheck and CheckBox3. With CheckBox1 ticked on 27EQ, all
                            ' three boxes are cleared instead. On 27Q, CheckBox1 has no effect in
                            ' this group.
                            Case Is > 100000000
                                If CheckBox1.Checked = True And formcode = "27EQ" Then
                                    chkSurchargeCheck.Checked = False
                                    CheckBox2.Checked = False
                                    CheckBox3.Checked = False
                                Else
                                    chkSurchargeCheck.Checked = True
                                    CheckBox3.Checked = True
                                    CheckBox2.Checked = False
                                End If
                            ' A Case range on a Double matches fractional values only inside its
                            ' bounds. For example, 10,000,000.50 is neither above 100,000,000 nor
                            ' within 10,000,001 to 100,000,000, so it takes Case Else.
                            Case 10000001 To 100000000
                                If CheckBox1.Checked = True And formcode = "27EQ" Then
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
                    ' In this group, CheckBox1 clears the boxes for both 27Q and 27EQ, unlike the
                    ' first group where it applies to 27EQ only.
                    Case 0, 5, 8, 12, 13, 14, 15, 16, 17, 18 '0->CooperativeSociety/5->Individual/8->AOP/12->ResidentCompany/13->HUF/14->GovernmentDeductor/16->BCCDeductor/17->Statutory
                        CheckBox2.Checked = False
                        CheckBox3.Checked = False
                        Dim amount As Double = Val(TxtPaymentAmt.Text)
                        Select Case amount
                            ' Both bands in this group give the same result: chkSurchargeCheck and
                            ' CheckBox2 ticked, and CheckBox3 never ticked. For example, 7,000,000
                            ' and 20,000,000 both tick CheckBox2, while 5,000,000 takes Case Else
                            ' and clears all three.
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
                            Case 5000001 To 10000000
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
                                chkSurchargeCheck.Checked = False               '-- AS Report is Printing surcharge for 27Q Start of the Surcharge Change
                                CheckBox3.Checked = False
                                CheckBox2.Checked = False
                        End Select
                    ' Select Case runs only the first Case that matches, so a code already listed
                    ' in an earlier group is handled there. This group has a single band, above
                    ' 10,000,000.
                    Case 6, 13 'Ration Dealer/Recognised Provident Fund
                        Dim amount As Double = Val(TxtPaymentAmt.Text)
                        Select Case amount
                            ' For example, 10,000,001 with CheckBox1 unticked ticks
                            ' chkSurchargeCheck and CheckBox2. 10,000,000 or less clears all three
                            ' boxes.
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
                                chkSurchargeCheck.Checked = False               '-- AS Report is Printing surcharge for 27Q Start of the Surcharge Change
                                CheckBox3.Checked = False
                                CheckBox2.Checked = False
                        End Select
                    ' For any other deductee code, the boxes are left as set above unless
                    ' CheckBox1 is ticked, and the panel PnlSurch201327Q is hidden.
                    Case Else
                        If CheckBox1.Checked = True And (formcode = "27EQ" Or formcode = "27Q") Then
                            chkSurchargeCheck.Checked = False
                            CheckBox2.Checked = False
                            CheckBox3.Checked = False
                        End If
                        PnlSurch201327Q.Visible = False
                End Select
            ElseIf FinY >= 2015 And formcode = "27Q" Then
                ' Used when FinY is 2015 or 2016 with formcode 27Q, or a later year whose formcode
                ' failed the test above. CheckBox1 plays no part in this branch.
                Select Case Val(CboDeDeducteeName.SelectedValue)
                    Case 7, 9, 10, 11, 3
                        Dim amount As Double = Val(TxtPaymentAmt.Text)
                        ' There is no Case Else, so at or below 10,000,000 chkSurchargeCheck keeps
                        ' its earlier state, and CheckBox2 and CheckBox3 stay cleared from above.
                        Select Case amount
                            Case Is > 100000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = True
                                CheckBox2.Checked = False
                            Case 10000001 To 100000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                        End Select
                    Case 0, 8, 12, 13
                        Dim amount As Double = Val(TxtPaymentAmt.Text)
                        ' Only amounts above 10,000,000 tick anything in this group; any other
                        ' amount leaves chkSurchargeCheck as it was.
                        Select Case amount
                            Case Is > 10000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                        End Select
                    Case Else
                        PnlSurch201327Q.Visible = False
                End Select
            Else
                ' Used for the remaining cases. Deductee code 3 is not in the first group here, so
                ' it falls to Case Else and hides the panel.
                Select Case Val(CboDeDeducteeName.SelectedValue)
                    Case 7, 9, 10, 11
                        Dim amount As Double = Val(TxtPaymentAmt.Text)
                        ' As in the branch above, there is no Case Else, so smaller amounts leave
                        ' chkSurchargeCheck unchanged.
                        Select Case amount
                            Case Is > 100000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = True
                                CheckBox2.Checked = False
                            Case 10000001 To 100000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                        End Select
                    Case 0, 8, 12, 13
                        Dim amount As Double = Val(TxtPaymentAmt.Text)
                        Select Case amount
                            Case Is > 10000000
                                chkSurchargeCheck.Checked = True
                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                        End Select
                    Case Else
                        PnlSurch201327Q.Visible = False
                End Select
            End If
            ' sender is typed Object, so .name is resolved late at run time. When the TextChanged
            ' event raises this handler, it is the name of TxtPaymentAmt.
            Check194N2021CheckBoxes(sender.name)
            ' Both calls run after the band logic, so they see the check box states chosen above.
            CheckPannot_Sur_2013()
        Else
            ' For other forms, a single threshold applies. For example, 12,000,000 ticks
            ' chkSurchargeCheck only while it is visible, and 10,000,000 or less always unticks
            ' it. The 27Q path in this handler sets Visible to False.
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
        'Please note cmbOtherSectionCode.Text is the combobox which is diplaying the section number in front of name of the section and GridSectionCode which is invisible and stores only code of section. 
        Select Case cmbOtherSectionCode.Text
            ' Section K needs an option chosen by radio button. SelectOption1 records it as 1 or 2
            ' before the rate lookup.
            Case "K"
                If RadioButton1.Checked Then
                    SelectOption1 = 1
                ElseIf RadioButton2.Checked Then
                    SelectOption1 = 2
                Else
                    ' The prompt is suppressed while LoadType1 is True. Either way the rates are
                    ' zeroed, focus moves to the option button, and the handler returns without
                    ' calling Calculate.
                    If LoadType1 = False Then
                        ShowMessage("Please select the option first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    btnOtherSelOption.Select()
                    Exit Sub
                End If


                ' SelectOption2 decides the amount limit: 200,000 for option 1 and 500,000 for
                ' option 2. It is also passed to ReturnQueryStr to pick the rate row. The two If
                ' blocks are separate, but SelectOption2 can equal only one value.
                If SelectOption2 = "1" Then

                    RadioButton1.Checked = True
                    ' The test is on the amount in TxtPaymentAmt. For example, 200,000 zeroes
                    ' every rate, while 200,001 goes to the table lookup.
                    If Val(TxtPaymentAmt.Text) <= 200000 Then   ''' when number of payments less than limit

                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                    Else '''' when number of payments more than limit 

                        ' The query is built from table, section text, option and FinY. Read
                        ' positions the reader on the first row, if there is one, and HasRows
                        ' decides between loading the rates and zeroing them.
                        Dim OtherRateStr As String = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                        Dim OtherRateDr As OleDbDataReader = getDataReader(OtherRateStr)
                        OtherRateDr.Read()
                        If OtherRateDr.HasRows() = True Then
                            ' The raw table values are kept in form fields. The TDS figures are
                            ' then replaced below by the GetCovid19Rates result for the section
                            ' and the date in DateTimePicker2.
                            dTxRate = OtherRateDr.Item("TaxRate")
                            dSurRate = OtherRateDr.Item("Surcharge")
                            dECessRate = OtherRateDr.Item("EducationCess")
                            dShecRate = OtherRateDr.Item("Shec")
                            dTaxRateCheck = OtherRateDr.Item("TaxRate")

                            ' Each of these guards reruns the same query and reads its first row
                            ' if the reader has been closed. This keeps the next Item call on a
                            ' current row.
                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If

                            dTxRate = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If

                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If

                            ' From FinY 2017 on, 27EQ hands the adjusted rate to
                            ' Budget201727EQChange. Otherwise the TDS box is filled from the row,
                            ' then overwritten with the adjusted rate, and CalcSurECSHEC is called
                            ' with it.
                            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                                Budget201727EQChange(dTaxRateCheck)
                            Else
                                txtOtherRateTDSAct.Text = OtherRateDr.Item("TaxRate")

                                If OtherRateDr.IsClosed Then
                                    OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                    OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                    OtherRateDr.Read()
                                End If

                                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                If OtherRateDr.IsClosed Then
                                    OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                    OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                    OtherRateDr.Read()
                                End If
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                            End If

                            ' These lines run after either branch above and copy OtherSC, OtherEC
                            ' and OtherSHEC as they stand at that point into the surcharge and
                            ' cess boxes. The Oth boxes are not updated on this path.
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                        Else
                            ' No rate row for this section, option and year means no deduction:
                            ' every actual rate is zero and the Oth boxes are mirrored to match.
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                        End If
                        ' This closes whichever reader was last assigned, which may be one
                        ' reopened by a guard above.
                        OtherRateDr.Close()

                    End If
                End If

                If SelectOption2 = "2" Then
                    RadioButton2.Checked = True
                    ' For example, 500,000 zeroes every rate, while 500,001 loads them from the
                    ' table.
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
                        ' The lookup follows the same steps as option 1, with SelectOption2 now
                        ' "2" in the query.
                        Dim OtherRateStr As String = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                        Dim OtherRateDr As OleDbDataReader = getDataReader(OtherRateStr)
                        OtherRateDr.Read()
                        If OtherRateDr.HasRows() = True Then
                            dTxRate = OtherRateDr.Item("TaxRate")
                            dSurRate = OtherRateDr.Item("Surcharge")
                            dECessRate = OtherRateDr.Item("EducationCess")
                            dShecRate = OtherRateDr.Item("Shec")
                            dTaxRateCheck = OtherRateDr.Item("TaxRate")

                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If
                            ' The TDS rate is adjusted twice more below, once for dTaxRateCheck
                            ' and once for the box, each after a reopen guard.
                            dTxRate = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If
                            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                                Budget201727EQChange(dTaxRateCheck)
                            Else
                                txtOtherRateTDSAct.Text = OtherRateDr.Item("TaxRate")

                                If OtherRateDr.IsClosed Then
                                    OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                    OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                    OtherRateDr.Read()
                                End If
                                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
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
                        OtherRateDr.Close()

                    End If
                End If

            Case "1075", "1076", "1077", "1078", "1079", "1080", "1081", "1082", "1083", "1084", "1085"
                ' These sections share one limit. For example, 1,000,000 zeroes every rate, while
                ' 1,000,001 loads them with the current SelectOption2, which this branch does not
                ' set.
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

                    ' The lookup follows the same steps as section K: read the row, adjust by
                    ' date, then Budget201727EQChange or CalcSurECSHEC, then copy the surcharge
                    ' and cess values.
                    Dim OtherRateStr As String = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    Dim OtherRateDr As OleDbDataReader = getDataReader(OtherRateStr)
                    OtherRateDr.Read()
                    If OtherRateDr.HasRows() = True Then

                        dTxRate = OtherRateDr.Item("TaxRate")
                        dSurRate = OtherRateDr.Item("Surcharge")
                        dECessRate = OtherRateDr.Item("EducationCess")
                        dShecRate = OtherRateDr.Item("Shec")
                        dTaxRateCheck = OtherRateDr.Item("TaxRate")

                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If

                        dTxRate = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If

                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If

                        If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                            Budget201727EQChange(dTaxRateCheck)
                        Else
                            txtOtherRateTDSAct.Text = OtherRateDr.Item("TaxRate")
                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If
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
                    OtherRateDr.Close()

                End If
            Case "M"
                ' Section M zeroes every rate up to 200,000. Above that, the rate is looked up
                ' with the current SelectOption2.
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
                    Dim OtherRateStr As String = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    Dim OtherRateDr As OleDbDataReader = getDataReader(OtherRateStr)
                    OtherRateDr.Read()
                    If OtherRateDr.HasRows() = True Then

                        dTxRate = OtherRateDr.Item("TaxRate")
                        dSurRate = OtherRateDr.Item("Surcharge")
                        dECessRate = OtherRateDr.Item("EducationCess")
                        dShecRate = OtherRateDr.Item("Shec")
                        dTaxRateCheck = OtherRateDr.Item("TaxRate")

                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If
                        If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                            Budget201727EQChange(dTaxRateCheck)
                        Else
                            ' This branch has one more reopen guard before the first Item call, so
                            ' the raw TDS rate is read from a current row.
                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If
                            txtOtherRateTDSAct.Text = OtherRateDr.Item("TaxRate")
                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If OtherRateDr.IsClosed Then
                                OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                                OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                                OtherRateDr.Read()
                            End If
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                        End If

                        ' As in section K, the surcharge and cess boxes take the shared Other
                        ' values after whichever routine ran.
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
                    OtherRateDr.Close()

                End If

            ' The sections from here on have dedicated routines that set their own rates, so none
            ' of the zero-or-lookup logic above runs for them.
            Case "393(1)-5(ii).D(a)"
                CheckRemarkRInSection194A()
            Case "393(1)-6(ii)", "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                Budget201926Q194M194NChange()
            Case "393(1)-4(i)"
                Section194KRates()
            Case "393(1)-8(v)"
                Section194ORates()
            Case "393(1)-8(ii)"
                Section194QRates()
            ' Visual Basic Select Case does not fall through, so each section text is listed with
            ' the routine it runs.
            Case "393(1)-8(iv)", "393(1)-8(iv)-Note 6"
                Section194RRates()
            Case "393(1)-8(vi)", "393(1)-8(vi)-Note 6"
                Section194SRates()

            ' Of the remaining sections, only 393(1)-3(iii) with bPanCheck False changes rates
            ' here. Any other section keeps its current rate boxes before Calculate.
            Case Else
                If cmbOtherSectionCode.Text = "393(1)-3(iii)" And bPanCheck = False Then
                    ' The option is chosen by amount and kept in the shared SelectOption2, so
                    ' later lookups also see it. For example, 5,000,000 picks option 2 and
                    ' 4,999,999 picks option 1.
                    If Val(TxtPaymentAmt.Text) >= 5000000 Then
                        SelectOption2 = 2
                    Else
                        SelectOption2 = 1
                    End If

                    Dim OtherRateStr As String = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                    Dim OtherRateDr As OleDbDataReader = getDataReader(OtherRateStr)
                    OtherRateDr.Read()
                    If OtherRateDr.HasRows() = True Then

                        dTxRate = OtherRateDr.Item("TaxRate")
                        dSurRate = OtherRateDr.Item("Surcharge")
                        dECessRate = OtherRateDr.Item("EducationCess")
                        dShecRate = OtherRateDr.Item("Shec")
                        dTaxRateCheck = OtherRateDr.Item("TaxRate")
                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If
                        txtOtherRateTDSAct.Text = OtherRateDr.Item("TaxRate")
                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If

                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(OtherRateDr.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If OtherRateDr.IsClosed Then
                            OtherRateStr = ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                            OtherRateDr = DataAccessLayer.ClsDLDataManager.getDataReader(OtherRateStr)
                            OtherRateDr.Read()
                        End If

                        ' Unlike the other lookup branches, this one mirrors the adjusted TDS rate
                        ' into the Oth box before CalcSurECSHEC runs. It always uses
                        ' CalcSurECSHEC, whatever the form or year.
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")

                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else

                        ' When no row is found, the actual rates are zeroed but the Oth boxes keep
                        ' their earlier values.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    OtherRateDr.Close()
                End If
        End Select
        ' Calculate is reached by every path except the two early returns, so the totals always
        ' reflect the rate boxes set above.
        Call Calculate()
    End Sub
End Class
