' Turns the option picked on the section panel into a rate key and fills the form's tax, surcharge
' and cess rate fields from MasterOtherTaxRate. CalcCheckbox reads the check boxes, radio buttons,
' receipt type, entry date and FinY, and builds the key in SelectOption2 from SelectOption,
' SelectOption1 and, for 195, SelectOption3. It then writes the Act fields and, in most sections,
' copies them into the Oth fields. All of these are form-level values, so a call that finds no
' checked button may reuse what an earlier call left. boolradiocheck carries the outcome to
' tlsBtnPanelOk_Click, which decides whether the panel closes.
Option Compare Text
Imports Telerik.WinControls.UI
Imports QUAMEFEN.modCommon

Partial Public Class frmOtherSectionCalculationRevised
    Inherits RadForm

    ''' <summary>
    ''' Builds a rate key from the chosen option, the surcharge flag "A" and, for 195, the
    ''' non-domestic flag "B". It then reads MasterOtherTaxRate for the section and FinY and fills
    ''' the rate, surcharge and cess fields. boolradiocheck is left False only when the method stops
    ''' to ask for an option.
    ''' </summary>
    Public Sub CalcCheckbox()
        ' Everything from the surcharge flag to the last reader close runs inside this one Try. An
        ' exception in any branch skips the rest of that branch and goes straight to the single
        ' Catch at the end, so nothing after the failing step is written.
        Try
            ' The surcharge flag is set first on every call, before any branch can exit early, so
            ' each key built below reflects the current tick. Ticked gives "A". Unticked gives an
            ' empty string, which adds nothing to the key.
            If chkSurchargeCheck.Checked Then
                SelectOption1 = "A"
            Else
                SelectOption1 = ""
            End If
            ' SurchargeCalcCheck1 runs for every section. That includes sections with no branch
            ' below and calls that later stop at a prompt, and it always runs after SelectOption1
            ' has been set.
            SurchargeCalcCheck1()
            ' The receipt type is taken once here and decides the option in 193 and 194I.
            RecptType1 = txtRecptType.Text

            ' Option Compare Text makes these labels match without regard to case, so "194c"
            ' selects the 194C branch. Spaces are not ignored, so the padded labels below match
            ' only text with exactly those 100 spaces.
            Select Case cmbOtherSectionCode.Text
                ' Section 193 picks its option from two radios together with the receipt type. It
                ' is the only branch that also checks LoadType, and the only one that fills the
                ' Act fields without copying them into the Oth fields.
                Case "193"

                    ' RadioButton1 splits by receipt type. A Firm gets option 1 and a Domestic
                    ' Company gets option 2. The two receipt-type lists are consulted only when
                    ' RadioButton1 is the checked button.
                    If RadioButton1.Checked Then
                        Select Case RecptType1

                            ' Receipt types in neither list leave SelectOption unchanged, so the
                            ' lookup reuses the previous value.
                            Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                                SelectOption = 1

                            Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"

                                SelectOption = 2
                        End Select
                    ElseIf RadioButton2.Checked Then
                        ' RadioButton2 gives option 3 whatever the receipt type, so a Firm and a
                        ' Domestic Company read the same rate row when this button is chosen.
                        SelectOption = 3
                    End If
                    ' From financial year 2009 no option is demanded here, and boolradiocheck is
                    ' left as it was.
                    If gCurrentFinyear >= 2009 Then
                    Else
                        ' Before 2009, a missing option stops the method with boolradiocheck False
                        ' only when a section past the first entry is picked and the section is
                        ' not being edited. The prompt also needs LoadType and CheckSectionLoad to
                        ' be False. Otherwise the lookup runs with whatever SelectOption held from
                        ' an earlier call.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            ' Editing an existing section skips both the prompt and the exit. The
                            ' lookup below then runs with the last SelectOption, and
                            ' boolradiocheck is set True even though no button is checked.
                            If SectionFromEdit = False Then
                                ' A SelectedIndex of 0, or -1 when nothing is selected, also skips
                                ' the prompt and the exit. Only an index above 0 can stop the
                                ' method here.
                                If cmbOtherSectionCode.SelectedIndex > 0 Then
                                    If LoadType = False And CheckSectionLoad = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    End If
                                    ' This is set False even when LoadType or CheckSectionLoad
                                    ' suppressed the message, so the method can stop without
                                    ' telling the user anything. The exit also skips the lookup,
                                    ' so every rate field keeps its earlier value.
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                        End If
                        ' Reached both when a button is checked and when the missing-option checks
                        ' above let the call through without one.
                        boolradiocheck = True
                    End If
                    ' The rate row is keyed by the option number followed by the surcharge flag.
                    ' Option 2 with surcharge ticked looks up "2A", and without it "2".
                    SelectOption2 = SelectOption + SelectOption1
                    Dim dr As OleDb.OleDbDataReader
                    ' The rate query takes the table name, the section, the built key and FinY.
                    ' The section is passed here as a fixed literal, not read back from the combo
                    ' box, so the padded combo labels never reach the query.
                    dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", "193", SelectOption2, FinY, "", "", False, ""))
                    ' Read moves to the first row. HasRows reports whether any row came back, so
                    ' an empty result zeroes the fields instead of reading dr.Item.
                    dr.Read()
                    If dr.HasRows = True Then
                        ' TaxRate goes into the text box exactly as read. The surcharge and cess
                        ' values that follow are worked out from that text, not read from the row.
                        Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                        ' OtherSC, OtherEC and OtherSHEC are read right after this call, so it
                        ' must run first. Val turns a blank or non-numeric rate into 0.
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        ' Section 193 fills only the Act fields, so the Oth fields keep their
                        ' previous values. The other sections mirror Act into Oth.
                        Me.txtOtherRateSHECAct.Text = OtherSHEC

                    Else
                        ' Assigning the number 0 to Text stores the string "0", so later Val calls
                        ' on these fields read 0.
                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                    End If
                    dr.Close()

                ' This branch and the empty ones for 194A, 194D and 194H change nothing. The rate
                ' fields keep whatever an earlier call or the user left in them.
                Case "194" & Space(100) & "194"

                ' Like the padded 194 label, this one matches only combo text built with exactly
                ' 100 spaces between its two parts. Plain "194A" matches no case in this Select,
                ' so it changes nothing either.
                Case "194A" & Space(100) & "94A"

                ' Unlike 193, the option here comes only from the three radios, with no split by
                ' receipt type.
                Case "194C"
                    ' 194C is handled only for years before 2010 and only outside a transaction.
                    ' In other cases the rate fields do not change.
                    If gCurrentFinyear < "2010" Then

                        ' When FromTransaction is True this branch does nothing. The rate fields
                        ' and boolradiocheck stay as they were.
                        If FromTransaction = False Then
                            ' An Optioncode of 1, 2 or 3 overrides the current radio state before
                            ' the buttons are read below.
                            If Optioncode = 1 Then
                                ' Optioncode is applied before the radios are read. An Optioncode
                                ' of 2 checks RadioButton2, and the next step then turns that into
                                ' option 2. Any other Optioncode value leaves the radios as the
                                ' user set them.
                                RadioButton1.Checked = True
                            ElseIf Optioncode = 2 Then
                                RadioButton2.Checked = True
                            ElseIf Optioncode = 3 Then
                                RadioButton3.Checked = True
                            End If

                            ' The first checked radio in the order 1, 2, 3 decides the option.
                            ' With none checked, SelectOption keeps the value from an earlier
                            ' call.
                            If RadioButton1.Checked = True Then
                                SelectOption = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 2

                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                            End If

                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                ' An Option1 of "0" on the transaction object skips the prompt. A
                                ' call with no radio checked then goes on to the lookup using the
                                ' earlier option.
                                If transactionObject.Option1 <> "0" Then

                                    ' Editing skips the prompt as well, with the same fall-through
                                    ' to the lookup.
                                    If SectionFromEdit = False Then
                                        ' The prompt appears only in quarters 1 and 2 and not
                                        ' while the section is loading. In later quarters with no
                                        ' option picked, the lookup runs with the previous
                                        ' SelectOption.
                                        If gCurrentQuarter <= 2 And CheckSectionLoad = False Then
                                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                            ' tlsBtnPanelOk_Click keeps the option panel open and
                                            ' the rest of the form disabled on False, unless its
                                            ' own sectioncode list closes the panel anyway.
                                            boolradiocheck = False
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                            ' Every path that gets past the checks above sets True here. That
                            ' includes the paths that skipped the prompt with no radio checked.
                            boolradiocheck = True
                            ' With option 3 and the surcharge unticked, the key is "3". With the
                            ' surcharge ticked, it is "3A".
                            SelectOption2 = SelectOption + SelectOption1


                            Dim dr As OleDb.OleDbDataReader
                            dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", "194C", SelectOption2, FinY, "", "", False, ""))

                            dr.Read()
                            If dr.HasRows = True Then
                                Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                Me.txtOtherRateSurchargeAct.Text = OtherSC
                                Me.txtOtherRateECAct.Text = OtherEC
                                Me.txtOtherRateSHECAct.Text = OtherSHEC
                                ' The Oth fields copy the Act fields so both columns show the same
                                ' rates.
                                Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                                Me.txtOtherRateSurchargeOth.Text = Me.txtOtherRateSurchargeAct.Text
                                Me.txtOtherRateECOth.Text = Me.txtOtherRateECAct.Text
                                Me.txtOtherRateSHECOth.Text = Me.txtOtherRateSHECAct.Text
                            Else
                                ' When no rate row exists for the key and year, both the Act and
                                ' the Oth fields are zeroed.
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                                Me.txtOtherRateTDSOth.Text = 0
                                Me.txtOtherRateSurchargeOth.Text = 0
                                Me.txtOtherRateECOth.Text = 0
                                Me.txtOtherRateSHECOth.Text = 0
                            End If
                            dr.Close()
                        End If
                    End If
                ' boolradiocheck is not touched in 194D or 194H, so OK acts on whatever the
                ' previous call left in it.
                Case "194D"

                Case "194H"

                ' The option set depends on both FinY and DateTimePicker1, and both conditions
                ' must hold for options 6 and 7. An entry in FinY 2008 therefore uses 3, 4 or 5,
                ' whatever its date.
                Case "194I"
                    If FromTransaction = False Then
                        ' Both 194I paths show btnOtherSelOption first, so the option button is
                        ' visible even when the method exits early further down.
                        btnOtherSelOption.Visible = True
                        ' The date limit is inclusive: an entry dated 1 Oct 2009 uses options 6
                        ' and 7, and one dated 30 Sep 2009 uses 3, 4 or 5. The literal is turned
                        ' into a Date under the current culture before comparing.
                        If FinY >= 2009 And DateTimePicker1.Value >= "01-oct-2009" Then
                            ' RadioButton1 gives 6 and RadioButton2 gives 7. On this side of the
                            ' cutoff there is no split by receipt type.
                            If RadioButton1.Checked = True Then
                                SelectOption = 6
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 7

                            Else
                                ' With no option picked, 3 is used here. The check below still
                                ' prompts and exits unless the section is being edited or loaded.
                                SelectOption = 3
                            End If
                            ' This True is provisional. The prompt check below can still set it
                            ' False and exit.
                            boolradiocheck = True
                        Else
                            ' Before the cutoff, RadioButton1 gives option 3 for every receipt
                            ' type.
                            If RadioButton1.Checked = True Then
                                SelectOption = 3
                            ElseIf RadioButton2.Checked = True Then

                                ' For example, a Non-Resident HUF with RadioButton2 checked gets
                                ' option 4, and a Domestic Company gets option 5.
                                Select Case RecptType1

                                    Case "Individual", "Resident Non-Corporate", "Non-Resident", "Non-Resident HUF"
                                        ' Individual-type payees get option 4, and every other
                                        ' receipt type, blank included, gets 5.
                                        SelectOption = 4
                                    Case Else
                                        SelectOption = 5
                                End Select
                            Else
                                ' Before the cutoff, a missing option zeroes the Act fields and
                                ' exits without a prompt and without touching boolradiocheck.
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If
                        End If

                        ' Only the after-cutoff case with no radio reaches this check unchecked,
                        ' because the before-cutoff case has already exited above. When the
                        ' section is being edited or loaded, that case looks up option 3, for
                        ' example key "3A" with the surcharge ticked.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False And CheckSectionLoad = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        ' After the cutoff, RadioButton2 with the surcharge ticked gives "7A".
                        ' Before the cutoff, an Individual with RadioButton2 checked gives "4A".
                        SelectOption2 = SelectOption + SelectOption1

                        Dim dr As OleDb.OleDbDataReader
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY, "", "", False, ""))
                        dr.Read()
                        If dr.HasRows = True Then
                            ' Len treats Nothing as 0, so the fields are filled only when no
                            ' transaction is current. While one is current, a found row leaves
                            ' every field as it was.
                            If Len(gCurrentTransaction) < 1 Then
                                Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                Me.txtOtherRateSurchargeAct.Text = OtherSC
                                Me.txtOtherRateECAct.Text = OtherEC
                                Me.txtOtherRateSHECAct.Text = OtherSHEC
                                Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                                Me.txtOtherRateSurchargeOth.Text = Me.txtOtherRateSurchargeAct.Text
                                Me.txtOtherRateECOth.Text = Me.txtOtherRateECAct.Text
                                Me.txtOtherRateSHECOth.Text = Me.txtOtherRateSHECAct.Text
                            End If

                        Else
                            ' The missing-row case does not check gCurrentTransaction, so it
                            ' zeroes all eight fields even while a transaction is current.
                            Me.txtOtherRateTDSAct.Text = 0
                            Me.txtOtherRateSurchargeAct.Text = 0
                            Me.txtOtherRateECAct.Text = 0
                            Me.txtOtherRateSHECAct.Text = 0
                            Me.txtOtherRateTDSOth.Text = 0
                            Me.txtOtherRateSurchargeOth.Text = 0
                            Me.txtOtherRateECOth.Text = 0
                            Me.txtOtherRateSHECOth.Text = 0
                        End If
                        dr.Close()

                    Else
                        ' Entries from a transaction follow the same steps, but the rates are
                        ' always written, and a missing row clears only the Act fields.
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
                                ' Here too the early exit zeroes only the four Act fields and
                                ' leaves boolradiocheck untouched.
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If
                        End If

                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False And CheckSectionLoad = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        SelectOption2 = SelectOption + SelectOption1

                        Dim dr As OleDb.OleDbDataReader
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", "194I", SelectOption2, FinY, "", "", False, ""))
                        dr.Read()
                        If dr.HasRows = True Then
                            Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            Me.txtOtherRateSurchargeAct.Text = OtherSC
                            Me.txtOtherRateECAct.Text = OtherEC
                            Me.txtOtherRateSHECAct.Text = OtherSHEC
                            Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                            Me.txtOtherRateSurchargeOth.Text = Me.txtOtherRateSurchargeAct.Text
                            Me.txtOtherRateECOth.Text = Me.txtOtherRateECAct.Text
                            Me.txtOtherRateSHECOth.Text = Me.txtOtherRateSHECAct.Text
                        Else
                            ' The Oth fields keep whatever they held, so after a missing row the
                            ' Act and Oth columns can show different rates.
                            Me.txtOtherRateTDSAct.Text = 0
                            Me.txtOtherRateSurchargeAct.Text = 0
                            Me.txtOtherRateECAct.Text = 0
                            Me.txtOtherRateSHECAct.Text = 0
                        End If
                        dr.Close()

                    End If
                ' Because no option is read here, the key depends on which section ran before. For
                ' example, after a 194C call that chose option 2, a 194J call with the surcharge
                ' ticked looks up "2A".
                Case "194J"
                    ' 194J reads no option of its own. The key uses whatever SelectOption holds,
                    ' and boolradiocheck is always set True.
                    boolradiocheck = True
                    SelectOption2 = SelectOption + SelectOption1
                    Dim dr As OleDb.OleDbDataReader
                    dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", "194J", SelectOption2, FinY, "", "", False, ""))
                    dr.Read()
                    ' A found row fills both columns and a missing row zeroes both, the same as in
                    ' 194C.
                    If dr.HasRows = True Then
                        Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        Me.txtOtherRateSurchargeAct.Text = OtherSC
                        Me.txtOtherRateECAct.Text = OtherEC
                        Me.txtOtherRateSHECAct.Text = OtherSHEC
                        Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                        Me.txtOtherRateSurchargeOth.Text = Me.txtOtherRateSurchargeAct.Text
                        Me.txtOtherRateECOth.Text = Me.txtOtherRateECAct.Text
                        Me.txtOtherRateSHECOth.Text = Me.txtOtherRateSHECAct.Text
                    Else
                        Me.txtOtherRateTDSAct.Text = 0
                        Me.txtOtherRateSurchargeAct.Text = 0
                        Me.txtOtherRateECAct.Text = 0
                        Me.txtOtherRateSHECAct.Text = 0
                        Me.txtOtherRateTDSOth.Text = 0
                        Me.txtOtherRateSurchargeOth.Text = 0
                        Me.txtOtherRateECOth.Text = 0
                        Me.txtOtherRateSHECOth.Text = 0
                    End If
                    dr.Close()

                ' Section 195 reads twenty radios in two groups of ten and adds the non-domestic
                ' flag to the key.
                Case "195"

                    If FromTransaction = False Then
                        ' boolcheck records whether any radio in the first group was found
                        ' checked. It is local and starts False on each call.
                        Dim boolcheck As Boolean = False
                        ' I195Var picks the button group: RadioButton1 to 10 give options 1 to 10,
                        ' and RadioButton21 to 30 give options 11 to 20.
                        If I195Var = 1 Then
                            ' Group one is read only when I195Var is 1. Any value other than 1 or
                            ' 2 reads neither group, so SelectOption keeps its earlier value.
                            If RadioButton1.Checked = True Then
                                SelectOption = 1
                                boolcheck = True
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 2
                                boolcheck = True
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                                boolcheck = True
                            ElseIf RadioButton4.Checked = True Then
                                SelectOption = 4
                                boolcheck = True
                            ElseIf RadioButton5.Checked = True Then
                                SelectOption = 5
                                boolcheck = True
                            ElseIf RadioButton6.Checked = True Then
                                SelectOption = 6
                                boolcheck = True
                            ElseIf RadioButton7.Checked = True Then
                                SelectOption = 7
                                boolcheck = True
                            ElseIf RadioButton8.Checked = True Then
                                SelectOption = 8
                                boolcheck = True
                            ElseIf RadioButton9.Checked = True Then
                                SelectOption = 9
                                boolcheck = True
                            ElseIf RadioButton10.Checked = True Then
                                SelectOption = 10
                                boolcheck = True
                            End If
                            ' With nothing checked in the first group, option 1 is used.
                            If boolcheck = False Then
                                If RadioButton1.Checked = False Or RadioButton2.Checked = False Or RadioButton3.Checked = False Or RadioButton4.Checked = False Or RadioButton5.Checked = False Or RadioButton6.Checked = False Or RadioButton7.Checked = False Or RadioButton8.Checked = False Or RadioButton9.Checked = False Or RadioButton10.Checked = False Then
                                    SelectOption = 1
                                End If
                            End If

                        ElseIf I195Var = 2 Then
                            ' Group two has no fallback. With none of RadioButton21 to 30 checked,
                            ' SelectOption keeps its value from an earlier call, for example an
                            ' option set while group one was showing.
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
                        ' The non-domestic box is read whichever group was used, so the same flag
                        ' applies to all options from 1 to 20.
                        If chkNonDomesticCheck.Checked = True Then
                            SelectOption3 = "B"
                        Else
                            SelectOption3 = ""
                        End If

                        ' When no button in either group is checked, RadioButton1 is checked so
                        ' the prompt below finds a selection. SelectOption is not recomputed from
                        ' it.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            RadioButton1.Checked = True
                        End If
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            If SectionFromEdit = False And CheckSectionLoad = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        ' The non-domestic flag counts only together with the surcharge flag. So
                        ' the key for option 7 is "7", "7A" or "7AB", and never "7B".
                        If SelectOption1 = "" Then
                            SelectOption3 = ""
                        End If
                        ' For example, RadioButton24 with both the surcharge box and the
                        ' non-domestic box ticked gives "14AB". With the surcharge unticked, it
                        ' gives "14".
                        SelectOption2 = SelectOption + SelectOption1 + SelectOption3

                        Dim dr As OleDb.OleDbDataReader
                        ' Both radio groups look up the same section code, so options 1 to 20 are
                        ' all rows of section 195.
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", "195", SelectOption2, FinY, "", "", False, ""))
                        dr.Read()
                        If dr.HasRows = True Then
                            Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            Me.txtOtherRateSurchargeAct.Text = OtherSC
                            Me.txtOtherRateECAct.Text = OtherEC
                            Me.txtOtherRateSHECAct.Text = OtherSHEC
                            Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                            Me.txtOtherRateSurchargeOth.Text = Me.txtOtherRateSurchargeAct.Text
                            Me.txtOtherRateECOth.Text = Me.txtOtherRateECAct.Text
                            Me.txtOtherRateSHECOth.Text = Me.txtOtherRateSHECAct.Text
                        Else
                            Me.txtOtherRateTDSAct.Text = 0
                            Me.txtOtherRateSurchargeAct.Text = 0
                            Me.txtOtherRateECAct.Text = 0
                            Me.txtOtherRateSHECAct.Text = 0
                            Me.txtOtherRateTDSOth.Text = 0
                            Me.txtOtherRateSurchargeOth.Text = 0
                            Me.txtOtherRateECOth.Text = 0
                            Me.txtOtherRateSHECOth.Text = 0
                        End If
                        dr.Close()
                    Else
                        ' Entries from a transaction get no default option. With none checked, the
                        ' prompt below may exit the method.
                        If I195Var = 1 Then
                            ' In this path, a group with no checked radio keeps the earlier
                            ' SelectOption, because there is no boolcheck fallback to option 1.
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
                        If chkNonDomesticCheck.Checked = True Then
                            SelectOption3 = "B"
                        Else
                            SelectOption3 = ""
                        End If

                        ' This path sets no RadioButton1 default, so this check can fire. With no
                        ' radio in either group checked and no edit or load under way, the method
                        ' exits with boolradiocheck False and the rates unchanged.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                            If SectionFromEdit = False And CheckSectionLoad = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True

                        If SelectOption1 = "" Then
                            SelectOption3 = ""
                        End If
                        ' When editing or loading lets a call through with nothing checked, the
                        ' key here is built from the earlier SelectOption.
                        SelectOption2 = SelectOption + SelectOption1 + SelectOption3

                        Dim dr As OleDb.OleDbDataReader
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", "195", SelectOption2, FinY, "", "", False, ""))
                        dr.Read()
                        If dr.HasRows = True Then
                            Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            Me.txtOtherRateSurchargeAct.Text = OtherSC
                            Me.txtOtherRateECAct.Text = OtherEC
                            Me.txtOtherRateSHECAct.Text = OtherSHEC
                            Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                            Me.txtOtherRateSurchargeOth.Text = Me.txtOtherRateSurchargeAct.Text
                            Me.txtOtherRateECOth.Text = Me.txtOtherRateECAct.Text
                            Me.txtOtherRateSHECOth.Text = Me.txtOtherRateSHECAct.Text
                        Else
                            Me.txtOtherRateTDSAct.Text = 0
                            Me.txtOtherRateSurchargeAct.Text = 0
                            Me.txtOtherRateECAct.Text = 0
                            Me.txtOtherRateSHECAct.Text = 0
                            Me.txtOtherRateTDSOth.Text = 0
                            Me.txtOtherRateSurchargeOth.Text = 0
                            Me.txtOtherRateECOth.Text = 0
                            Me.txtOtherRateSHECOth.Text = 0
                        End If
                        dr.Close()
                    End If


                ' Section K chooses bullion or jewellery from the two radios. It then applies a
                ' payment threshold that can override the rates the row supplied.
                Case "K"

                    If FromTransaction = False Then
                        btnOtherSelOption.Visible = True
                        ' From financial year 2012, for an entry dated on or after 1 Jul 2012,
                        ' RadioButton1 keys the lookup as 1 (bullion) and RadioButton2 as 2
                        ' (jewellery). Earlier dates leave SelectOption2 as the previous call set
                        ' it.
                        If FinY >= 2012 And DateTimePicker1.Value >= "01-Jul-2012" Then

                            ' sSaleBullion and sSaleJewellery are form-level values written here,
                            ' and the key is copied from them.
                            If RadioButton1.Checked = True Then
                                sSaleBullion = 1 'Bullion
                                SelectOption2 = sSaleBullion
                            ElseIf RadioButton2.Checked = True Then
                                sSaleJewellery = 2 'Jewellery
                                SelectOption2 = sSaleJewellery
                            Else
                                ' With no option picked, the Act fields are zeroed but the method
                                ' goes on to the prompt check below.
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                            End If
                            ' Set True even when neither radio is checked. The check below decides
                            ' whether that value stands.
                            boolradiocheck = True

                        End If
                        ' The prompt check runs for every date. Before the cutoff, an entry with
                        ' no radio checked still prompts and exits, unless the section is being
                        ' edited or loaded.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False And CheckSectionLoad = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        ' When editing or loading lets a call through with no radio checked, the
                        ' key is still the one from the previous call. The lookup can then
                        ' overwrite the zeros written above.
                        boolradiocheck = True
                        Dim dr As OleDb.OleDbDataReader
                        ' On this path the key carries no surcharge flag, only the "1" or "2"
                        ' chosen above.
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", "K", SelectOption2, FinY, "", "", False, ""))
                        ' The inner Try has only a Finally, so the reader is closed even when a
                        ' read below throws. The outer Catch then logs the error.
                        Try
                        dr.Read()
                        If dr.HasRows = True Then
                            If Len(gCurrentTransaction) < 1 Then
                                Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                                Me.txtOtherRateSurchargeAct.Text = OtherSC
                                Me.txtOtherRateECAct.Text = OtherEC
                                Me.txtOtherRateSHECAct.Text = OtherSHEC
                                Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                                Me.txtOtherRateSurchargeOth.Text = Me.txtOtherRateSurchargeAct.Text
                                Me.txtOtherRateECOth.Text = Me.txtOtherRateECAct.Text
                                Me.txtOtherRateSHECOth.Text = Me.txtOtherRateSHECAct.Text
                            End If
                        Else
                            ' A missing row zeroes all eight fields, whether or not a transaction
                            ' is current.
                            Me.txtOtherRateTDSAct.Text = 0
                            Me.txtOtherRateSurchargeAct.Text = 0
                            Me.txtOtherRateECAct.Text = 0
                            Me.txtOtherRateSHECAct.Text = 0
                            Me.txtOtherRateTDSOth.Text = 0
                            Me.txtOtherRateSurchargeOth.Text = 0
                            Me.txtOtherRateECOth.Text = 0
                            Me.txtOtherRateSHECOth.Text = 0
                        End If

                        ' The threshold step runs after the found-row or missing-row handling, so
                        ' for keys 1 and 2 it overrides either outcome. Any other key leaves the
                        ' fields as they were set above.
                        If SelectOption2 = "1" Then
                            ' Val stops at the first character it cannot read, so an amount typed
                            ' as 2,50,000 counts as 2 and falls under the limit. Bullion is
                            ' deducted only above 200000, and exactly 200000 still zeroes every
                            ' field. Above the limit, the four Act rates and the TDS Oth rate come
                            ' straight from the row's TaxRate, Surcharge, EducationCess and SHEC
                            ' columns, not from CalcSurECSHEC. The other three Oth fields keep
                            ' what was written above.
                            If Val(TxtPaymentAmt.Text) <= 200000 Then
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                                Me.txtOtherRateTDSOth.Text = 0
                                Me.txtOtherRateSurchargeOth.Text = 0
                                Me.txtOtherRateECOth.Text = 0
                                Me.txtOtherRateSHECOth.Text = 0
                            ElseIf Val(TxtPaymentAmt.Text) > 200000 Then
                                ' These reads use the reader's current row, so they rely on the
                                ' lookup above having returned one.
                                Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                                Me.txtOtherRateSurchargeAct.Text = dr.Item("Surcharge")
                                Me.txtOtherRateECAct.Text = dr.Item("EducationCess")
                                Me.txtOtherRateSHECAct.Text = dr.Item("SHEC")
                                Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")

                            End If
                            ' Re-checking the matching button keeps the screen in step with the
                            ' key just used, which may have come from an earlier call.
                            RadioButton1.Checked = True
                        ElseIf SelectOption2 = "2" Then


                            ' Jewellery uses a 500000 limit in the same way. 500000 zeroes every
                            ' field and 500001 takes the row's rates. For example, a jewellery
                            ' sale of 400000 shows 0 even when a rate row exists.
                            If Val(TxtPaymentAmt.Text) <= 500000 Then
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                                Me.txtOtherRateTDSOth.Text = 0
                                Me.txtOtherRateSurchargeOth.Text = 0
                                Me.txtOtherRateECOth.Text = 0
                                Me.txtOtherRateSHECOth.Text = 0
                            ElseIf Val(TxtPaymentAmt.Text) > 500000 Then
                                Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                                Me.txtOtherRateSurchargeAct.Text = dr.Item("Surcharge")
                                Me.txtOtherRateECAct.Text = dr.Item("EducationCess")
                                Me.txtOtherRateSHECAct.Text = dr.Item("SHEC")
                                Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")

                            End If
                            RadioButton2.Checked = True
                        End If


                        Finally
                            dr.Close()
                        End Try
                    Else
                        btnOtherSelOption.Visible = True
                        If FinY >= 2012 And DateTimePicker1.Value >= "01-Jul-2012" Then

                            If RadioButton1.Checked = True Then
                                sSaleBullion = 1 'Bullion
                                SelectOption2 = sSaleBullion
                            ElseIf RadioButton2.Checked = True Then
                                sSaleJewellery = 2 'Jewellery
                                SelectOption2 = sSaleJewellery
                            Else
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                            End If
                            boolradiocheck = True

                        End If
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False And CheckSectionLoad = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        ' When no bullion or jewellery option was taken above, the key is the
                        ' option and surcharge key. The threshold checks below apply only when
                        ' this key is exactly "1" or "2".
                        If Not (FinY >= 2012 And DateTimePicker1.Value >= "01-Jul-2012" And (RadioButton1.Checked Or RadioButton2.Checked)) Then SelectOption2 = SelectOption + SelectOption1  ' base option & surcharge check

                        Dim dr As OleDb.OleDbDataReader
                        ' For example, FinY 2011 with option 2 and the surcharge ticked reads key
                        ' "2A". An entry dated 1 Aug 2012 in FinY 2012 with RadioButton2 checked
                        ' reads key "2".
                        dr = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", "K", SelectOption2, FinY, "", "", False, ""))
                        Try
                        dr.Read()
                        If dr.HasRows = True Then
                            ' This path writes a found row whatever gCurrentTransaction holds,
                            ' unlike the non-transaction path above.
                            Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                            Me.txtOtherRateSurchargeAct.Text = OtherSC
                            Me.txtOtherRateECAct.Text = OtherEC
                            Me.txtOtherRateSHECAct.Text = OtherSHEC
                            Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                            Me.txtOtherRateSurchargeOth.Text = Me.txtOtherRateSurchargeAct.Text
                            Me.txtOtherRateECOth.Text = Me.txtOtherRateECAct.Text
                            Me.txtOtherRateSHECOth.Text = Me.txtOtherRateSHECAct.Text
                        Else
                            ' A missing row clears only the Act fields here. The Oth fields keep
                            ' their values unless the threshold step below zeroes them.
                            Me.txtOtherRateTDSAct.Text = 0
                            Me.txtOtherRateSurchargeAct.Text = 0
                            Me.txtOtherRateECAct.Text = 0
                            Me.txtOtherRateSHECAct.Text = 0
                        End If

                        ' A fallback key such as "2A" is neither "1" nor "2", so the threshold
                        ' step is skipped and the CalcSurECSHEC values stay.
                        If SelectOption2 = "1" Then

                            ' The limits match the other path. Bullion at 250000 takes the row's
                            ' rates, and bullion at 150000 zeroes every field.
                            If Val(TxtPaymentAmt.Text) <= 200000 Then
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                                Me.txtOtherRateTDSOth.Text = 0
                                Me.txtOtherRateSurchargeOth.Text = 0
                                Me.txtOtherRateECOth.Text = 0
                                Me.txtOtherRateSHECOth.Text = 0
                            ElseIf Val(TxtPaymentAmt.Text) > 200000 Then
                                Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                                Me.txtOtherRateSurchargeAct.Text = dr.Item("Surcharge")
                                Me.txtOtherRateECAct.Text = dr.Item("EducationCess")
                                Me.txtOtherRateSHECAct.Text = dr.Item("SHEC")
                                Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")

                            End If
                            ' Re-checking RadioButton1 also marks bullion on screen when key 1
                            ' came from the fallback, such as option 1 with the surcharge
                            ' unticked.
                            RadioButton1.Checked = True
                        ElseIf SelectOption2 = "2" Then

                            If Val(TxtPaymentAmt.Text) <= 500000 Then
                                Me.txtOtherRateTDSAct.Text = 0
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                                Me.txtOtherRateTDSOth.Text = 0
                                Me.txtOtherRateSurchargeOth.Text = 0
                                Me.txtOtherRateECOth.Text = 0
                                Me.txtOtherRateSHECOth.Text = 0
                            ElseIf Val(TxtPaymentAmt.Text) > 500000 Then
                                Me.txtOtherRateTDSAct.Text = dr.Item("TaxRate")
                                Me.txtOtherRateSurchargeAct.Text = dr.Item("Surcharge")
                                Me.txtOtherRateECAct.Text = dr.Item("EducationCess")
                                Me.txtOtherRateSHECAct.Text = dr.Item("SHEC")
                                Me.txtOtherRateTDSOth.Text = dr.Item("TaxRate")

                            End If
                            RadioButton2.Checked = True
                        End If

                        Finally
                            dr.Close()
                        End Try
                    End If
            End Select
        Catch ex As Exception
            ' Errors are only logged, so the user sees no message. Fields may be partly updated,
            ' and boolradiocheck keeps its last value.
            Clslogger.LogInfo(ex)
        End Try
    End Sub

End Class
