' Reads the section code and option radio buttons on the form, turns them into a rate key, looks
' that key up in the MasterOtherTaxRate table for the financial year, and fills the tax,
' surcharge, education cess and SHEC rate fields from the row it finds. The key, SelectOption2, is
' built by joining the form-level SelectOption, SelectOption1 and sometimes SelectOption3. If no
' row exists for a key that has a letter suffix, the suffix is dropped and the lookup is tried
' again. Form-level flags carry state between calls: BtnPanelOkClick blocks re-entry, and
' boolradiocheck records whether an option was accepted, which decides whether the option panel is
' shown on the next call. Option Compare Text makes every string comparison here case-insensitive,
' including the section and key tests.
Option Compare Text

Imports DispatchTax.ClsBL
Imports DataAccessLayer
Imports Telerik.WinControls
Imports DigitalSignature.clsCmnDigitalSign
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports GenerateSelectionQuary.SelectionQueries
Imports System.Text.RegularExpressions
Imports QUAMEFEN.Form26As

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Does nothing without a section code. Otherwise it derives the rate key, loads the rates into
    ''' the text boxes, and clears the re-entry flag on every way out, including the early returns
    ''' after a prompt.
    ''' </summary>
    Public Sub PerformtlsBtnPanelOkClick()
        ' With an empty section code there is nothing to look up, so the method returns before the
        ' guard flag is set.
        If cmbOtherSectionCode.Text = "" Then
            Exit Sub
        End If

        ' BtnPanelOkClick is a re-entry guard: a call made while another call is still running
        ' returns without doing anything. The Finally block clears the flag again on normal
        ' completion, on a caught exception and on Exit Sub.
        If BtnPanelOkClick = False Then
            BtnPanelOkClick = True
            Try
                ' The displayed rate starts at 0, so it stays 0 when the lookup finds no row,
                ' because the no-row branch does not touch this box.
                txtOtherRateTDSOth.Text = 0
                ' boolradiocheck holds the result of the previous run. True means an option was
                ' accepted, so the panel is hidden and sent behind other controls. False means a
                ' selection was refused, so the panel stays visible for another choice.
                If boolradiocheck = True Then
                    pnl193OptionSelect.Visible = False
                    pnl193OptionSelect.SendToBack()
                    RadCommandBar1.Enabled = True
                Else
                    pnl193OptionSelect.Visible = True
                    RadCommandBar1.Enabled = True
                End If

                ' For these section codes, or when Sectioncode is Nothing, the panel visibility
                ' set above is overridden. Only code 1041, with FinY above the threshold and a
                ' DateTimePicker1 date on or after the cutoff literal, keeps the panel up and
                ' locks both the rate group and the command bar. Every other code in the list
                ' hides the panel and unlocks both.
                If IsNothing(Sectioncode) = True Or Sectioncode = "1001" Or Sectioncode = "1019" Or Sectioncode = "1029" Or Sectioncode = "1020" Or Sectioncode = "1058" Or Sectioncode = "1062" Or Sectioncode = "1005" Or Sectioncode = "1066" Or Sectioncode = "94F" Or Sectioncode = "1063" Or Sectioncode = "1006" Or Sectioncode = "1041" Or Sectioncode = "94LA" Or Sectioncode = "1002" Or Sectioncode = "94IA" Then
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
                ' For form 27Q, SelectOption1 becomes the suffix "B" when the option is one of the
                ' listed values and the date is on or after the cutoff. At this point SelectOption
                ' still holds its value from before this call, because the Select Case below is
                ' what re-reads it from the radio buttons.
                If gCurrentFormCode = "27Q" Then
                    If (SelectOption = "2" Or SelectOption = "3" Or SelectOption = "4" Or SelectOption = "21" Or SelectOption = "25" Or SelectOption = "24") And DateTimePicker1.Value >= "23-July-2024" Then
                        SelectOption1 = "B"
                    End If
                End If

                ' Each case sets parts of the rate key from the radio buttons. Codes without a
                ' case, and the D(a) case, leave SelectOption2 unchanged, so the lookup reuses the
                ' previous key.
                Select Case cmbOtherSectionCode.Text
                    Case "393(2)-12"
                        If RadioButton1.Checked = True Then
                            SelectOption = 1
                        ElseIf RadioButton2.Checked = True Then
                            SelectOption = 2
                        End If
                        boolradiocheck = True
                        ' The key is the option number followed by any suffix: SelectOption 2 with
                        ' SelectOption1 "B" gives "2B". If neither radio button is checked,
                        ' SelectOption keeps its earlier value.
                        SelectOption2 = SelectOption & SelectOption1

                    Case "393(2)-13"
                        If RadioButton1.Checked = True Then
                            SelectOption = 1
                        ElseIf RadioButton2.Checked = True Then
                            SelectOption = 2
                        End If
                        boolradiocheck = True
                        SelectOption2 = SelectOption & SelectOption1
                    Case "393(1)-6(iii).D(a)"

                    Case "393(1)-6(iii).D(b)"
                        ' This case fixes every key part to 1, so the lookup key is 1 whichever
                        ' radio button is checked.
                        SelectOption = 1
                        SelectOption2 = 1
                        SelectOption1 = 1

                    Case "393(2)-17"
                        ' The non-transaction path first chooses the radio set. I195Var becomes 2
                        ' when ObjTransactionRevised.Option1 is above 10 and is none of 21 to 24,
                        ' so 15 selects the 11–20 set while 22 or 5 leave I195Var unchanged. Any
                        ' exception from reading Option1 is swallowed, leaving I195Var as it was.
                        If FromTransactionRevised = False Then
                            Try
                                If Val(ObjTransactionRevised.Option1) > 10 And ObjTransactionRevised.Option1 <> 21 And ObjTransactionRevised.Option1 <> 22 And ObjTransactionRevised.Option1 <> 23 And ObjTransactionRevised.Option1 <> 24 Then
                                    I195Var = 2
                                End If
                            Catch ex As Exception
                            End Try
                            Dim boolradio As Boolean = False
                            ' RadioButton1 to RadioButton10 map to options 1 to 10, and
                            ' RadioButton37 to 39, 41 and 42 map to 21 to 25. The first checked
                            ' button in this order wins, and boolradio records that one was found.
                            If I195Var = 1 Then
                                If RadioButton1.Checked = True Then
                                    SelectOption = 1
                                    boolradio = True
                                ElseIf RadioButton2.Checked = True Then
                                    SelectOption = 2
                                    boolradio = True
                                ElseIf RadioButton3.Checked = True Then
                                    SelectOption = 3
                                    boolradio = True
                                ElseIf RadioButton4.Checked = True Then
                                    SelectOption = 4
                                    boolradio = True
                                ElseIf RadioButton5.Checked = True Then
                                    SelectOption = 5
                                    boolradio = True
                                ElseIf RadioButton6.Checked = True Then
                                    SelectOption = 6
                                    boolradio = True
                                ElseIf RadioButton7.Checked = True Then
                                    SelectOption = 7
                                    boolradio = True
                                ElseIf RadioButton8.Checked = True Then
                                    SelectOption = 8
                                    boolradio = True
                                ElseIf RadioButton9.Checked = True Then
                                    SelectOption = 9
                                    boolradio = True
                                ElseIf RadioButton10.Checked = True Then
                                    SelectOption = 10
                                    boolradio = True
                                ElseIf RadioButton37.Checked = True Then
                                    SelectOption = 21
                                    boolradio = True
                                ElseIf RadioButton38.Checked = True Then
                                    SelectOption = 22
                                    boolradio = True
                                ElseIf RadioButton39.Checked = True Then
                                    SelectOption = 23
                                    boolradio = True
                                ElseIf RadioButton41.Checked = True Then 'Table94LA Change
                                    SelectOption = 24
                                    boolradio = True
                                ElseIf RadioButton42.Checked = True Then 'Table94LA Change
                                    SelectOption = 25
                                    boolradio = True
                                End If
                                ' When no button of this set is checked, the Or test below holds,
                                ' so SelectOption falls back to 1.
                                If boolradio = False Then 'If no radio button is checked
                                    If RadioButton1.Checked = False Or RadioButton2.Checked = False Or RadioButton3.Checked = False Or RadioButton4.Checked = False Or RadioButton5.Checked = False Or RadioButton6.Checked = False Or RadioButton7.Checked = False Or RadioButton8.Checked = False Or RadioButton9.Checked = False Or RadioButton10.Checked = False Or RadioButton37.Checked = False Or RadioButton38.Checked = False Or RadioButton39.Checked = False Or RadioButton41.Checked = False Or RadioButton42.Checked = False Then
                                        SelectOption = 1
                                    End If
                                End If

                            ElseIf I195Var = 2 Then
                                ' The second set maps RadioButton21 to RadioButton30 to options 11
                                ' to 20, and shares the 21 to 25 buttons with the first set. If
                                ' none is checked, SelectOption keeps its previous value.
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
                                ElseIf RadioButton41.Checked = True Then 'Table94LA Change
                                    SelectOption = 24
                                ElseIf RadioButton42.Checked = True Then 'Table94LA Change
                                    SelectOption = 25
                                End If
                            End If

                            ' When no button of either set is checked, RadioButton1 is checked so
                            ' the form shows a default selection.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False And RadioButton37.Checked = False And RadioButton38.Checked = False And RadioButton39.Checked = False And RadioButton41.Checked = False And RadioButton42.Checked = False Then
                                RadioButton1.Checked = True

                            End If
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False And RadioButton37.Checked = False And RadioButton38.Checked = False And RadioButton39.Checked = False And RadioButton41.Checked = False And RadioButton42.Checked = False Then
                                ' Outside edit mode an empty selection is refused. The user is
                                ' prompted, boolradiocheck is cleared so the panel shows again
                                ' next time, and the method returns before any rate lookup. The
                                ' Finally block still clears BtnPanelOkClick.
                                If SectionFromEditRevised = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            ' SelectOption3 is only used after SelectOption1, so an empty middle
                            ' part also drops the last one. For example, "3", "" and "X" give "3"
                            ' rather than "3X".
                            If SelectOption1 = "" Then
                                SelectOption3 = ""
                            End If
                            SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                        Else
                            ' The transaction path does not recompute I195Var and does not check
                            ' RadioButton1 by default. Apart from that, the button-to-option
                            ' mapping matches the non-transaction path.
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
                                ElseIf RadioButton41.Checked = True Then 'Table94LA Change
                                    SelectOption = 24
                                ElseIf RadioButton42.Checked = True Then 'Table94LA Change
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
                                ElseIf RadioButton41.Checked = True Then 'Table94LA Change
                                    SelectOption = 24
                                ElseIf RadioButton42.Checked = True Then 'Table94LA Change
                                    SelectOption = 25
                                End If
                            End If

                            ' Same empty-selection rule as the non-transaction path: only edit
                            ' mode lets an empty selection through, and SelectOption then keeps
                            ' its previous value.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False And RadioButton37.Checked = False And RadioButton38.Checked = False And RadioButton39.Checked = False And RadioButton41.Checked = False And RadioButton42.Checked = False Then
                                If SectionFromEditRevised = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            If SelectOption1 = "" Then
                                SelectOption3 = ""
                            End If
                            SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                        End If
                        ' After the cutoff date, "B" is appended for the listed options, so "3"
                        ' becomes "3B". A key that already has a suffix, such as "2B" from the 27Q
                        ' rule, is not in the list, so it never gets a second suffix.
                        If (SelectOption2 = "2" Or SelectOption2 = "3" Or SelectOption2 = "4" Or SelectOption2 = "21" Or SelectOption2 = "25" Or SelectOption2 = "24") And DateTimePicker1.Value >= "23-July-2024" Then
                            SelectOption2 = SelectOption2 & "B"
                        End If
                    ' Here the mapping is not in button order: RadioButton1 gives 2, RadioButton2
                    ' gives 1 and RadioButton3 gives 3. When none is checked, the default is 1.
                    Case "393(2)-2"
                        If FromTransactionRevised = False Then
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
                                If SectionFromEditRevised = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            ' After an empty selection is allowed in edit mode, RadioButton2 is
                            ' checked because it is the button that maps to the default option 1.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                RadioButton2.Checked = True
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                        Else
                            ' The transaction path builds the key from SelectOption and
                            ' SelectOption1 only, leaving out SelectOption3.
                            If RadioButton1.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 1
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                            Else
                                SelectOption = 1
                            End If
                            boolradiocheck = True
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                If SectionFromEditRevised = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption & SelectOption1
                        End If
                    ' For code K the radio buttons set SelectOption1, the second key part, instead
                    ' of SelectOption. With neither checked, SelectOption1 keeps its earlier
                    ' value.
                    Case "K"
                        If FromTransactionRevised = False Then
                            If RadioButton1.Checked = True Then
                                SelectOption1 = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption1 = 2
                            End If
                            boolradiocheck = True
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If SectionFromEditRevised = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption & SelectOption1
                            ' The radio buttons are synced back only when the combined key is
                            ' exactly "1" or "2", which happens when SelectOption adds nothing in
                            ' front. A key such as "12" leaves the buttons as they are.
                            If SelectOption2 = "1" Then
                                RadioButton1.Checked = True
                            ElseIf SelectOption2 = "2" Then
                                RadioButton2.Checked = True
                            End If
                        Else
                            ' Identical to the non-transaction branch above, including the sync of
                            ' the buttons from the key.
                            If RadioButton1.Checked = True Then
                                SelectOption1 = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption1 = 2
                            End If
                            boolradiocheck = True
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If SectionFromEditRevised = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption & SelectOption1
                            If SelectOption2 = "1" Then
                                RadioButton1.Checked = True
                            ElseIf SelectOption2 = "2" Then
                                RadioButton2.Checked = True
                            End If
                        End If
                    Case Else
                End Select

                ' The reader opened in the loop stays open after it, is read again by the rate
                ' steps below, and is closed at the end of the method.
                Dim dr13 As OleDb.OleDbDataReader
                ' Looks the key up for the section and FinY. If there is no row and the key
                ' contains letters, the letters are stripped and the query runs again, so "2B"
                ' with no row retries as "2". The loop runs at most two queries, because a key
                ' without letters always exits.
                Do
                    dr13 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    dr13.Read()
                    ' RegexOptions.IgnoreCase makes the [a-z]+ pattern match upper-case suffixes
                    ' such as "B" as well.
                    If dr13.HasRows OrElse Regex.IsMatch(SelectOption2, "[a-z]+", RegexOptions.IgnoreCase) = False Then
                        Exit Do
                    End If
                    dr13.Close()
                    ' SelectOption2 itself is shortened, so the re-queries below use the stripped
                    ' key and it stays stripped after this call.
                    SelectOption2 = Regex.Replace(SelectOption2, "[a-z]+", "", RegexOptions.IgnoreCase)
                Loop


                ' txtOtherRateTDSOth ends up showing the raw TaxRate. dTxRate and dTaxRateCheck
                ' hold the value returned by GetCovid19Rates, which takes the section code and the
                ' DateTimePicker2 date.
                If dr13.HasRows = True Then
                    dTxRate = dr13.Item("TaxRate")
                    txtOtherRateTDSOth.Text = dTxRate
                    ' Each IsClosed check re-runs the same query and moves to its first row before
                    ' a column is read, so the reads below still work if the reader was closed in
                    ' between.
                    If dr13.IsClosed = True Then
                        dr13 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr13.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(dr13.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    ' If reading Surcharge throws, the query is run again on a fresh reader and
                    ' the column is read once more. A second failure goes to the outer Catch.
                    Try
                        dSurRate = dr13.Item("Surcharge")
                    Catch ex As Exception
                        dr13 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr13.Read()
                        dSurRate = dr13.Item("Surcharge")
                    End Try
                    ' EducationCess and Shec are read directly from the row the reader now holds,
                    ' with no retry.
                    dECessRate = dr13.Item("EducationCess")
                    dShecRate = dr13.Item("Shec")

                    dTaxRateCheck = dr13.Item("TaxRate")
                    txtOtherRateTDSOth.Text = dr13.Item("TaxRate")
                    If dr13.IsClosed = True Then
                        dr13 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr13.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(dr13.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If dr13.IsClosed = True Then
                        dr13 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr13.Read()
                    End If
                    Try
                        dSurRate = dr13.Item("Surcharge")
                    Catch ex As Exception
                        dr13 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dr13.Read()
                        dSurRate = dr13.Item("Surcharge")
                    End Try

                    ' Form 27EQ with FinY above the threshold passes the adjusted rate to
                    ' Budget201727EQChange and does not set txtOtherRateTDSAct here. Every other
                    ' case shows the adjusted rate in that box and passes it to CalcSurECSHEC.
                    If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                        Budget201727EQChange(dTaxRateCheck)
                    Else
                        txtOtherRateTDSAct.Text = dr13.Item("TaxRate")
                        If dr13.IsClosed = True Then
                            dr13 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            dr13.Read()
                        End If
                        ' The raw rate written just above is replaced by the adjusted one, and Val
                        ' turns the box text back into a number for CalcSurECSHEC.
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(dr13.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    End If

                    ' OtherSC, OtherEC and OtherSHEC are copied only after the branch above, so
                    ' any value its call assigns to them is what these boxes show. The dSurRate,
                    ' dECessRate and dShecRate values read from the row are not used here.
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no row, even after the letters are stripped, every rate value and
                    ' actual-rate box is zeroed. txtOtherRateTDSOth is already 0 from the start of
                    ' the method.
                    dTxRate = 0
                    dSurRate = 0
                    dECessRate = 0
                    dShecRate = 0
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                ' The reader is closed on both branches. The calls that follow run only when no
                ' exception was thrown before this point.
                dr13.Close()
                SetSHecEcessFlag()
                CheckPannot_Sur_2013()
                ' SelectOptionFlag is cleared only on this successful path. An exception or an
                ' early return leaves it as it was.
                SelectOptionFlag = False
                GroupBox1.BringToFront()
            Catch ex As Exception
                ' Errors are shown through getErrorMsg and logged, not rethrown, so the caller
                ' carries on. The rate fields may then be only partly filled.
                getErrorMsg()
                Clslogger.LogInfo(ex)
            Finally
                ' Clearing the guard here covers normal completion, caught exceptions and the Exit
                ' Sub paths alike.
                BtnPanelOkClick = False
            End Try
            BtnPanelOkClick = False
        End If

    End Sub
End Class
