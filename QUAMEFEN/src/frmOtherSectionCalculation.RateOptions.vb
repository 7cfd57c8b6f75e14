' Fills the rate fields of the other-section calculation form from the MasterOtherTaxRate rows for
' the section code chosen in cmbOtherSectionCode. CalcCheckbox turns three inputs into an option
' key: the checked radio buttons, the recipient type in txtRecptType, and the surcharge and
' non-domestic check boxes. It stores that key in the shared SelectOption2 and reads the first
' matching row for that key and FinY. The TDS rate then goes through CalcSurECSHEC, whose results
' OtherSC, OtherEC and OtherSHEC are read after that call, into the Act text boxes. For most
' sections the same values are also copied into the Oth boxes. When nothing is selected, some
' branches show a prompt and set boolradiocheck to False, and others pick a default and carry on;
' when no row is found, most branches set the fields to 0. Option Compare Text makes the string
' comparisons here, including the Select Case on section codes and recipient types, ignore case.
Option Compare Text

Imports DataAccessLayer
Imports System.Data.OleDb
Imports GenerateSelectionQuary

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Returns nothing, so callers see the result only through the rate text boxes and shared
    ''' fields such as boolradiocheck, dTaxRateCheck and SelectOption2. A section code matched by no
    ''' Case below leaves every rate field as it was, after SelectOption1 and RecptType1 have been
    ''' refreshed.
    ''' </summary>
    Public Sub CalcCheckbox()
        ' Any exception below is caught, logged through Clslogger.LogInfo and not rethrown. A
        ' failed lookup or conversion therefore leaves the fields holding whatever had been
        ' written up to that point.
        Try

            ' SelectOption1 is the surcharge suffix shared by every branch that builds its key
            ' from SelectOption and SelectOption1. Ticking chkSurchargeCheck makes the key carry
            ' the "A" suffix; clearing it leaves the plain option number.
            If chkSurchargeCheck.Checked = True Then
                SelectOption1 = "A"
            Else
                SelectOption1 = ""
            End If
            ' Called after SelectOption1 is assigned and before any lookup, so it runs with the
            ' suffix for this pass.
            SurchargeCalcCheck1()

            ' RecptType1 holds the recipient type as text. Sections 193 and 194D map it to an
            ' option number with fixed lists, and a type that is on neither list leaves
            ' SelectOption at its previous value.
            RecptType1 = txtRecptType.Text
            ' One reader variable serves every section except 194D. Each branch closes it after
            ' reading.
            Dim rstaxRate As OleDbDataReader
            ' Dispatch is on the displayed combo text, not the index. Under Option Compare Text,
            ' "194c" also matches "194C".
            Select Case cmbOtherSectionCode.Text
                Case "193"
                    ' With RadioButton1 checked, the listed non-corporate and non-resident types
                    ' get option 1 and the corporate and institutional types get option 2.
                    ' RadioButton2 gives option 3 whatever the type. With neither checked,
                    ' SelectOption keeps its previous value.
                    If RadioButton1.Checked = True Then
                        Select Case RecptType1
                            Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                                SelectOption = 1
                            Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                                SelectOption = 2
                        End Select

                    ElseIf RadioButton2.Checked = True Then
                        SelectOption = 3
                    End If
                    ' At or above the gCurrentFinyear threshold the empty-selection check is
                    ' skipped and boolradiocheck is left as it was. Below it, the prompt appears
                    ' only when nothing is checked, the section did not come from edit, and a real
                    ' item (index above 0) is selected in the combo.
                    If gCurrentFinyear >= 2009 Then
                    Else
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False Then
                                If cmbOtherSectionCode.SelectedIndex > 0 Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                        End If
                        ' Also reached when SectionFromEdit is True or the combo index is 0 with
                        ' nothing checked, so those cases count as a valid selection and the
                        ' lookup still runs.
                        boolradiocheck = True
                    End If
                    ' Lookup key: the option number joined with the surcharge suffix.
                    SelectOption2 = SelectOption + SelectOption1
                    ' ReturnQueryStr builds the query text from the name MasterOtherTaxRate,
                    ' section "193", this key and FinY; the remaining arguments are fixed.
                    rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", "193", SelectOption2, FinY, "", "", False, ""))
                    ' Read moves to the first row and HasRows tells whether anything matched. Only
                    ' the first row's TaxRate is used.
                    rstaxRate.Read()
                    If rstaxRate.HasRows = True Then
                        ' dTaxRateCheck keeps the numeric TaxRate alongside the displayed text.
                        ' Every branch that finds a row sets it.
                        dTaxRateCheck = CDbl(rstaxRate!TaxRate)

                        txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                        ' CalcSurECSHEC gets the TDS rate, and the next three lines read OtherSC,
                        ' OtherEC and OtherSHEC, so this call must stay before them. Section 193
                        ' fills only the Act boxes and leaves the Oth boxes as they were.
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        ' No row for this key and year: all four Act rates become 0 instead of
                        ' keeping the previous section's values.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    rstaxRate.Close()

                ' These two codes and 194H jump to line_1, which leaves the method without reading
                ' any rate, so their fields keep their current contents.
                Case "194" & Space(100) & "194"
                    GoTo line_1
                Case "194A" & Space(100) & "94A"
                    GoTo line_1
                ' 194C is handled only while gCurrentFinyear is below the literal "2010" and the
                ' call is not from a transaction. In every other case this section writes nothing.
                Case "194C"
                    If gCurrentFinyear < "2010" Then
                        ' Optioncode first pushes a stored choice of 1, 2 or 3 onto the matching
                        ' radio button, and then the checked button is read back into
                        ' SelectOption, so the stored option wins. An Optioncode outside 1 to 3
                        ' leaves the buttons as they are.
                        If FromTransaction = False Then
                            If Optioncode = 1 Then
                                RadioButton1.Checked = True
                            ElseIf Optioncode = 2 Then
                                RadioButton2.Checked = True
                            ElseIf Optioncode = 3 Then
                                RadioButton3.Checked = True
                            End If
                            If RadioButton1.Checked = True Then
                                SelectOption = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                            End If

                            ' With nothing checked, no prompt appears when
                            ' transactionObject.Option1 is "0" or when editing. The lookup then
                            ' runs with the SelectOption left from an earlier call.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                If transactionObject.Option1 = "0" Then

                                Else
                                    If SectionFromEdit = False Then
                                        ' Only quarters 1 and 2 prompt; from quarter 3 on, an
                                        ' empty selection passes without a message.
                                        If gCurrentQuarter <= 2 Then
                                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                            boolradiocheck = False
                                            Exit Sub
                                        End If

                                    End If
                                End If
                            End If
                            boolradiocheck = True
                            ' Unlike 193, a found row is copied into the Oth boxes as well, and a
                            ' missing row sets both the Act and Oth sets to 0.
                            SelectOption2 = SelectOption + SelectOption1
                            rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194C", SelectOption2, FinY, "", "", False, ""))
                            rstaxRate.Read()
                            If rstaxRate.HasRows = True Then
                                dTaxRateCheck = CDbl(rstaxRate!TaxRate)

                                txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                                ' The Oth copies below take the Act text after CalcSurECSHEC has
                                ' filled it, so the two sets match exactly.
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                            Else
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                txtOtherRateTDSOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSHECOth.Text = 0
                            End If
                            rstaxRate.Close()
                        Else

                        End If
                    End If

                ' 194D ignores the radio buttons and works only from the recipient type, FinY and
                ' the date picker.
                Case "194D"
                    Dim rsTaxRateD As OleDbDataReader
                    Select Case RecptType1
                        ' Same recipient-type lists as 193, giving 1 or 2. The 194D key built
                        ' below does not include this number.
                        Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                            SelectOption = 1
                        Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                            SelectOption = 2
                    End Select
                    ' At or above the FinY threshold, a picker date on or after the cutoff
                    ' replaces the surcharge suffix set at the top: "2A" for a domestic company
                    ' and "A" for any other type. The assignments to SelectOption2 in the other
                    ' arms are overwritten by the line after End Select.
                    Select Case FinY
                        Case Is >= 2016
                            ' The picker value is formatted as dd/MM/yyyy and parsed back with
                            ' CDate, which drops the time of day before the comparison. The parse
                            ' needs the current culture to read that pattern day first.
                            If CDate(Format(DateTimePicker1.Value, "dd/MM/yyyy")) >= CDate("01/04/2016") Then
                                Select Case RecptType1
                                    Case "Domestic Company"
                                        SelectOption1 = "2A"
                                    Case Else
                                        SelectOption1 = "A"
                                End Select
                            Else
                                SelectOption2 = SelectOption1
                            End If
                        Case Else
                            SelectOption2 = SelectOption1
                    End Select
                    ' The key sent to the query is SelectOption1 alone. For example, a domestic
                    ' company dated after the cutoff is looked up as "2A", and a cleared surcharge
                    ' box before the cutoff gives an empty key.
                    SelectOption2 = SelectOption1
                    ' The section comes from the combo text here, so the lookup uses exactly the
                    ' displayed code.
                    rsTaxRateD = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    rsTaxRateD.Read()
                    If rsTaxRateD.HasRows = True Then
                        ' 194D also stores the row's TaxRate, Surcharge, EducationCess and Shec as
                        ' numbers in dTxRate, dSurRate, dECessRate and dShecRate. The not-found
                        ' branch sets all four to 0, so none keeps an earlier value.
                        dTxRate = CDbl(rsTaxRateD!TaxRate)
                        dSurRate = CDbl(rsTaxRateD!Surcharge)
                        dECessRate = CDbl(rsTaxRateD!EducationCess)
                        dShecRate = CDbl(rsTaxRateD!Shec)
                        dTaxRateCheck = CDbl(rsTaxRateD!TaxRate)
                        txtOtherRateTDSAct.Text = rsTaxRateD!TaxRate
                        ' Only the TDS Oth box is filled for 194D. The Oth surcharge, EC and SHEC
                        ' boxes are never touched here, and the Oth TDS box is left as it was when
                        ' no row is found.
                        txtOtherRateTDSOth.Text = rsTaxRateD!TaxRate
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0

                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    rsTaxRateD.Close()
                Case "194H"
                    GoTo line_1
                Case "194I"
                    ' 194I, 195, K and the 194LC codes each keep near-identical blocks for the
                    ' non-transaction and transaction paths; the differences are noted where they
                    ' occur.
                    If FromTransaction = False Then
                        btnOtherSelOption.Visible = True
                        ' The date picker value is compared with a string literal that VB converts
                        ' to a Date, so the comparison depends on the culture accepting that form.
                        ' Both the FinY test and the date test must hold for the newer mapping.
                        If FinY >= 2009 And DateTimePicker1.Value >= "01-oct-2009" Then
                            ' In the newer mapping, RadioButton1 gives 6, RadioButton2 gives 7 and
                            ' neither gives 3. In the older one, RadioButton1 gives 3 and
                            ' RadioButton2 gives 4 or 5 by recipient type. With neither checked,
                            ' the older mapping sets the Act rates to 0 and leaves at once without
                            ' a prompt.
                            If RadioButton1.Checked = True Then
                                SelectOption = 6
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 7
                            Else
                                SelectOption = 3
                            End If
                            boolradiocheck = True
                        Else
                            If RadioButton1.Checked = True Then
                                SelectOption = 3
                            ElseIf RadioButton2.Checked = True Then
                                ' Only the four listed individual and non-resident types get 4.
                                ' Every other type, including an empty recipient type, gets 5.
                                Select Case RecptType1
                                    Case "Individual", "Resident Non-Corporate", "Non-Resident", "Non-Resident HUF"
                                        SelectOption = 4
                                    Case Else
                                        SelectOption = 5
                                End Select
                            Else
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If
                        End If
                        ' In the newer mapping, an empty selection reaches this test with key 3.
                        ' It prompts and exits unless SectionFromEdit is True, in which case the
                        ' lookup goes ahead with 3.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True

                        SelectOption2 = SelectOption + SelectOption1
                        rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY, "", "", False, ""))
                        rstaxRate.Read()
                        If rstaxRate.HasRows = True Then
                            ' On this path the rates are written only when gCurrentTransaction is
                            ' empty. With a current transaction, a found row changes nothing,
                            ' while a missing row still sets all eight boxes to 0.
                            If Len(gCurrentTransaction) < 1 Then
                                dTaxRateCheck = CDbl(rstaxRate!TaxRate)

                                txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                            End If
                        Else
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                        End If
                        rstaxRate.Close()
                    Else
                        ' Transaction path: same key mapping as above, but a found row is written
                        ' without the gCurrentTransaction check, and a missing row sets only the
                        ' four Act boxes to 0.
                        btnOtherSelOption.Visible = True

                        If FinY >= 2009 And DateTimePicker1.Value >= "01-oct-2009" Then
                            If RadioButton1.Checked = True Then
                                SelectOption = 6
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 7
                            Else
                                SelectOption = 3
                            End If
                            boolradiocheck = True
                        Else
                            If RadioButton1.Checked = True Then
                                SelectOption = 3
                            ElseIf RadioButton2.Checked = True Then
                                Select Case RecptType1
                                    Case "Individual", "Resident Non-Corporate", "Non-Resident", "Non-Resident HUF"
                                        SelectOption = 4
                                    Case Else
                                        SelectOption = 5
                                End Select

                            Else
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If
                        End If
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If

                        boolradiocheck = True

                        SelectOption2 = SelectOption + SelectOption1
                        rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY, "", "", False, ""))
                        rstaxRate.Read()
                        If rstaxRate.HasRows = True Then

                            dTaxRateCheck = CDbl(rstaxRate!TaxRate)
                            txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        Else
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                        End If
                        rstaxRate.Close()
                    End If
                Case "194J"
                    ' 194J reads no radio button or recipient type. Its key reuses the
                    ' SelectOption left by earlier code together with the current suffix, and
                    ' boolradiocheck is set True without any check.
                    boolradiocheck = True
                    SelectOption2 = SelectOption + SelectOption1
                    rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194J", SelectOption2, FinY, "", "", False, ""))
                    rstaxRate.Read()
                    If rstaxRate.HasRows = True Then

                        dTaxRateCheck = CDbl(rstaxRate!TaxRate)
                        txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                        txtOtherRateECOth.Text = txtOtherRateECAct.Text
                        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                    Else
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                        txtOtherRateTDSOth.Text = 0
                        txtOtherRateSurchargeOth.Text = 0
                        txtOtherRateECOth.Text = 0
                        txtOtherRateSHECOth.Text = 0
                    End If
                    rstaxRate.Close()
                Case "195"
                    ' 195 has two banks of ten radio buttons, and I195Var picks which bank is
                    ' read: bank 1 (RadioButton1 to 10) gives keys 1 to 10 and bank 2
                    ' (RadioButton21 to 30) gives 11 to 20. Any other I195Var leaves SelectOption
                    ' unchanged.
                    If FromTransaction = False Then
                        ' blnflg records whether a bank-1 button was found checked, so the
                        ' fallback below runs only for an empty bank 1.
                        Dim blnflg As Boolean = False
                        If I195Var = 1 Then
                            If RadioButton1.Checked = True Then
                                SelectOption = 1
                                blnflg = True
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 2
                                blnflg = True
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                                blnflg = True
                            ElseIf RadioButton4.Checked = True Then
                                SelectOption = 4
                                blnflg = True
                            ElseIf RadioButton5.Checked = True Then
                                SelectOption = 5
                                blnflg = True
                            ElseIf RadioButton6.Checked = True Then
                                SelectOption = 6
                                blnflg = True
                            ElseIf RadioButton7.Checked = True Then
                                SelectOption = 7
                                blnflg = True
                            ElseIf RadioButton8.Checked = True Then
                                SelectOption = 8
                                blnflg = True
                            ElseIf RadioButton9.Checked = True Then
                                SelectOption = 9
                                blnflg = True
                            ElseIf RadioButton10.Checked = True Then
                                SelectOption = 10
                                blnflg = True
                            End If
                            ' With no bank-1 button checked, every term of the test is true, so
                            ' SelectOption falls back to 1.
                            If blnflg = False Then
                                If RadioButton1.Checked = False Or RadioButton2.Checked = False Or RadioButton3.Checked = False Or RadioButton4.Checked = False Or RadioButton5.Checked = False Or RadioButton6.Checked = False Or RadioButton7.Checked = False Or RadioButton8.Checked = False Or RadioButton9.Checked = False Or RadioButton10.Checked = False Then
                                    SelectOption = 1
                                End If

                            End If

                        ElseIf I195Var = 2 Then
                            If RadioButton21.Checked = True Then
                                SelectOption = 11
                            ElseIf RadioButton22.Checked = True Then
                                SelectOption = 12
                            ElseIf RadioButton23.Checked = True Then
                                SelectOption = 13
                            ElseIf RadioButton24.Checked = True Then
                                SelectOption = 14
                            ElseIf RadioButton25.Checked = True Then
                                SelectOption = 15
                            ElseIf RadioButton26.Checked = True Then
                                SelectOption = 16
                            ElseIf RadioButton27.Checked = True Then
                                SelectOption = 17
                            ElseIf RadioButton28.Checked = True Then
                                SelectOption = 18
                            ElseIf RadioButton29.Checked = True Then
                                SelectOption = 19
                            ElseIf RadioButton30.Checked = True Then
                                SelectOption = 20
                            End If
                        End If
                        ' chkNonDomesticCheck adds a third key part, "B". It survives only when
                        ' the surcharge suffix is not empty, so the key carries "A" alone, "A"
                        ' then "B", or neither, and never "B" alone.
                        If chkNonDomesticCheck.Checked = True Then
                            SelectOption3 = "B"
                        Else
                            SelectOption3 = ""
                        End If
                        ' When no button in either bank is checked, RadioButton1 is checked here,
                        ' so on this path the prompt that follows cannot fire.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            RadioButton1.Checked = True
                        End If
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If

                        boolradiocheck = True
                        ' With the surcharge box cleared and the non-domestic box ticked, "B" is
                        ' dropped, so for example option 4 is looked up as 4 alone.
                        If SelectOption1 = "" Then
                            SelectOption3 = ""
                        End If
                        ' Key order is option number, then surcharge suffix, then non-domestic
                        ' suffix.
                        SelectOption2 = SelectOption + SelectOption1 + SelectOption3
                        rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", "195", SelectOption2, FinY, "", "", False, ""))
                        rstaxRate.Read()
                        If rstaxRate.HasRows = True Then

                            dTaxRateCheck = CDbl(rstaxRate!TaxRate)

                            txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        Else
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                        End If
                        rstaxRate.Close()
                    Else
                        ' Transaction path: no fallback to option 1 and RadioButton1 is not
                        ' checked automatically, so an empty selection prompts and exits unless
                        ' SectionFromEdit is True.
                        If I195Var = 1 Then
                            If RadioButton1.Checked = True Then
                                SelectOption = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                            ElseIf RadioButton4.Checked = True Then
                                SelectOption = 4
                            ElseIf RadioButton5.Checked = True Then
                                SelectOption = 5
                            ElseIf RadioButton6.Checked = True Then
                                SelectOption = 6
                            ElseIf RadioButton7.Checked = True Then
                                SelectOption = 7
                            ElseIf RadioButton8.Checked = True Then
                                SelectOption = 8
                            ElseIf RadioButton9.Checked = True Then
                                SelectOption = 9
                            ElseIf RadioButton10.Checked = True Then
                                SelectOption = 10
                            End If
                        ElseIf I195Var = 2 Then
                            If RadioButton21.Checked = True Then
                                SelectOption = 11
                            ElseIf RadioButton22.Checked = True Then
                                SelectOption = 12
                            ElseIf RadioButton23.Checked = True Then
                                SelectOption = 13
                            ElseIf RadioButton24.Checked = True Then
                                SelectOption = 14
                            ElseIf RadioButton25.Checked = True Then
                                SelectOption = 15
                            ElseIf RadioButton26.Checked = True Then
                                SelectOption = 16
                            ElseIf RadioButton27.Checked = True Then
                                SelectOption = 17
                            ElseIf RadioButton28.Checked = True Then
                                SelectOption = 18
                            ElseIf RadioButton29.Checked = True Then
                                SelectOption = 19
                            ElseIf RadioButton30.Checked = True Then
                                SelectOption = 20
                            End If
                        End If
                        ' Same rule for the non-domestic suffix as on the non-transaction path.
                        If chkNonDomesticCheck.Checked = True Then
                            SelectOption3 = "B"
                        Else
                            SelectOption3 = ""
                        End If
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If

                        boolradiocheck = True
                        If SelectOption1 = "" Then
                            SelectOption3 = ""
                        End If
                        SelectOption2 = SelectOption + SelectOption1 + SelectOption3
                        rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", "195", SelectOption2, FinY, "", "", False, ""))
                        rstaxRate.Read()
                        If rstaxRate.HasRows = True Then

                            dTaxRateCheck = CDbl(rstaxRate!TaxRate)
                            txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        Else
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                        End If
                        rstaxRate.Close()
                    End If
                Case "K"
                    ' After the cutoff the key comes straight from the buttons: RadioButton1
                    ' stores 1 in sSaleBullion and RadioButton2 stores 2 in sSaleJewellery, each
                    ' copied into SelectOption2. With neither checked, the Act rates are set to 0
                    ' and the method carries on.
                    If FromTransaction = False Then
                        btnOtherSelOption.Visible = True
                        ' As in 194I, the date literal is converted to a Date for the comparison,
                        ' and both the FinY and date conditions must hold.
                        If FinY >= 2012 And DateTimePicker1.Value >= "01-Jul-2012" Then
                            If RadioButton1.Checked = True Then
                                sSaleBullion = 1
                                SelectOption2 = sSaleBullion
                            ElseIf RadioButton2.Checked = True Then
                                sSaleJewellery = 2
                                SelectOption2 = sSaleJewellery
                            Else
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                            End If
                            boolradiocheck = True
                        End If

                        ' Prompt on an empty selection unless editing. On this path SelectOption2
                        ' is not reassigned before the cutoff, so the lookup then uses the key
                        ' left by the previous call.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", "K", SelectOption2, FinY, "", "", False, ""))
                        rstaxRate.Read()
                        If rstaxRate.HasRows = True Then
                            ' As in 194I, the CalcSurECSHEC-based rates are written only when
                            ' gCurrentTransaction is empty. The threshold block below writes
                            ' regardless of it.
                            If Len(gCurrentTransaction) < 1 Then
                                dTaxRateCheck = CDbl(rstaxRate!TaxRate)

                                txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                            End If
                        Else

                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                        End If

                        ' Key 1 zeroes every rate while the payment is at most 200000. Above that,
                        ' when a row was found, it copies TaxRate, Surcharge, EducationCess and
                        ' SHEC straight from the row, without CalcSurECSHEC, and sets only the TDS
                        ' Oth field. A payment of 250000 takes the table rates; 150000 gives zero.
                        If SelectOption2 = "1" Then
                            ' Val reads the leading number of the payment text, so an empty or
                            ' non-numeric box counts as 0 and lands in the zero branch.
                            If Val(TxtPaymentAmt.Text) <= 200000 Then
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                txtOtherRateTDSOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSHECOth.Text = 0
                            ElseIf Val(TxtPaymentAmt.Text) > 200000 And rstaxRate.HasRows = True Then
                                dTaxRateCheck = CDbl(rstaxRate!TaxRate)
                                txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                                txtOtherRateSurchargeAct.Text = rstaxRate!Surcharge
                                txtOtherRateECAct.Text = rstaxRate!EducationCess
                                txtOtherRateSHECAct.Text = rstaxRate!SHEC
                                txtOtherRateTDSOth.Text = rstaxRate!TaxRate
                            End If
                            ' RadioButton1 is checked again so that the buttons match key 1 after
                            ' the rates are set.
                            RadioButton1.Checked = True
                        ElseIf SelectOption2 = "2" Then
                            If Val(TxtPaymentAmt.Text) <= 500000 Then
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                txtOtherRateTDSOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSHECOth.Text = 0
                            ElseIf Val(TxtPaymentAmt.Text) > 500000 And rstaxRate.HasRows = True Then
                                dTaxRateCheck = CDbl(rstaxRate!TaxRate)
                                txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                                txtOtherRateSurchargeAct.Text = rstaxRate!Surcharge
                                txtOtherRateECAct.Text = rstaxRate!EducationCess
                                txtOtherRateSHECAct.Text = rstaxRate!SHEC
                                txtOtherRateTDSOth.Text = rstaxRate!TaxRate
                            End If
                            RadioButton2.Checked = True
                        End If
                        ' The reader is closed only after the threshold block, because that block
                        ' reads the same row again.
                        rstaxRate.Close()
                    Else
                        btnOtherSelOption.Visible = True
                        If FinY >= 2012 And DateTimePicker1.Value >= "01-Jul-2012" Then
                            If RadioButton1.Checked = True Then
                                sSaleBullion = 1
                                SelectOption2 = sSaleBullion
                            ElseIf RadioButton2.Checked = True Then
                                sSaleJewellery = 2
                                SelectOption2 = sSaleJewellery
                            Else
                                ' Same zeroing without exit as the non-transaction path.
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                            End If
                            boolradiocheck = True
                        End If

                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True

                        ' On the transaction path, a date before the cutoff builds the key from
                        ' SelectOption and the suffix instead of reusing the previous
                        ' SelectOption2.
                        If Not (FinY >= 2012 And DateTimePicker1.Value >= "01-Jul-2012") Then SelectOption2 = SelectOption + SelectOption1
                        rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", "K", SelectOption2, FinY, "", "", False, ""))
                        rstaxRate.Read()
                        If rstaxRate.HasRows = True Then

                            dTaxRateCheck = CDbl(rstaxRate!TaxRate)
                            txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text

                        Else

                            ' A missing row sets only the Act boxes to 0 here, but the threshold
                            ' block below can still set all eight to 0 for a small payment.
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                        End If
                        ' Same payment limits as the non-transaction path: 200000 for key 1 and
                        ' 500000 for key 2, with the radio button set again to match the key.
                        If SelectOption2 = "1" Then
                            If Val(TxtPaymentAmt.Text) <= 200000 Then
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                txtOtherRateTDSOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSHECOth.Text = 0
                            ElseIf Val(TxtPaymentAmt.Text) > 200000 And rstaxRate.HasRows = True Then
                                dTaxRateCheck = CDbl(rstaxRate!TaxRate)
                                txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                                txtOtherRateSurchargeAct.Text = rstaxRate!Surcharge
                                txtOtherRateECAct.Text = rstaxRate!EducationCess
                                txtOtherRateSHECAct.Text = rstaxRate!SHEC
                                txtOtherRateTDSOth.Text = rstaxRate!TaxRate
                            End If
                            RadioButton1.Checked = True
                        ElseIf SelectOption2 = "2" Then
                            If Val(TxtPaymentAmt.Text) <= 500000 Then
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                txtOtherRateTDSOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSHECOth.Text = 0
                            ElseIf Val(TxtPaymentAmt.Text) > 500000 And rstaxRate.HasRows = True Then
                                dTaxRateCheck = CDbl(rstaxRate!TaxRate)
                                txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                                txtOtherRateSurchargeAct.Text = rstaxRate!Surcharge
                                txtOtherRateECAct.Text = rstaxRate!EducationCess
                                txtOtherRateSHECAct.Text = rstaxRate!SHEC
                                txtOtherRateTDSOth.Text = rstaxRate!TaxRate
                            End If
                            RadioButton2.Checked = True
                        End If
                        rstaxRate.Close()
                    End If

                ' The four 194LC codes share this block, which runs only at or above the FinY
                ' threshold; below it nothing is written. The combo text is passed to the query,
                ' so each code reads its own rows.
                Case "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)"
                    If FinY >= 2013 Then
                        If FromTransaction = False Then

                            btnOtherSelOption.Visible = True
                            ' The mapping is reversed from the button order: RadioButton1 gives
                            ' key 2 and RadioButton2 gives 1. With neither checked, RadioButton2
                            ' is checked and key 1 is used, so the empty-selection prompt below
                            ' cannot fire on either path.
                            If RadioButton1.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 1
                            Else
                                SelectOption = 1
                                RadioButton2.Checked = True
                            End If

                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If SectionFromEdit = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption + SelectOption1
                            rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rstaxRate.Read()
                            ' There is no not-found branch: when nothing matches, the rate boxes
                            ' keep their earlier values instead of being set to 0.
                            If rstaxRate.HasRows = True Then
                                ' Here the text box is filled before dTaxRateCheck; both come from
                                ' the same TaxRate field of the current row.
                                txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                                dTaxRateCheck = CDbl(rstaxRate!TaxRate)
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                            End If
                            rstaxRate.Close()
                        Else
                            btnOtherSelOption.Visible = True
                            If RadioButton1.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 1
                            Else
                                SelectOption = 1
                                RadioButton2.Checked = True
                            End If

                            ' On this path boolradiocheck is set True both before and after the
                            ' empty-selection test.
                            boolradiocheck = True
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If SectionFromEdit = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If

                            boolradiocheck = True
                            SelectOption2 = SelectOption + SelectOption1
                            rstaxRate = clsDLDataManager.getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            rstaxRate.Read()
                            If rstaxRate.HasRows = True Then
                                dTaxRateCheck = CDbl(rstaxRate!TaxRate)
                                txtOtherRateTDSAct.Text = rstaxRate!TaxRate
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                                txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                                txtOtherRateECOth.Text = txtOtherRateECAct.Text
                                txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                            End If
                            rstaxRate.Close()
                        End If
                    End If

            End Select
' Jump target for the sections routed by GoTo. Both this label and the normal end of the Select
' Case simply leave the method.
line_1:
            Exit Sub
        Catch ex As Exception
            ' The exception is only logged. The caller gets no signal, and boolradiocheck keeps
            ' whatever value the code set before the failure.
            Clslogger.LogInfo(ex)


        End Try

    End Sub


End Class
