' Works out the tax, surcharge and cess rates for the section chosen in cmbOtherSectionCode when
' the option panel is confirmed, and fills the form's rate boxes with them. The method first sets
' panel and command-bar visibility, then turns the checked radio buttons into SelectOption, the
' suffixes SelectOption1 and SelectOption3, and the lookup key SelectOption2. That key, the
' section text and FinY drive a MasterOtherTaxRate query, which is retried with letters removed
' from the key until a row is found or no letters are left. Rates from the row pass through
' GetCovid19Rates and the surcharge and cess helpers, and the results go into shared form fields
' as well as the text boxes. BtnPanelOkClick blocks re-entry and is cleared in Finally on every
' exit path, and Option Compare Text makes each string comparison here, including the Select Case
' on the section text, ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer
Imports System.Text.RegularExpressions
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Takes no arguments and works only on form controls and class fields; values left by the
    ''' previous run (SelectOption, SelectOption1, SelectOption3, I195Var, boolradiocheck,
    ''' SelectOption2) feed this one, so a section with no Case of its own reuses the earlier key.
    ''' </summary>
    Public Sub PerformtlsBtnPanelOkClick()
        ' An empty section code ends the call before the guard flag is touched, so nothing is
        ' reset and no lookup is made.
        If cmbOtherSectionCode.Text = "" Then Exit Sub
        ' Re-entry guard: a nested call made while a run is in progress returns at once, and the
        ' Finally block clears the flag again even after Exit Sub or an exception.
        If BtnPanelOkClick = False Then
            BtnPanelOkClick = True
            Try
                ' Clearing the displayed table rate first means an early exit for a missing
                ' option, or a lookup that finds no row, leaves zero here rather than the previous
                ' section's rate.
                txtOtherRateTDSOth.Text = 0
                ' boolradiocheck holds the result of the previous run's option check: True hides
                ' the option panel and sends it behind other controls, False keeps it shown so an
                ' option can be picked; the command bar is enabled either way.
                If boolradiocheck = True Then
                    pnl193OptionSelect.Visible = False
                    pnl193OptionSelect.SendToBack()
                    RadCommandBar1.Enabled = True
                Else
                    pnl193OptionSelect.Visible = True
                    RadCommandBar1.Enabled = True
                End If

                ' For the listed section codes, or when Sectioncode is Nothing, the panel
                ' visibility chosen above is overridden; Sectioncode is a field separate from the
                ' combo text that the rest of the method uses.
                If (IsNothing(Sectioncode) = True Or Sectioncode = "1001" Or Sectioncode = "1019" Or Sectioncode = "1029" Or Sectioncode = "1020" Or Sectioncode = "1058" Or Sectioncode = "1062" Or Sectioncode = "1005" Or Sectioncode = "1066" Or Sectioncode = "94F" Or Sectioncode = "1063" Or Sectioncode = "1006" Or Sectioncode = "1041" Or Sectioncode = "94LA" Or Sectioncode = "1002" Or Sectioncode = "94IA") Then
                    ' Only code "1041" with FinY above 2016 and a first date on or after the fixed
                    ' cutoff keeps the panel shown while locking the rate group and the command
                    ' bar; every other case in this list hides the panel and unlocks both. The
                    ' string literal is converted to a Date at run time, so its parsing follows
                    ' the current culture.
                    If FinY > 2016 And DateTimePicker1.Value.Date >= "01/Jun/2017" And Sectioncode = "1041" Then
                        pnl193OptionSelect.Visible = True
                        grpOtherRateTaxDeduction.Enabled = False
                        RadCommandBar1.Enabled = False
                    Else
                        pnl193OptionSelect.Visible = False
                        grpOtherRateTaxDeduction.Enabled = True
                        RadCommandBar1.Enabled = True
                    End If
                End If
                ' On form 27Q, options 2, 3, 4, 21, 24 and 25 get the suffix "B" once the first
                ' date reaches the cutoff, so the query first looks for the suffixed row;
                ' SelectOption here still holds the value from before this run's radio buttons are
                ' read.
                If gCurrentFormCode = "27Q" Then
                    If (SelectOption = "2" Or SelectOption = "3" Or SelectOption = "4" Or SelectOption = "21" Or SelectOption = "25" Or SelectOption = "24") And DateTimePicker1.Value >= "23-July-2024" Then
                        SelectOption1 = "B"
                    End If
                End If
                ' Each Case turns the checked radio buttons into SelectOption and builds
                ' SelectOption2; a section text that matches no Case leaves SelectOption2 as it
                ' was and goes straight to the lookup.
                Select Case cmbOtherSectionCode.Text
                    ' Two-option sections: RadioButton1 gives 1 and RadioButton2 gives 2; with
                    ' neither checked SelectOption keeps its earlier value and no prompt is shown.
                    Case "393(2)-12"
                        If RadioButton1.Checked = True Then
                            SelectOption = 1
                        ElseIf RadioButton2.Checked = True Then
                            SelectOption = 2
                        End If
                        boolradiocheck = True
                        SelectOption2 = SelectOption + SelectOption1
                    Case "393(2)-13"
                        If RadioButton1.Checked = True Then
                            SelectOption = 1
                        ElseIf RadioButton2.Checked = True Then
                            SelectOption = 2
                        End If
                        boolradiocheck = True
                        SelectOption2 = SelectOption + SelectOption1
                    ' Skips the option handling and looks up the rate with whatever SelectOption2
                    ' already holds.
                    Case "393(1)-6(iii).D(a)"
                        GoTo LoopHere
                    ' Fixed single option: SelectOption, SelectOption1 and the key are all set to
                    ' 1, so a suffix left by an earlier run is dropped.
                    Case "393(1)-6(iii).D(b)"
                        SelectOption = 1
                        SelectOption2 = 1
                        SelectOption1 = 1
                    ' The button set depends on I195Var: value 1 uses RadioButton1 to
                    ' RadioButton10 (options 1 to 10), value 2 uses RadioButton21 to RadioButton30
                    ' (options 11 to 20), and RadioButton37, 38, 39, 41 and 42 give 21 to 25 in
                    ' both.
                    Case "393(2)-17"
                        If FromTransaction = False Then
                            Try
                                ' An Option1 above 10 that is not 21 to 24 switches to the second
                                ' button set, e.g. "15" gives I195Var 2 while "22" leaves it
                                ' alone. Any exception here, such as ObjTransaction being Nothing,
                                ' is swallowed and I195Var keeps its current value; nothing in
                                ' this method sets it back to 1.
                                If Val(ObjTransaction.Option1) > 10 And ObjTransaction.Option1 <> 21 And ObjTransaction.Option1 <> 22 And ObjTransaction.Option1 <> 23 And ObjTransaction.Option1 <> 24 Then
                                    I195Var = 2
                                End If
                            Catch ex As Exception

                            End Try

                            ' radiochek records whether a button of the first set matched, so the
                            ' default below applies only when none did.
                            Dim radiochek As Boolean = False
                            If I195Var = 1 Then
                                If RadioButton1.Checked = True Then
                                    SelectOption = 1
                                    radiochek = True
                                ElseIf RadioButton2.Checked = True Then
                                    SelectOption = 2
                                    radiochek = True
                                ElseIf RadioButton3.Checked = True Then
                                    SelectOption = 3
                                    radiochek = True
                                ElseIf RadioButton4.Checked = True Then
                                    SelectOption = 4
                                    radiochek = True
                                ElseIf RadioButton5.Checked = True Then
                                    SelectOption = 5
                                    radiochek = True
                                ElseIf RadioButton6.Checked = True Then
                                    SelectOption = 6
                                    radiochek = True
                                ElseIf RadioButton7.Checked = True Then
                                    SelectOption = 7
                                    radiochek = True
                                ElseIf RadioButton8.Checked = True Then
                                    SelectOption = 8
                                    radiochek = True
                                ElseIf RadioButton9.Checked = True Then
                                    SelectOption = 9
                                    radiochek = True
                                ElseIf RadioButton10.Checked = True Then
                                    SelectOption = 10
                                    radiochek = True
                                ElseIf RadioButton37.Checked = True Then
                                    SelectOption = 21
                                    radiochek = True
                                ElseIf RadioButton38.Checked = True Then
                                    SelectOption = 22
                                    radiochek = True
                                ElseIf RadioButton39.Checked = True Then
                                    SelectOption = 23
                                    radiochek = True
                                ElseIf RadioButton41.Checked = True Then
                                    SelectOption = 24
                                    radiochek = True
                                ElseIf RadioButton42.Checked = True Then
                                    SelectOption = 25
                                    radiochek = True
                                End If

                                ' With no match every listed button is unchecked, so the Or
                                ' condition holds and SelectOption falls back to 1.
                                If radiochek = False Then
                                    If RadioButton1.Checked = False Or RadioButton2.Checked = False Or RadioButton3.Checked = False Or RadioButton4.Checked = False Or RadioButton5.Checked = False Or RadioButton6.Checked = False Or RadioButton7.Checked = False Or RadioButton8.Checked = False Or RadioButton9.Checked = False Or RadioButton10.Checked = False Or RadioButton37.Checked = False Or RadioButton38.Checked = False Or RadioButton39.Checked = False Or RadioButton41.Checked = False Or RadioButton42.Checked = False Then
                                        SelectOption = 1
                                    End If
                                End If
                            ElseIf I195Var = 2 Then
                                ' Second set: RadioButton21 maps to 11 and so on up to
                                ' RadioButton30 mapping to 20; with no match SelectOption keeps
                                ' its earlier value.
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
                                ElseIf RadioButton37.Checked = True Then
                                    SelectOption = 21
                                ElseIf RadioButton38.Checked = True Then
                                    SelectOption = 22
                                ElseIf RadioButton39.Checked = True Then
                                    SelectOption = 23
                                ElseIf RadioButton41.Checked = True Then
                                    SelectOption = 24
                                ElseIf RadioButton42.Checked = True Then
                                    SelectOption = 25
                                End If
                            End If
                            ' When no button in either set is checked, RadioButton1 is checked so
                            ' the form shows a selected option.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False And RadioButton37.Checked = False And RadioButton38.Checked = False And RadioButton39.Checked = False And RadioButton41.Checked = False And RadioButton42.Checked = False Then
                                RadioButton1.Checked = True
                            End If
                            ' Prompts and stops when nothing is checked and the section was not
                            ' opened for editing; boolradiocheck then stays False, which keeps the
                            ' option panel visible on the next run.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False And RadioButton37.Checked = False And RadioButton38.Checked = False And RadioButton39.Checked = False And RadioButton41.Checked = False And RadioButton42.Checked = False Then
                                If SectionFromEdit = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            ' SelectOption3 is kept only when SelectOption1 holds a suffix, so a
                            ' stale SelectOption3 cannot reach the key on its own.
                            If SelectOption1 = "" Then SelectOption3 = ""
                            ' This combined value is the key the rate query matches on.
                            SelectOption2 = SelectOption + SelectOption1 + SelectOption3
                        Else
                            ' Same mapping for a section reached from a transaction, but without
                            ' the fallback to 1, so an unmatched first set leaves SelectOption at
                            ' its earlier value.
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
                                ElseIf RadioButton37.Checked = True Then
                                    SelectOption = 21
                                ElseIf RadioButton38.Checked = True Then
                                    SelectOption = 22
                                ElseIf RadioButton39.Checked = True Then
                                    SelectOption = 23
                                ElseIf RadioButton41.Checked = True Then
                                    SelectOption = 24
                                ElseIf RadioButton42.Checked = True Then
                                    SelectOption = 25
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
                                ElseIf RadioButton37.Checked = True Then
                                    SelectOption = 21
                                ElseIf RadioButton38.Checked = True Then
                                    SelectOption = 22
                                ElseIf RadioButton39.Checked = True Then
                                    SelectOption = 23
                                ElseIf RadioButton41.Checked = True Then
                                    SelectOption = 24
                                ElseIf RadioButton42.Checked = True Then
                                    SelectOption = 25
                                End If
                            End If
                            ' Unlike the path above, RadioButton1 is not checked beforehand, so an
                            ' empty selection reaches the prompt here unless the section is being
                            ' edited.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False And RadioButton37.Checked = False And RadioButton38.Checked = False And RadioButton39.Checked = False And RadioButton41.Checked = False And RadioButton42.Checked = False Then
                                If SectionFromEdit = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            If SelectOption1 = "" Then SelectOption3 = ""
                            SelectOption2 = SelectOption + SelectOption1 + SelectOption3
                        End If
                        ' After the cutoff the six listed keys gain a "B", e.g. "21" becomes
                        ' "21B"; a key that already carries a suffix, such as "2B" from the 27Q
                        ' rule above, does not match the list and is left alone. If no "21B" row
                        ' exists, the lookup loop strips the letter and retries "21".
                        If (SelectOption2 = "2" Or SelectOption2 = "3" Or SelectOption2 = "4" Or SelectOption2 = "21" Or SelectOption2 = "25" Or SelectOption2 = "24") And DateTimePicker1.Value >= "23-July-2024" Then
                            SelectOption2 += "B"
                        End If
                    ' The mapping is inverted here: RadioButton1 gives option 2 and RadioButton2
                    ' gives option 1, while RadioButton3 gives 3 and no selection falls back to 1.
                    Case "393(2)-2"
                        If FromTransaction = False Then
                            If RadioButton1.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 1
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                            Else
                                SelectOption = 1
                            End If
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                If SectionFromEdit = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            ' Reached with nothing checked only when editing; RadioButton2 is
                            ' checked because it is the button that maps to the fallback option 1.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                RadioButton2.Checked = True
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption + SelectOption1 + SelectOption3
                        Else
                            ' From a transaction RadioButton3 has no branch of its own and also
                            ' yields option 1, and the key leaves out SelectOption3.
                            If RadioButton1.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 1
                            Else
                                SelectOption = 1
                            End If
                            boolradiocheck = True
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                If SectionFromEdit = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption + SelectOption1
                        End If
                    ' For "K" the buttons set the suffix SelectOption1 (1 or 2) rather than
                    ' SelectOption, and the key is built from SelectOption and that suffix.
                    Case "K"
                        If FromTransaction = False Then
                            If RadioButton1.Checked = True Then
                                SelectOption1 = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption1 = 2
                            End If
                            boolradiocheck = True

                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If SectionFromEdit = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If

                            boolradiocheck = True

                            ' The buttons are re-checked from the key only when it is exactly "1"
                            ' or "2"; any other key leaves them as they are.
                            SelectOption2 = SelectOption + SelectOption1
                            If SelectOption2 = "1" Then
                                RadioButton1.Checked = True
                            ElseIf SelectOption2 = "2" Then
                                RadioButton2.Checked = True
                            End If
                        Else
                            ' Transaction path for "K": the same suffix mapping, prompt and key as
                            ' above.
                            If RadioButton1.Checked = True Then
                                SelectOption1 = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption1 = 2
                            End If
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
                            If SelectOption2 = "1" Then
                                RadioButton1.Checked = True
                            ElseIf SelectOption2 = "2" Then
                                RadioButton2.Checked = True

                            End If
                        End If
                End Select
' Target of the GoTo above; every path not stopped by a prompt reaches the rate lookup here.
LoopHere:
                Dim objDataReader As OleDbDataReader
                ' Queries MasterOtherTaxRate for the section text, key and FinY and moves to the
                ' first row. If no row matches and the key contains letters, all letters are
                ' removed and the query runs again; a key without letters ends the loop with an
                ' empty result, e.g. "21B" is retried as "21", and if that also fails the loop
                ' stops.
                Do
                    objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    objDataReader.Read()
                    If objDataReader.HasRows = True Then Exit Do
                    ' SelectOption2 itself is overwritten with the stripped key, so the re-queries
                    ' below and later runs use the key that was actually looked up last.
                    If Regex.IsMatch(SelectOption2, "[a-z]+", RegexOptions.IgnoreCase) Then
                        SelectOption2 = Regex.Replace(SelectOption2, "[a-z]+", "", RegexOptions.IgnoreCase)
                    Else
                        Exit Do
                    End If

                Loop

                ' A matched row supplies the rates: txtOtherRateTDSOth shows the table's raw
                ' TaxRate, while the Act boxes get values adjusted by GetCovid19Rates.
                If objDataReader.HasRows = True Then
                    dTxRate = objDataReader("TaxRate")
                    txtOtherRateTDSOth.Text = dTxRate
                    ' Each IsClosed check re-runs the same query and reads again before a column
                    ' is accessed, so the reads that follow have a current row even if the reader
                    ' was closed in between.
                    If objDataReader.IsClosed Then
                        objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        objDataReader.Read()
                    End If

                    ' dTxRate is replaced by the rate adjusted for this section and the second
                    ' date picker; the raw value assigned above survives only in the text box.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(objDataReader("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    ' If reading Surcharge throws, it is retried once on a fresh reader; a second
                    ' failure goes to the outer Catch.
                    Try
                        dSurRate = objDataReader("Surcharge")
                    Catch ex As Exception
                        objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        objDataReader.Read()
                        dSurRate = objDataReader("Surcharge")
                    End Try
                    ' dECessRate and dShecRate take the table values unchanged; only the tax rate
                    ' goes through the adjustment.
                    dECessRate = objDataReader("EducationCess")
                    dShecRate = objDataReader("Shec")
                    dTaxRateCheck = objDataReader("TaxRate")
                    txtOtherRateTDSOth.Text = objDataReader("TaxRate")

                    If objDataReader.IsClosed Then
                        objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        objDataReader.Read()
                    End If
                    ' dTaxRateCheck also ends up holding the adjusted rate, and it is what the
                    ' 27EQ branch below receives.
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(objDataReader("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If objDataReader.IsClosed Then
                        objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        objDataReader.Read()
                    End If

                    ' Surcharge is read again after the possible re-query above, so dSurRate comes
                    ' from the reader now in use, with the same single retry.
                    Try
                        dSurRate = objDataReader("Surcharge")
                    Catch ex As Exception
                        objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        objDataReader.Read()
                        dSurRate = objDataReader("Surcharge")
                    End Try

                    ' For FinY above 2016 on form 27EQ the adjusted rate is handed to
                    ' Budget201727EQChange; otherwise the Act tax box is set here and
                    ' CalcSurECSHEC works from its numeric value.
                    If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                        Budget201727EQChange(dTaxRateCheck)
                    Else
                        txtOtherRateTDSAct.Text = objDataReader("TaxRate")
                        If objDataReader.IsClosed Then
                            objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            objDataReader.Read()
                        End If
                        ' The raw rate written just above is replaced by the adjusted one before
                        ' CalcSurECSHEC reads it through Val, so surcharge and cess are worked out
                        ' from the adjusted rate.
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(objDataReader("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    End If

                    ' Both branches end by copying the shared OtherSC, OtherEC and OtherSHEC
                    ' values into the Act boxes.
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no matching row even after stripping letters, every rate field and Act
                    ' box is zeroed; txtOtherRateTDSOth is already zero from the start of the run.
                    dTxRate = 0
                    dSurRate = 0
                    dECessRate = 0
                    dShecRate = 0
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                ' Closes whichever reader is current at this point; the helpers after it run
                ' whether or not a row was found.
                objDataReader.Close()
                SetSHecEcessFlag()
                CheckPannot_Sur_2013()
                ' Runs only when the lookup finished; the prompt exits above skip these steps and
                ' leave SelectOptionFlag unchanged.
                SelectOptionFlag = False
                GroupBox1.BringToFront()
            Catch ex As Exception
                ' Any exception in the run is reported and logged, and the rate boxes keep
                ' whatever was written before the failure.
                getErrorMsg()
                Call Clslogger.LogInfo(ex)
            Finally
                ' Runs on every exit, including Exit Sub after a prompt, so the next confirmation
                ' is not blocked by the guard.
                BtnPanelOkClick = False
            End Try
        End If
    End Sub
End Class
