' Turns the option radio buttons chosen for the section in cmbOtherSectionCode into an option key,
' looks up that key's rates in MasterOtherTaxRate, and fills the actual and other rate text boxes
' from the row found. Control runs in one pass: first panel visibility and suffix letters, then a
' Select Case per section that builds SelectOption, SelectOption1 and SelectOption2, then the
' lookup, which retries with the letters stripped from the key, then the section K payment
' thresholds, and finally CheckPannot_Sur_2013. State is shared through form fields such as
' SelectOption, SelectOption1, SelectOption3, I195Var, boolradiocheck and FinY. Several of these
' keep values from earlier runs, because not every path assigns them. Option Compare Text makes
' every string comparison here case-insensitive, so a section typed as "k" or "196b" takes the
' same branch as the upper-case form.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb
Imports QUAMEFEN.modCommon
Imports System.Text.RegularExpressions
Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' BtnPanelOkClick blocks re-entry while this routine runs, for example when checking a radio
    ''' button below raises an event that calls back in. It is cleared when the outer Try ends.
    ''' </summary>
    Sub PerformtlsBtnPanelOkClick()
        ' The flag is tested and set before any control is touched, so a nested call raised by a
        ' CheckedChanged handler returns at once and leaves the outer call to finish the work.
        If BtnPanelOkClick = False Then
            BtnPanelOkClick = True
            ' Starts as Nothing so the Finally block can tell whether a reader was ever opened
            ' before it tries to close one.
            Dim DataReader As OleDbDataReader = Nothing
            Try
                ' The other TDS rate is reset first and is set again only when a rate row is
                ' found, so a run that finds no row leaves it at zero.
                txtOtherRateTDSOth.Text = 0
                ' Here boolradiocheck still holds the result of the previous run. It is False
                ' after a run that stopped at "Please Select one option", which makes the option
                ' panel visible again so the user can choose.
                If boolradiocheck = True Then
                    pnl193OptionSelect.Visible = False
                Else
                    pnl193OptionSelect.Visible = True
                End If

                ' The plain Or evaluates every comparison instead of stopping at the first match.
                ' For these codes the option panel is hidden and the rate group and command bar
                ' are enabled, except in the single case tested next.
                If IsNothing(Me.Sectioncode) Or Me.Sectioncode = "92A" Or Me.Sectioncode = "193" Or Me.Sectioncode = "194" Or Me.Sectioncode = "94A" Or Me.Sectioncode = "94B" Or Me.Sectioncode = "4BB" Or Me.Sectioncode = "94D" Or Me.Sectioncode = "4EE" Or Me.Sectioncode = "94F" Or Me.Sectioncode = "94G" Or Me.Sectioncode = "94H" Or Me.Sectioncode = "94J" Or Me.Sectioncode = "94LA" Or Me.Sectioncode = "92B" Or Me.Sectioncode = "94IA" Then
                    ' For "94J" in a financial year after 2016, with a date on or after the
                    ' cut-off, the option panel is shown and the rate group and command bar are
                    ' disabled, so the user must pick an option before going on.
                    If FinY > 2016 And DateTimePicker1.Value.Date >= CDate("01/Jun/2017") And Me.Sectioncode = "94J" Then
                        pnl193OptionSelect.Visible = True
                        grpOtherRateTaxDeduction.Enabled = False
                        RadCommandBar1.Enabled = False
                    Else
                        pnl193OptionSelect.Visible = False
                        grpOtherRateTaxDeduction.Enabled = True
                        RadCommandBar1.Enabled = True
                    End If

                End If

                ' SelectOption1 is the suffix appended to the option number to form the lookup
                ' key, and "A" marks that the surcharge box is ticked. Example: option 2 with the
                ' box ticked gives the key "2A".
                If chkSurchargeCheck.Checked = True Then
                    SelectOption1 = "A"
                Else
                    SelectOption1 = ""
                End If

                '24-July-2024
                If gCurrentFormCode = "27Q" Then
                    ' SelectOption still holds the value it had before the section case below
                    ' assigns it in this run. For form 27Q with one of the listed options and a
                    ' date on or after the cut-off, the suffix becomes "B", which replaces any
                    ' "A".
                    If (SelectOption = "2" Or SelectOption = "3" Or SelectOption = "4" Or SelectOption = "21" Or SelectOption = "25" Or SelectOption = "24") And DateTimePicker1.Value >= CDate("23-July-2024") Then
                        SelectOption1 = "B"
                    End If
                End If
                ' Each section case maps the checked radio button to an option number and builds
                ' SelectOption2, the key passed to the rate lookup. A code that is not listed
                ' falls to Case Else, which leaves SelectOption2 as it was from the last run.
                Select Case cmbOtherSectionCode.Text
                    Case "196B"
                        ' RadioButton1 gives option 1. RadioButton2 gives option 2, or "2B" from
                        ' financial year 2024 on a date on or after the cut-off. Example:
                        ' RadioButton2 in year 2024 after the cut-off, with surcharge ticked,
                        ' gives SelectOption "2B" and SelectOption1 "A", so the key is "2BA".
                        If RadioButton1.Checked = True Then
                            SelectOption = 1
                        ElseIf RadioButton2.Checked = True Then
                            SelectOption = 2
                            If FinY >= 2024 And DateTimePicker1.Value.Date >= CDate("23-July-2024") Then
                                SelectOption = "2B"
                            End If
                        End If
                        boolradiocheck = True
                        ' With neither button checked, a new entry stops with a message and
                        ' boolradiocheck set to False. The Exit Sub inside the Try still runs the
                        ' Finally block, which clears the re-entry flag. When SectionFromEdit is
                        ' True, the routine goes on with whatever SelectOption held before.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If Not SectionFromEdit Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        SelectOption2 = SelectOption & SelectOption1

                    ' Uses the same mapping and checks as "196B": option 1, option 2, or "2B"
                    ' after the cut-off in 2024 or later, with the same stop when no button is
                    ' checked on a new entry.
                    Case "196C"
                        If RadioButton1.Checked = True Then
                            SelectOption = 1
                        ElseIf RadioButton2.Checked = True Then
                            SelectOption = 2
                            If FinY >= 2024 And DateTimePicker1.Value.Date >= CDate("23-July-2024") Then
                                SelectOption = "2B"
                            End If
                        End If
                        boolradiocheck = True
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If Not SectionFromEdit Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                        End If
                        boolradiocheck = True
                        SelectOption2 = SelectOption & SelectOption1

                    Case "194J"
                        ' The options for "194J" are 3 and 4, and they apply only in a financial
                        ' year after 2016 with a date on or after the cut-off. Otherwise, and
                        ' always when FromTransaction is True, nothing is assigned and the lookup
                        ' uses the SelectOption2 left by the previous run.
                        If FromTransaction = False Then
                            If FinY > 2016 And DateTimePicker1.Value.Date >= CDate("01/Jun/2017") Then
                                If RadioButton1.Checked = True Then
                                    SelectOption = 3
                                ElseIf RadioButton2.Checked = True Then
                                    SelectOption = 4
                                End If
                                boolradiocheck = True
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If Not SectionFromEdit Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        boolradiocheck = False
                                        Exit Sub
                                    End If
                                End If
                                boolradiocheck = True
                                SelectOption2 = SelectOption & SelectOption1
                            End If
                        Else

                        End If

                    ' Both FromTransaction branches of "194I" follow the same steps. The
                    ' transaction branch also shows btnOtherSelOption first.
                    Case "194I"
                        If FromTransaction = False Then
                            ' From 2013, RadioButton1 maps to 6 and RadioButton2 to 7. With
                            ' neither checked the option falls back to 3, but a new entry then
                            ' stops at the message below, so option 3 reaches the lookup only when
                            ' SectionFromEdit is True.
                            If FinY >= 2013 Then
                                If RadioButton1.Checked = True Then
                                    SelectOption = 6
                                ElseIf RadioButton2.Checked = True Then
                                    SelectOption = 7
                                Else
                                    SelectOption = 3
                                End If
                                boolradiocheck = True
                            Else
                                ' Before 2013 this section has no option. The four actual-rate
                                ' boxes are zeroed and the routine returns before the lookup,
                                ' leaving the other-rate boxes as they were.
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If

                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then

                                If Not SectionFromEdit Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption & SelectOption1
                        Else
                            btnOtherSelOption.Visible = True
                            If FinY >= 2013 Then
                                If RadioButton1.Checked = True Then
                                    SelectOption = 6
                                ElseIf RadioButton2.Checked = True Then
                                    SelectOption = 7
                                Else
                                    SelectOption = 3
                                End If
                                boolradiocheck = True
                            Else
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If


                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then

                                If Not SectionFromEdit Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption & SelectOption1
                        End If
                    Case "195"
                        If FromTransaction = False Then
                            Try
                                ' Chooses the second option set for section 195. An Option1 whose
                                ' numeric value is above 10 and is not 21, 22, 23 or 24 sets
                                ' I195Var to 2. Example: "15" gives 2, while "22" or "5" leave
                                ' I195Var as it was, since nothing here sets it to 1. Any
                                ' exception, such as a missing ObjTransaction, is swallowed and
                                ' also leaves I195Var unchanged.
                                If Val(ObjTransaction.Option1) > 10 Then
                                    If ObjTransaction.Option1 = 21 Then
                                    Else

                                        If ObjTransaction.Option1 = 22 Then
                                        Else

                                            If ObjTransaction.Option1 = 23 Then
                                            Else

                                                If ObjTransaction.Option1 = 24 Then

                                                Else
                                                    I195Var = 2

                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            ' Flag1 records whether any button of option set 1 matched, which
                            ' drives the default to option 1 below.
                            Dim Flag1 As Boolean
                            Flag1 = False

                            ' Option set 1 maps RadioButton1 to RadioButton10 onto options 1 to
                            ' 10, and RadioButton37, 38, 39, 41 and 42 onto options 21 to 25.
                            If I195Var = 1 Then
                                If RadioButton1.Checked = True Then
                                    SelectOption = 1
                                    Flag1 = True

                                ElseIf RadioButton2.Checked = True Then
                                    SelectOption = 2
                                    Flag1 = True
                                ElseIf RadioButton3.Checked = True Then
                                    SelectOption = 3
                                    Flag1 = True
                                ElseIf RadioButton4.Checked = True Then
                                    SelectOption = 4
                                    Flag1 = True
                                ElseIf RadioButton5.Checked = True Then
                                    SelectOption = 5
                                    Flag1 = True
                                ElseIf RadioButton6.Checked = True Then
                                    SelectOption = 6
                                    Flag1 = True
                                ElseIf RadioButton7.Checked = True Then
                                    SelectOption = 7
                                    Flag1 = True
                                ElseIf RadioButton8.Checked = True Then
                                    SelectOption = 8
                                    Flag1 = True
                                ElseIf RadioButton9.Checked = True Then
                                    SelectOption = 9
                                    Flag1 = True
                                ElseIf RadioButton10.Checked = True Then
                                    SelectOption = 10
                                    Flag1 = True
                                ElseIf RadioButton37.Checked = True Then
                                    SelectOption = 21
                                    Flag1 = True
                                ElseIf RadioButton38.Checked = True Then
                                    SelectOption = 22
                                    Flag1 = True
                                ElseIf RadioButton39.Checked = True Then
                                    SelectOption = 23
                                    Flag1 = True
                                ElseIf RadioButton41.Checked = True Then
                                    SelectOption = 24
                                    Flag1 = True
                                ElseIf RadioButton42.Checked = True Then
                                    SelectOption = 25
                                    Flag1 = True
                                End If

                                ' Flag1 is False only when none of the fifteen buttons is checked.
                                ' All of them are then False, so the Or test is True and option
                                ' set 1 defaults to option 1.
                                If Flag1 = False Then
                                    If RadioButton1.Checked = False Or
                                RadioButton2.Checked = False Or
                                RadioButton3.Checked = False Or
                                RadioButton4.Checked = False Or
                                RadioButton5.Checked = False Or
                                RadioButton6.Checked = False Or
                                RadioButton7.Checked = False Or
                                RadioButton8.Checked = False Or
                                RadioButton9.Checked = False Or
                                RadioButton10.Checked = False Or
                                RadioButton37.Checked = False Or
                                RadioButton38.Checked = False Or
                                RadioButton39.Checked = False Or
                                RadioButton41.Checked = False Or
                                RadioButton42.Checked = False Then
                                        SelectOption = 1
                                    End If
                                End If
                            ElseIf I195Var = 2 Then
                                ' Option set 2 maps RadioButton21 to RadioButton30 onto options 11
                                ' to 20 and shares the buttons for 21 to 25 with set 1. With
                                ' nothing checked, SelectOption keeps its earlier value.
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

                            ' When none of the 25 option buttons is checked, RadioButton1 is
                            ' checked so the form matches the option 1 default of set 1. Checking
                            ' it can raise its event, which the re-entry flag turns away.
                            If RadioButton1.Checked = False And
                                RadioButton2.Checked = False And
                                RadioButton3.Checked = False And
                                RadioButton4.Checked = False And
                                RadioButton5.Checked = False And
                                RadioButton6.Checked = False And
                                RadioButton7.Checked = False And
                                RadioButton8.Checked = False And
                                RadioButton9.Checked = False And
                                RadioButton10.Checked = False And
                                RadioButton21.Checked = False And
                                RadioButton22.Checked = False And
                                RadioButton23.Checked = False And
                                RadioButton24.Checked = False And
                                RadioButton25.Checked = False And
                                RadioButton26.Checked = False And
                                RadioButton27.Checked = False And
                                RadioButton28.Checked = False And
                                RadioButton29.Checked = False And
                                RadioButton30.Checked = False And
                                RadioButton37.Checked = False And
                                RadioButton38.Checked = False And
                                RadioButton39.Checked = False And
                                RadioButton41.Checked = False And
                                RadioButton42.Checked = False Then
                                RadioButton1.Checked = True
                            End If

                            ' The step above checks RadioButton1 whenever all buttons are
                            ' unchecked, so this test normally finds a checked button and the
                            ' message is skipped.
                            If RadioButton1.Checked = False And
                                RadioButton2.Checked = False And
                                RadioButton3.Checked = False And
                                RadioButton4.Checked = False And
                                RadioButton5.Checked = False And
                                RadioButton6.Checked = False And
                                RadioButton7.Checked = False And
                                RadioButton8.Checked = False And
                                RadioButton9.Checked = False And
                                RadioButton10.Checked = False And
                                RadioButton21.Checked = False And
                                RadioButton22.Checked = False And
                                RadioButton23.Checked = False And
                                RadioButton24.Checked = False And
                                RadioButton25.Checked = False And
                                RadioButton26.Checked = False And
                                RadioButton27.Checked = False And
                                RadioButton28.Checked = False And
                                RadioButton29.Checked = False And
                                RadioButton30.Checked = False And
                                RadioButton37.Checked = False And
                                RadioButton38.Checked = False And
                                RadioButton39.Checked = False And
                                RadioButton41.Checked = False And
                                RadioButton42.Checked = False Then

                                If Not SectionFromEdit Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            ' SelectOption3 is appended only while SelectOption1 carries a suffix.
                            ' Without a suffix it is cleared, so no stale value from an earlier
                            ' run enters the key.
                            If SelectOption1 = "" Then
                                SelectOption3 = ""
                            End If
                            SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                        Else
                            ' The transaction branch uses the same two option sets. It neither
                            ' defaults to option 1 nor checks RadioButton1, so an empty choice
                            ' reaches the message unless SectionFromEdit is True.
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
                            If RadioButton1.Checked = False And
                                RadioButton2.Checked = False And
                                RadioButton3.Checked = False And
                                RadioButton4.Checked = False And
                                RadioButton5.Checked = False And
                                RadioButton6.Checked = False And
                                RadioButton7.Checked = False And
                                RadioButton8.Checked = False And
                                RadioButton9.Checked = False And
                                RadioButton10.Checked = False And
                                RadioButton21.Checked = False And
                                RadioButton22.Checked = False And
                                RadioButton23.Checked = False And
                                RadioButton24.Checked = False And
                                RadioButton25.Checked = False And
                                RadioButton26.Checked = False And
                                RadioButton27.Checked = False And
                                RadioButton28.Checked = False And
                                RadioButton29.Checked = False And
                                RadioButton30.Checked = False And
                                RadioButton37.Checked = False And
                                RadioButton38.Checked = False And
                                RadioButton39.Checked = False And
                                RadioButton41.Checked = False And
                                RadioButton42.Checked = False Then

                                If Not SectionFromEdit Then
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
                        ' This applies to both 195 branches. A key that is exactly "2", "3", "4",
                        ' "21", "24" or "25" gets "B" appended on a date on or after the cut-off.
                        ' Example: "21" becomes "21B", while "21A" is not in the list and stays
                        ' unchanged.
                        If (SelectOption2 = "2" Or SelectOption2 = "3" Or SelectOption2 = "4" Or SelectOption2 = "21" Or SelectOption2 = "25" Or SelectOption2 = "24") And DateTimePicker1.Value >= CDate("23-July-2024") Then
                            SelectOption2 = SelectOption2 & "B"
                        End If
                    Case "194LC"
                        If FromTransaction = False Then

                            btnOtherSelOption.Visible = True
                            ' In this section RadioButton1 maps to 2, RadioButton2 to 1 and
                            ' RadioButton3 to 3. With none checked the option is 1.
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
                                If Not SectionFromEdit Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            ' This is reached with nothing checked only when SectionFromEdit is
                            ' True. RadioButton2 is checked because it is the button that maps to
                            ' the default option 1.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                RadioButton2.Checked = True
                            End If
                            boolradiocheck = True
                            ' Only this non-transaction branch appends SelectOption3. The
                            ' transaction branch below builds the key from SelectOption and
                            ' SelectOption1 alone.
                            SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                        Else
                            btnOtherSelOption.Visible = True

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
                                If Not SectionFromEdit Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption & SelectOption1

                        End If
                    Case "K"
                        If FromTransaction = False Then
                            btnOtherSelOption.Visible = True
                            ' For "K" the button sets the suffix SelectOption1, not SelectOption,
                            ' and replaces any "A" or "B" chosen above. The key is SelectOption
                            ' followed by that digit.
                            If RadioButton1.Checked = True Then
                                SelectOption1 = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption1 = 2

                            End If


                            boolradiocheck = True
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If Not SectionFromEdit Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            SelectOption2 = SelectOption & SelectOption1
                            ' The key equals "1" or "2" only when SelectOption adds nothing to the
                            ' concatenation. In that case the matching button is checked again so
                            ' the form agrees with the key.
                            If SelectOption2 = "1" Then
                                RadioButton1.Checked = True
                            ElseIf SelectOption2 = "2" Then
                                RadioButton2.Checked = True
                            End If
                        Else
                            ' The transaction branch for "K" runs the same steps as the branch
                            ' above.
                            btnOtherSelOption.Visible = True
                            If RadioButton1.Checked = True Then
                                SelectOption1 = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption1 = 2
                            End If
                            boolradiocheck = True
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If Not SectionFromEdit Then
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


' Retry point for the lookup. The key is looked up again here after its letters have been removed.
RT:
                ' Queries MasterOtherTaxRate by the section text, the key SelectOption2 and FinY,
                ' then reads the first row. HasRows then shows whether the key exists.
                DataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                DataReader.Read()
                If DataReader.HasRows = True Then

                Else
                    ' When there is no row, every run of letters is removed from the key and the
                    ' lookup is repeated. Example: "2BA" finds nothing, becomes "2" and is tried
                    ' again. A key without letters does not match, so the loop ends after at most
                    ' one retry.
                    If System.Text.RegularExpressions.Regex.IsMatch(SelectOption2, "[a-z]+", RegexOptions.IgnoreCase) Then
                        SelectOption2 = Regex.Replace(SelectOption2, "[a-z]+", "", RegexOptions.IgnoreCase)
                        DataReader.Close()
                        GoTo RT
                    End If
                End If

                ' dTxRate, dTaxRateCheck and txtOtherRateTDSAct first take the raw TaxRate. Each
                ' is then replaced by the value GetCovid19Rates returns for that rate, the section
                ' and the DateTimePicker2 date. txtOtherRateTDSOth keeps the raw rate.
                If DataReader.HasRows = True Then
                    dTxRate = DataReader("TaxRate")
                    ' Whenever the reader is found closed, the same query is run and read again,
                    ' so the field reads that follow still have a current row.
                    If DataReader.IsClosed = True Then
                        DataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DataReader.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(DataReader("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    ' If reading Surcharge throws, the reader is reopened with the same query and
                    ' the field is read once more. A second failure goes to the outer Catch.
                    Try
                        dSurRate = DataReader("Surcharge")
                    Catch ex As Exception
                        DataReader.Close()
                        DataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DataReader.Read()
                        dSurRate = DataReader("Surcharge")

                    End Try
                    dECessRate = DataReader("EducationCess")
                    dShecRate = DataReader("Shec")
                    dTaxRateCheck = DataReader("TaxRate")
                    txtOtherRateTDSOth.Text = DataReader("TaxRate")
                    If DataReader.IsClosed = True Then
                        DataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DataReader.Read()
                    End If
                    ' The check rate is replaced by the adjusted value, so Budget201727EQChange
                    ' below receives the adjusted rate rather than the raw one.
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DataReader("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DataReader.IsClosed = True Then
                        DataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DataReader.Read()
                    End If
                    Try
                        dSurRate = DataReader("Surcharge")
                    Catch ex As Exception
                        DataReader.Close()
                        DataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DataReader.Read()
                        dSurRate = DataReader("Surcharge")

                    End Try

                    ' For form 27EQ after 2016, the adjusted rate goes to Budget201727EQChange.
                    ' Otherwise the actual TDS box gets the adjusted rate and CalcSurECSHEC is
                    ' called with its numeric value.
                    If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                        Budget201727EQChange(dTaxRateCheck)
                    Else
                        txtOtherRateTDSAct.Text = DataReader("TaxRate")
                        If DataReader.IsClosed = True Then
                            DataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            DataReader.Read()
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DataReader("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")

                    End If

                    ' OtherSC, OtherEC and OtherSHEC are read after whichever of the two calls
                    ' ran, and are copied into the actual surcharge and cess boxes.
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' A key with no row, even after the retry, zeroes the stored rates and the
                    ' four actual-rate boxes.
                    dTxRate = 0
                    dSurRate = 0
                    dECessRate = 0
                    dShecRate = 0
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If

                ' Closed here so the reader is not held open while the section K checks and the
                ' later calls run.
                DataReader.Close()

                ' Section K rates are dropped below a payment threshold: 200000 for key "1" and
                ' 500000 for key "2". Example: key "1" with a payment of 150000 zeroes every
                ' actual and other rate box, while 250000 keeps the looked-up rates. Val of an
                ' empty amount is 0, so an empty box also counts as below the threshold.
                If cmbOtherSectionCode.Text = "K" Then
                    If SelectOption2 = "1" Then
                        RadioButton1.Checked = True
                        If Val(TxtPaymentAmt.Text) <= 200000 Then
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        End If
                    End If
                    If SelectOption2 = "2" Then
                        RadioButton2.Checked = True
                        If Val(TxtPaymentAmt.Text) <= 500000 Then
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        End If
                    End If
                End If

                'Condition For Pan Not available and higher TDS

                SetSHecEcessFlag()
                ' Runs after the section K zeroing, so it works on the final rate values.
                CheckPannot_Sur_2013()
                ' Cleared only on a run that reaches this point. An early Exit Sub or an exception
                ' leaves SelectOptionFlag as it was.
                SelectOptionFlag = False
                GroupBox1.BringToFront()

            Catch ex As Exception
                ' Any error ends the run with a message and a log entry. The rate boxes keep
                ' whatever was written before the failure.
                getErrorMsg()
                Clslogger.LogInfo(ex)
            Finally
                ' Closes a reader left open by an early Exit Sub or an exception. The flag is also
                ' cleared here, so every exit path allows the next call.
                If DataReader IsNot Nothing AndAlso Not DataReader.IsClosed Then DataReader.Close()
                BtnPanelOkClick = False
            End Try
            BtnPanelOkClick = False
        End If
    End Sub
End Class
