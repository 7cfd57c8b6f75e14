' Handles edits to the payment amount on this calculation form. It stores the parsed amount on
' ObjTransaction and sets the surcharge checkbox state from the amount, deductee code, financial
' year and form code. It then fills the TDS, surcharge, EC and SHEC rate textboxes for the
' selected section code and finishes by calling Calculate. Rates come from the MasterOtherTaxRate
' query, keyed by section code, SelectOption2 and FinY; the tax rate is passed through
' GetCovid19Rates and then either Budget201727EQChange or CalcSurECSHEC, and the results are read
' back from the shared OtherSC, OtherEC and OtherSHEC fields. Several section codes hand rate
' setting to their own routines instead. Option Compare Text makes the string comparisons and
' Select Case matches in this file case-insensitive, so "k" matches "K" and "27eq" matches "27EQ".
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs on every text change of TxtPaymentAmt, so each keystroke recomputes checkbox state and
    ''' rates. It reads and writes form-level state (SelectOption1, SelectOption2, dTxRate,
    ''' dSurRate, dECessRate, dShecRate, dTaxRateCheck), which other handlers on this class then
    ''' see.
    ''' </summary>
    Public Sub TxtPaymentAmt_TextChanged(sender As Object, e As EventArgs) Handles TxtPaymentAmt.TextChanged
        ' Set on entry and not cleared anywhere in this method, so the flag stays True after the
        ' handler ends, including after either early Exit Sub.
        AmountChangeFromPayment = True
        ' Only an exactly empty string takes the Else branch. Whitespace or non-numeric text goes
        ' to Val, which reads the leading numeric part: "12abc" gives 12, "1,000" gives 1 because
        ' Val stops at the comma, and "abc" gives 0.
        If (TxtPaymentAmt.Text <> "") Then

            ObjTransaction.PaymentAmount = Val(TxtPaymentAmt.Text)

        Else
            ' An empty amount also clears all three surcharge checkboxes, so the 27Q/27EQ logic
            ' below starts from an unchecked state when cp evaluates to 0.
            ObjTransaction.PaymentAmount = Val(0)
            Me.chkSurchargeCheck.Checked = False
            Me.CheckBox2.Checked = False
            Me.CheckBox3.Checked = False
        End If

        ' The outer test uses gCurrentFormCode, while the year branches inside test formcode, so
        ' the inner branch taken depends on both variables.
        If gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
            ' With no deductee selected, the handler leaves here and skips rate setting and the
            ' final Calculate call; only PaymentAmount and the flag above have been updated.
            If CboDeDeducteeName.SelectedValue Is Nothing Then Exit Sub

            ' A 27EQ return with neither option radio button checked zeroes the surcharge, EC and
            ' SHEC Act rates and mirrors all four Act values into the Oth boxes. TDS Act is not
            ' zeroed here, so its current value is copied to TDS Oth as it stands.
            If gCurrentFormCode = "27EQ" And RadioButton1.Checked = False And RadioButton2.Checked = False Then
                txtOtherRateSurchargeAct.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
            End If

            ' Clears both band checkboxes before the deductee logic. Any case below that sets
            ' neither of them leaves them unchecked, while chkSurchargeCheck keeps its earlier
            ' value.
            Me.CheckBox2.Checked = False
            Me.CheckBox3.Checked = False
            ' The checkbox is hidden for 27Q/27EQ but its Checked state is still set below. The
            ' Else branch for other forms uses Visible to decide whether to check it.
            Me.chkSurchargeCheck.Visible = False
            ' Chooses the rule set by year and form code. FinY 2017 with "27EQ" takes this branch.
            ' FinY 2015 or 2016 with "27Q" takes the ElseIf. FinY 2016 with "27EQ", or any year
            ' below 2015, takes the final Else.
            If FinY > 2016 And (formcode = "27Q" Or formcode = "27EQ") Then
                ' Val on the selected value turns a non-numeric value into 0, which lands in the
                ' Case 0 list below.
                Select Case Val(CboDeDeducteeName.SelectedValue)
                    Case 7, 9, 10, 11, 3

                        ' Each Case declares its own cp; the declarations are scoped to their Case
                        ' block, so the repeated name does not clash.
                        Dim cp As Double = Val(TxtPaymentAmt.Text)

                        ' Worked example: 150,000,000 checks chkSurchargeCheck and CheckBox3.
                        ' 50,000,000 falls in the second band and checks chkSurchargeCheck and
                        ' CheckBox2. 10,000,000 or less matches neither band and leaves the state
                        ' set above.
                        If cp > 100000000 Then
                            ' For this deductee list, CheckBox1 overrides the bands only on a 27EQ
                            ' return. The other lists below apply the override for both 27Q and
                            ' 27EQ.
                            If Me.CheckBox1.Checked And formcode = "27EQ" Then
                                Me.chkSurchargeCheck.Checked = False
                                Me.CheckBox2.Checked = False
                                Me.CheckBox3.Checked = False
                            Else
                                Me.chkSurchargeCheck.Checked = True
                                Me.CheckBox3.Checked = True
                                Me.CheckBox2.Checked = False
                            End If

                        ElseIf cp >= 10000001 AndAlso cp <= 100000000 Then

                            If Me.CheckBox1.Checked And formcode = "27EQ" Then
                                Me.chkSurchargeCheck.Checked = False
                                Me.CheckBox2.Checked = False
                                Me.CheckBox3.Checked = False
                            Else
                                Me.chkSurchargeCheck.Checked = True
                                Me.CheckBox3.Checked = False
                                Me.CheckBox2.Checked = True
                            End If

                        End If
                    ' Select Case takes the first matching Case, so a value of 13 is handled here
                    ' and never reaches the later "6, 13" Case.
                    Case 0, 5, 8, 12, 13, 14, 15, 16, 17, 18

                        Me.CheckBox2.Checked = False
                        Me.CheckBox3.Checked = False
                        Dim cp As Double = Val(TxtPaymentAmt.Text)

                        ' Both bands above 5,000,000 give the same result: chkSurchargeCheck and
                        ' CheckBox2 checked and CheckBox3 cleared. For example, 7,000,000 and
                        ' 20,000,000 end identically.
                        If cp > 10000000 Then

                            If Me.CheckBox1.Checked And (formcode = "27EQ" Or formcode = "27Q") Then
                                Me.chkSurchargeCheck.Checked = False
                                Me.CheckBox2.Checked = False
                                Me.CheckBox3.Checked = False
                            Else
                                Me.chkSurchargeCheck.Checked = True
                                Me.CheckBox3.Checked = False
                                Me.CheckBox2.Checked = True
                            End If

                        ElseIf cp >= 5000001 AndAlso cp <= 10000000 Then

                            If Me.CheckBox1.Checked And (formcode = "27EQ" Or formcode = "27Q") Then
                                Me.chkSurchargeCheck.Checked = False
                                Me.CheckBox2.Checked = False
                                Me.CheckBox3.Checked = False
                            Else
                                Me.chkSurchargeCheck.Checked = True
                                Me.CheckBox3.Checked = False
                                Me.CheckBox2.Checked = True
                            End If

                        Else
                            Me.chkSurchargeCheck.Checked = False
                            Me.CheckBox3.Checked = False
                            Me.CheckBox2.Checked = False
                        End If
                    ' Only 6 can reach this Case, because 13 matches the previous list first. An
                    ' amount above 10,000,000 checks chkSurchargeCheck and CheckBox2; anything
                    ' lower clears all three.
                    Case 6, 13
                        Dim cp As Double = Val(TxtPaymentAmt.Text)

                        If cp > 10000000 Then

                            If Me.CheckBox1.Checked And (formcode = "27EQ" Or formcode = "27Q") Then
                                Me.chkSurchargeCheck.Checked = False
                                Me.CheckBox2.Checked = False
                                Me.CheckBox3.Checked = False
                            Else
                                Me.chkSurchargeCheck.Checked = True
                                Me.CheckBox3.Checked = False
                                Me.CheckBox2.Checked = True
                            End If

                        Else
                            Me.chkSurchargeCheck.Checked = False
                            Me.CheckBox3.Checked = False
                            Me.CheckBox2.Checked = False
                        End If

                    ' Any other deductee code hides PnlSurch201327Q. chkSurchargeCheck is cleared
                    ' only when CheckBox1 is checked; otherwise it keeps its value.
                    Case Else
                        If Me.CheckBox1.Checked And (formcode = "27EQ" Or formcode = "27Q") Then
                            Me.chkSurchargeCheck.Checked = False
                            Me.CheckBox2.Checked = False
                            Me.CheckBox3.Checked = False
                        End If
                        Me.PnlSurch201327Q.Visible = False

                End Select

            ElseIf (FinY >= 2015) And (formcode = "27Q") Then

                ' The FinY 2015–2016 rules for 27Q have no CheckBox1 override. Amounts below a
                ' band leave chkSurchargeCheck as it was, since only CheckBox2 and CheckBox3 were
                ' cleared above.
                Select Case Val(CboDeDeducteeName.SelectedValue)
                    Case 7, 9, 10, 11, 3

                        Dim cp As Double = Val(TxtPaymentAmt.Text)

                        If cp > 100000000.0 Then
                            Me.chkSurchargeCheck.Checked = True
                            Me.CheckBox3.Checked = True
                            Me.CheckBox2.Checked = False
                        ElseIf cp >= 10000001 AndAlso cp <= 100000000.0 Then
                            Me.chkSurchargeCheck.Checked = True
                            Me.CheckBox3.Checked = False
                            Me.CheckBox2.Checked = True
                        End If
                    ' This list covers only 0, 8, 12 and 13, with a single band. For example,
                    ' 12,000,000 checks chkSurchargeCheck and CheckBox2, while 8,000,000 changes
                    ' nothing.
                    Case 0, 8, 12, 13

                        Dim cp As Double = Val(TxtPaymentAmt.Text)

                        If cp > 10000000 Then
                            Me.chkSurchargeCheck.Checked = True
                            Me.CheckBox3.Checked = False
                            Me.CheckBox2.Checked = True
                        End If

                    Case Else
                        Me.PnlSurch201327Q.Visible = False

                End Select

            Else
                ' The earliest rule set matches the middle one, except that code 3 is missing from
                ' the first list. Code 3 therefore falls to Case Else and hides the panel.
                Select Case Val(CboDeDeducteeName.SelectedValue)

                    Case 7, 9, 10, 11

                        Dim cp As Double = Val(TxtPaymentAmt.Text)

                        If cp > 100000000.0 Then
                            Me.chkSurchargeCheck.Checked = True
                            Me.CheckBox3.Checked = True
                            Me.CheckBox2.Checked = False
                        ElseIf cp >= 10000001 AndAlso cp <= 100000000.0 Then

                            Me.chkSurchargeCheck.Checked = True
                            Me.CheckBox3.Checked = False
                            Me.CheckBox2.Checked = True
                        End If
                    Case 0, 8, 12, 13

                        Dim cp As Double = Val(TxtPaymentAmt.Text)

                        If cp > 10000000 Then
                            Me.chkSurchargeCheck.Checked = True
                            Me.CheckBox3.Checked = False
                            Me.CheckBox2.Checked = True
                        End If

                    Case Else
                        Me.PnlSurch201327Q.Visible = False

                End Select

            End If
            ' sender.name is resolved at run time. When the event fires from the textbox, it
            ' passes that control's name.
            Check194N2021CheckBoxes(sender.name)
            ' Runs after the checkbox updates above, so it sees the final state for the current
            ' amount.
            CheckPannot_Sur_2013()
        Else
            ' Forms other than 27Q/27EQ check the surcharge box only when the amount exceeds
            ' 10,000,000 and the box is visible. For example, 20,000,000 with a hidden box leaves
            ' it unchecked.
            If Val(TxtPaymentAmt.Text) > 10000000 Then
                If Me.chkSurchargeCheck.Visible = True Then
                    Me.chkSurchargeCheck.Checked = True
                Else
                    Me.chkSurchargeCheck.Checked = False
                End If
            Else
                Me.chkSurchargeCheck.Checked = False
            End If
        End If


        '' Code to set Rates 
        Dim cboValue As String = cmbOtherSectionCode.Text

        ' Rate setting is keyed on the section code text. Select Case takes the first matching
        ' Case, and codes with no Case of their own reach Case Else.
        Select Case cboValue
            Case "K"
                ' SelectOption1 records which radio button is checked. The rate lookup below is
                ' steered by SelectOption2 instead, and the matching radio button is then checked
                ' from that value.
                If RadioButton1.Checked = True Then
                    SelectOption1 = 1
                ElseIf RadioButton2.Checked = True Then
                    SelectOption1 = 2
                Else
                    ' LoadType1 suppresses the prompt, so loading an entry with no option zeroes
                    ' the rates silently.
                    If LoadType1 = False Then
                        ShowMessage("Please select the option first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                    ' No option chosen: the Act rates are zeroed, focus moves to the option
                    ' button, and the handler exits without calling Calculate.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateTDSOth.Text = 0

                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    btnOtherSelOption.Select()
                    Exit Sub
                End If

                ' The two option blocks are separate If statements rather than ElseIf.
                ' SelectOption2 does not change between them, so at most one runs.
                If SelectOption2 = "1" Then
                    RadioButton1.Checked = True
                    ' Amounts up to 200,000 need no lookup. For example, 150,000 zeroes all Act
                    ' rates and mirrors them into the Oth boxes, while 250,000 goes to the rate
                    ' query.
                    If (Val(TxtPaymentAmt.Text) <= 200000) Then
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                    Else


                        ' Reads the rate row for this section code, option and year. Read is
                        ' called before HasRows; with no rows, HasRows is False and no field is
                        ' accessed.
                        Dim dr As OleDbDataReader = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr.Read()

                        ' Stores the raw row values in form-level fields. dTxRate and
                        ' dTaxRateCheck are overwritten just below with the GetCovid19Rates
                        ' result, while the surcharge, EC and SHEC fields keep their raw values.
                        If dr.HasRows Then

                            ''dTxRate,dSurRate,dECessRate,dShecRate
                            dTxRate = dr("TaxRate")
                            dSurRate = dr("Surcharge")
                            dECessRate = dr("EducationCess")
                            dShecRate = dr("Shec")
                            dTaxRateCheck = dr("TaxRate")
                            ' Before each later field read, a closed reader is replaced by
                            ' rerunning the same query and moving to its first row, so
                            ' dr("TaxRate") is read from an open reader.
                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            ' The adjusted rate depends on the section code and the
                            ' DateTimePicker2 date as well as the stored rate, so changing that
                            ' date can change the result.
                            dTxRate = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            ' For 27EQ from FinY 2017, Budget201727EQChange receives the adjusted
                            ' rate and the TDS Act box is not written here. Other cases write the
                            ' rate to the box and derive the other components from it.
                            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                                Budget201727EQChange(dTaxRateCheck)
                            Else
                                ' The raw rate written here is replaced two statements later by
                                ' the adjusted rate, so only the adjusted value remains in the
                                ' box.
                                txtOtherRateTDSAct.Text = dr("TaxRate")
                                If dr.IsClosed() Then
                                    dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    dr.Read()
                                End If
                                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                                If dr.IsClosed() Then
                                    dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    dr.Read()
                                End If

                                ' CalcSurECSHEC receives the rate as parsed back from the textbox
                                ' text, not the numeric value returned above.
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                            End If


                            ' OtherSC, OtherEC and OtherSHEC are copied after either branch, so
                            ' they hold whatever the chosen routine, or an earlier run, left in
                            ' them.
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC


                        Else
                            ' With no matching rate row, all Act rates are zeroed and mirrored
                            ' into the Oth boxes.
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        End If
                        ' Closes the reader that dr refers to at this point, which may be a
                        ' reissued one.
                        dr.Close()
                    End If
                End If

                If SelectOption2 = "2" Then
                    RadioButton2.Checked = True

                    ' Option 2 uses a higher floor. For example, 400,000 zeroes all rates, while
                    ' 600,000 triggers the lookup.
                    If (Val(TxtPaymentAmt.Text) <= 500000) Then
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                    Else

                        Dim dr As OleDbDataReader = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr.Read()

                        If dr.HasRows Then

                            dTxRate = dr("TaxRate")
                            dSurRate = dr("Surcharge")
                            dECessRate = dr("EducationCess")
                            dShecRate = dr("Shec")
                            dTaxRateCheck = dr("TaxRate")
                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            dTxRate = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            ' Same split as option 1. The adjusted rate feeds Budget201727EQChange
                            ' for 27EQ from FinY 2017; otherwise it feeds the TDS Act box and
                            ' CalcSurECSHEC.
                            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                                Budget201727EQChange(dTaxRateCheck)
                            Else
                                txtOtherRateTDSAct.Text = dr("TaxRate")
                                If dr.IsClosed() Then
                                    dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    dr.Read()
                                End If
                                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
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
                        dr.Close()
                    End If
                End If

            ' This group of codes uses a floor of 1,000,000. The query still passes SelectOption2,
            ' so the row found depends on that value as last set, even though these codes ignore
            ' the radio buttons.
            Case "1075", "1076", "1077", "1078", "1079", "1080", "1081", "1082", "1083", "1084", "1085"
                ' For example, 900,000 zeroes all rates; 1,500,000 looks up the rate row.
                If (Val(TxtPaymentAmt.Text) <= 1000000) Then
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                    txtOtherRateECOth.Text = txtOtherRateECAct.Text
                    txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                Else

                    ' Follows the same lookup, adjustment and branch sequence as section K.
                    Dim dr As OleDbDataReader = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    dr.Read()

                    If dr.HasRows Then

                        dTxRate = dr("TaxRate")
                        dSurRate = dr("Surcharge")
                        dECessRate = dr("EducationCess")
                        dShecRate = dr("Shec")
                        dTaxRateCheck = dr("TaxRate")
                        If dr.IsClosed() Then
                            dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            dr.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                        If dr.IsClosed() Then
                            dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            dr.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                        If dr.IsClosed() Then
                            dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            dr.Read()
                        End If

                        If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                            Budget201727EQChange(dTaxRateCheck)
                        Else
                            txtOtherRateTDSAct.Text = dr("TaxRate")
                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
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
                    dr.Close()
                End If

            ' Section M uses a floor of 200,000, as option 1 of section K does, but it does not
            ' check the radio buttons.
            Case "M"
                If (Val(TxtPaymentAmt.Text) <= 200000) Then
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                    txtOtherRateECOth.Text = txtOtherRateECAct.Text
                    txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                Else
                    ' Follows the same lookup, adjustment and branch sequence as the sections
                    ' above, with a reader check before each TaxRate read.
                    Dim dr As OleDbDataReader = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    dr.Read()

                    If dr.HasRows Then

                        dTxRate = dr("TaxRate")
                        dSurRate = dr("Surcharge")
                        dECessRate = dr("EducationCess")
                        dShecRate = dr("Shec")
                        dTaxRateCheck = dr("TaxRate")
                        If dr.IsClosed() Then
                            dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            dr.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        If dr.IsClosed() Then
                            dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            dr.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        If dr.IsClosed() Then
                            dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            dr.Read()
                        End If
                        If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                            Budget201727EQChange(dTaxRateCheck)
                        Else
                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            txtOtherRateTDSAct.Text = dr("TaxRate")
                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                            If dr.IsClosed() Then
                                dr = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dr.Read()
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
                    dr.Close()
                End If
            ' This section and those below hand rate setting to dedicated routines. Calculate
            ' still runs afterwards.
            Case "393(1)-5(ii).D(a)"
                CheckRemarkRInSection194A()
            ' These codes share Budget201926Q194M194NChange.
            Case "393(1)-6(ii)", "393(3)-5.D(a)", "393(3)-5.D(b)", "393(3)-5.D(b)", "194NFT"
                Budget201926Q194M194NChange()
            Case "393(1)-4(i)"
                Section194KRates()
            Case "393(1)-8(v)"
                Section194ORates()
            Case "393(1)-8(ii)"
                Section194QRates()

            ' VB does not fall through to the next Case, so codes sharing a routine share one Case.
            Case "393(1)-8(iv)", "393(1)-8(iv)-Note 6"
                Section194RRates()
            Case "393(1)-8(vi)", "393(1)-8(vi)-Note 6"
                Section194SRates()
            Case Else
                ' Only "393(1)-3(iii)" with bPanCheck False is handled in this branch. Every other
                ' unmatched code leaves the rate boxes as they are and goes straight to Calculate.
                If cmbOtherSectionCode.Text = "393(1)-3(iii)" And bPanCheck = False Then

                    ' Chooses the option from the amount. For example, 5,000,000 sets option 2 and
                    ' 4,999,999 sets option 1. This overwrites the shared SelectOption2 that
                    ' section K reads on later calls.
                    If (Val(TxtPaymentAmt.Text) >= 5000000) Then
                        SelectOption2 = 2
                    Else
                        SelectOption2 = 1
                    End If

                    ' Uses the same lookup and reader re-open sequence as above, but with no
                    ' Budget201727EQChange branch, so CalcSurECSHEC runs for every form code.
                    Dim ap As OleDbDataReader = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    ap.Read()

                    If ap.HasRows Then

                        dTxRate = ap("TaxRate")
                        dSurRate = ap("Surcharge")
                        dECessRate = ap("EducationCess")
                        dShecRate = ap("Shec")
                        dTaxRateCheck = ap("TaxRate")
                        If ap.IsClosed() Then
                            ap = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            ap.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(ap("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                        If ap.IsClosed() Then
                            ap = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            ap.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(ap("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        If ap.IsClosed() Then
                            ap = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            ap.Read()
                        End If
                        txtOtherRateTDSAct.Text = ap("TaxRate")
                        If ap.IsClosed() Then
                            ap = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            ap.Read()
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(ap("TaxRate")), cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                        If ap.IsClosed() Then
                            ap = clsDLDataManager.getDataReader(clsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            ap.Read()
                        End If

                        ' Only the TDS rate is mirrored into its Oth box here. The surcharge, EC
                        ' and SHEC Oth boxes keep their previous values.
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC

                    Else
                        ' With no rate row, only the Act boxes are zeroed. The Oth boxes are left
                        ' unchanged.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0

                    End If

                    ap.Close()

                End If

        End Select

        ' Runs after every path through the rate selection, but not after the two early exits: a
        ' 27Q/27EQ return with no deductee, or section K with no option chosen.
        Call Calculate()

    End Sub
End Class
