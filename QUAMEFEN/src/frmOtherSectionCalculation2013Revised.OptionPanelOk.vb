' Turns the section picked in cmbOtherSectionCode and the radio-button choice for it into an
' option key, looks that key up in the MasterOtherTaxRate table for FinY, and fills the Act rate
' text boxes from the row it finds. The key is built from form fields that persist between calls:
' SelectOption, SelectOption1 (set from the surcharge check box) and SelectOption3. A section with
' no branch below, or an edit-mode call with nothing selected, therefore reuses whatever those
' fields last held. The looked-up rate passes through GetCovid19Rates and CalcSurECSHEC, then
' SetSHecEcessFlag and CheckPannot_Sur_2013 run, but only when no validation step has returned
' early. Option Compare Text makes every string comparison here case-insensitive, including the
' Select Case on the section code.
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer
Imports System.Text.RegularExpressions
Imports GenerateSelectionQuary
Imports System.Data.SqlClient
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits RadForm

    ''' <summary>
    ''' The steps run in a fixed order: panel state, surcharge suffix, per-section key, table lookup
    ''' with a letter-stripping retry, rate adjustment, component calculation, section K thresholds,
    ''' then the trailing checks. A failed validation shows a prompt, sets boolradiocheck to False
    ''' and returns before the lookup, so the Act boxes keep their earlier values. On the next call
    ''' the boolradiocheck test near the top then shows the panel again and disables the rate group
    ''' and the command bar.
    ''' </summary>
    Public Sub PerformtlsBtnPanelOkClick()
        ' BtnPanelOkClick blocks re-entry: a call that arrives while a run is in progress does
        ' nothing. Finally clears the flag on every exit path.
        If BtnPanelOkClick = False Then

            BtnPanelOkClick = True
            ' Declared outside Try so that Finally can close it whichever path is taken, including
            ' the Exit Sub returns.
            Dim objDataReader As OleDbDataReader = Nothing
            Try
                ' Only the Oth TDS box is reset on every run. The other Oth boxes change only in
                ' the section K threshold case at the end.
                txtOtherRateTDSOth.Text = CType(0, String)


                ' boolradiocheck holds the outcome of the previous validation. After a failed run
                ' it is False, so the panel is shown and the rate group and command bar are
                ' disabled.
                If boolradiocheck = True Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                Else
                    Me.pnl193OptionSelect.Visible = True
                    Me.grpOtherRateTaxDeduction.Enabled = False
                    Me.RadCommandBar1.Enabled = False
                End If
                ' These tests override the boolradiocheck result above. For a Nothing Sectioncode
                ' or any listed code, the panel is hidden and the rate group and command bar are
                ' enabled. Any other value keeps the state set from boolradiocheck. Under Option
                ' Compare Text a lower-case entry such as "94d" matches as well.
                If IsNothing(Sectioncode) = True Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "92A" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "193" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "194" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "94A" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "94B" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "4BB" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "94D" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "4EE" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "94F" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "94G" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "94H" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "94J" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "94LA" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "92B" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                ElseIf Sectioncode = "94IA" Then
                    Me.pnl193OptionSelect.Visible = False
                    Me.grpOtherRateTaxDeduction.Enabled = True
                    Me.RadCommandBar1.Enabled = True
                End If
                ' SelectOption1 is the suffix appended to the composed key: "A" when the surcharge
                ' box is ticked, empty otherwise. Section K replaces it with 1 or 2 when one of
                ' its two buttons is checked.
                If chkSurchargeCheck.Checked = True Then '2015-16
                    SelectOption1 = "A"
                Else
                    SelectOption1 = ""
                End If

                ' Each branch leaves its key in SelectOption2. Sections without a branch fall into
                ' Case Else and keep the SelectOption2 from an earlier run, as does 194J when its
                ' conditions are not met.
                Select Case cmbOtherSectionCode.Text
                    Case "196B"

                        ' RadioButton1 gives 1 and RadioButton2 gives 2. If neither is checked,
                        ' SelectOption keeps its previous value.
                        If RadioButton1.Checked = True Then
                            SelectOption = 1
                        ElseIf RadioButton2.Checked = True Then
                            SelectOption = 2
                            ' The string on the right is converted to a Date for the comparison.
                            ' When FinY and the date both pass their thresholds, the key becomes
                            ' "2B", so the lookup first tries the B row. If that row is missing,
                            ' the letter-stripping loop below retries with "2".
                            If (FinY >= 2024 And DateTimePicker1.Value.Date >= "23-July-2024") Then SelectOption = "2B"
                        End If
                        ' Set before validation so that the edit-mode path below, which skips the
                        ' prompt, also ends with boolradiocheck True.
                        boolradiocheck = True
                        '2015-16
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            ' SectionFromEditRevised suppresses the prompt. In that mode an empty
                            ' selection is accepted and SelectOption keeps its earlier value.
                            If Not SectionFromEditRevised Then
                                modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                ' Leaving here still runs Finally, so the reader is closed and
                                ' BtnPanelOkClick is cleared. The lookup, the rate boxes and the
                                ' trailing checks are all skipped.
                                Exit Sub
                            End If
                            boolradiocheck = True
                        End If
                        ' Concatenation turns the number into text. Option 2 with the surcharge
                        ' box ticked gives "2A", and "2B" with it ticked gives "2BA".
                        SelectOption2 = SelectOption & SelectOption1

                        'end 2015-16
                    Case "196C"

                        ' Same mapping, date rule and validation as 196B. The two sections differ
                        ' only in the section text that reaches the lookup.
                        If RadioButton1.Checked = True Then
                            SelectOption = 1
                        ElseIf RadioButton2.Checked = True Then
                            SelectOption = 2
                            If (FinY >= 2024 And DateTimePicker1.Value.Date >= "23-July-2024") Then SelectOption = "2B"
                        End If
                        boolradiocheck = True
                        '2015-16
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If Not SectionFromEditRevised Then
                                modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                boolradiocheck = False
                                Exit Sub
                            End If
                            boolradiocheck = True
                        End If
                        SelectOption2 = SelectOption & SelectOption1

                        'end 2015-16
                    Case "194J"
                        ' 194J derives a key only outside FromTransactionRevised, and only when
                        ' FinY and DateTimePicker1 pass both tests. Otherwise SelectOption2 is not
                        ' touched here and the lookup uses its previous value.
                        If FromTransactionRevised = False Then
                            ' CDate parses the literal, so this compares two Dates rather than two
                            ' strings.
                            If FinY > 2016 And DateTimePicker1.Value.Date >= CDate("01/Jun/2017") Then
                                If RadioButton1.Checked = True Then
                                    ' For this section RadioButton1 maps to 3 and RadioButton2
                                    ' maps to 4.
                                    SelectOption = 3
                                ElseIf RadioButton2.Checked = True Then
                                    SelectOption = 4
                                End If
                                boolradiocheck = True
                                '2015-16
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If Not SectionFromEditRevised Then
                                        modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        boolradiocheck = False
                                        Exit Sub
                                    End If
                                    boolradiocheck = True
                                End If
                                ' For example, RadioButton2 with the surcharge box ticked yields
                                ' "4A".
                                SelectOption2 = SelectOption & SelectOption1
                            End If
                        Else
                        End If
                    ' Both branches of 194I share the same mapping and FinY bound. The
                    ' FromTransactionRevised branch also shows btnOtherSelOption.
                    Case "194I"
                        If (FromTransactionRevised = False) Then
                            ' act gates the whole section on FinY. Below its bound nothing is
                            ' looked up.
                            Dim act = (FinY >= 2013)
                            If act Then

                                If RadioButton1.Checked = True Then
                                    SelectOption = 6
                                ElseIf RadioButton2.Checked = True Then
                                    SelectOption = 7
                                Else                    'else alternative
                                    ' When neither button is checked, the default 3 survives only
                                    ' in edit mode, because outside it the check below prompts and
                                    ' exits.
                                    SelectOption = 3 '20130615

                                End If
                                boolradiocheck = True
                            Else
                                ' Below the FinY bound the four Act rates are zeroed and the
                                ' method returns at once, skipping the lookup. boolradiocheck is
                                ' left as it was.
                                txtOtherRateTDSAct.Text = CType(0, String)
                                txtOtherRateSurchargeAct.Text = CType(0, String)
                                txtOtherRateECAct.Text = CType(0, String)
                                txtOtherRateSHECAct.Text = CType(0, String)
                                Exit Sub
                            End If

                            '2015-16
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If Not SectionFromEditRevised Then
                                    modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                                boolradiocheck = True
                            End If
                            ' For example, RadioButton1 with no surcharge gives "6", and
                            ' RadioButton2 with the surcharge box ticked gives "7A".
                            SelectOption2 = SelectOption & SelectOption1
                        Else
                            '2015-16
                            Me.btnOtherSelOption.Visible = True
                            'end 2015-16
                            If (FinY >= 2013) Then

                                If RadioButton1.Checked = True Then
                                    SelectOption = 6
                                ElseIf RadioButton2.Checked = True Then
                                    SelectOption = 7
                                Else                        'else alternative
                                    SelectOption = 3 '20130615


                                End If
                                boolradiocheck = True
                            Else
                                ' Same early return below the FinY bound as in the branch above.
                                txtOtherRateTDSAct.Text = CType(0, String)
                                txtOtherRateSurchargeAct.Text = CType(0, String)
                                txtOtherRateECAct.Text = CType(0, String)
                                txtOtherRateSHECAct.Text = CType(0, String)
                                Exit Sub
                            End If

                            '2015-16
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If Not SectionFromEditRevised Then
                                    modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                                boolradiocheck = True
                            End If
                            SelectOption2 = SelectOption & SelectOption1
                        End If
                    ' 195 has two button groups, chosen by I195Var. Group 1 maps RadioButton1 to
                    ' RadioButton10 onto 1 to 10, group 2 maps RadioButton21 to RadioButton30 onto
                    ' 11 to 20, and both groups map RadioButton37, 38, 39, 41 and 42 onto 21 to
                    ' 25.
                    Case "195"
                        If (FromTransactionRevised = False) Then

                            ' Records whether any group-1 button matched, so that a fallback can
                            ' be applied afterwards.
                            Dim mycheckhecr As Boolean = False
                            '2015-16
                            If I195Var = 1 Then

                                ' If several buttons are checked at once, the first one in this
                                ' order decides.
                                If RadioButton1.Checked = True Then
                                    SelectOption = 1
                                    mycheckhecr = True
                                ElseIf (RadioButton2.Checked = True) Then
                                    SelectOption = 2
                                    mycheckhecr = True
                                ElseIf (RadioButton3.Checked = True) Then
                                    SelectOption = 3
                                    mycheckhecr = True
                                ElseIf (RadioButton4.Checked = True) Then
                                    SelectOption = 4
                                    mycheckhecr = True
                                ElseIf (RadioButton5.Checked = True) Then
                                    SelectOption = 5
                                    mycheckhecr = True
                                ElseIf (RadioButton6.Checked = True) Then
                                    SelectOption = 6
                                    mycheckhecr = True
                                ElseIf (RadioButton7.Checked = True) Then
                                    SelectOption = 7
                                    mycheckhecr = True
                                ElseIf (RadioButton8.Checked = True) Then
                                    SelectOption = 8
                                    mycheckhecr = True
                                ElseIf (RadioButton9.Checked = True) Then
                                    SelectOption = 9
                                    mycheckhecr = True
                                ElseIf (RadioButton10.Checked = True) Then
                                    SelectOption = 10
                                    mycheckhecr = True
                                ElseIf (RadioButton37.Checked = True) Then
                                    ' Stored as text here but as numbers in the transaction
                                    ' branch. Both concatenate to the same key text.
                                    SelectOption = "21"
                                    mycheckhecr = True
                                ElseIf (RadioButton38.Checked = True) Then
                                    SelectOption = "22"
                                    mycheckhecr = True
                                ElseIf (RadioButton39.Checked = True) Then
                                    SelectOption = "23"
                                    mycheckhecr = True
                                ElseIf (RadioButton41.Checked = True) Then
                                    SelectOption = "24"
                                    mycheckhecr = True
                                ElseIf (RadioButton42.Checked = True) Then
                                    SelectOption = "25"
                                    mycheckhecr = True
                                End If
                                If mycheckhecr = False Then
                                    ' mycheckhecr is False only when none of these buttons is
                                    ' checked, so every term of this Or is then True. SelectOption
                                    ' therefore falls back to 1, which matches RadioButton1 being
                                    ' checked on screen further down.
                                    If RadioButton1.Checked = False Or RadioButton2.Checked = False Or
                                       RadioButton3.Checked = False Or RadioButton4.Checked = False Or
                                       RadioButton5.Checked = False Or RadioButton6.Checked = False Or
                                       RadioButton7.Checked = False Or RadioButton8.Checked = False Or
                                       RadioButton9.Checked = False Or RadioButton10.Checked = False Or
                                       RadioButton37.Checked = False Or RadioButton38.Checked = False Or
                                       RadioButton39.Checked = False Or
                                       RadioButton41.Checked = False Or
                                       RadioButton42.Checked = False Then
                                        SelectOption = 1
                                    End If
                                End If
                            ElseIf I195Var = 2 Then
                                ' Group 2 has no fallback. With nothing checked, SelectOption
                                ' keeps its previous value and the validation below prompts unless
                                ' the call is in edit mode.
                                If RadioButton21.Checked = True Then
                                    SelectOption = 11
                                ElseIf (RadioButton22.Checked = True) Then
                                    SelectOption = 12
                                ElseIf (RadioButton23.Checked = True) Then
                                    SelectOption = 13
                                ElseIf (RadioButton24.Checked = True) Then
                                    SelectOption = 14
                                ElseIf (RadioButton25.Checked = True) Then
                                    SelectOption = 15
                                ElseIf (RadioButton26.Checked = True) Then
                                    SelectOption = 16
                                ElseIf (RadioButton27.Checked = True) Then
                                    SelectOption = 17
                                ElseIf (RadioButton28.Checked = True) Then
                                    SelectOption = 18
                                ElseIf (RadioButton29.Checked = True) Then
                                    SelectOption = 19
                                ElseIf (RadioButton30.Checked = True) Then
                                    SelectOption = 20
                                ElseIf (RadioButton37.Checked = True) Then
                                    SelectOption = "21"
                                ElseIf (RadioButton38.Checked = True) Then
                                    SelectOption = "22"
                                ElseIf (RadioButton39.Checked = True) Then
                                    SelectOption = "23" 'New Oth Mobile cloud data servers 09 may 2022
                                ElseIf (RadioButton41.Checked = True) Then
                                    SelectOption = "24" 'New Oth Auction of Vehicle/ vessel/aircraft 09 may 2022
                                ElseIf (RadioButton42.Checked = True) Then
                                    SelectOption = "25" 'New Oth Auction of Immovable Proppert 09 may 2022
                                End If
                            End If
                            'end 2015-16

                            If RadioButton1.Checked = False And RadioButton2.Checked = False And
               RadioButton3.Checked = False And RadioButton4.Checked = False And
               RadioButton5.Checked = False And RadioButton6.Checked = False And
               RadioButton7.Checked = False And RadioButton8.Checked = False And
               RadioButton9.Checked = False And RadioButton10.Checked = False And
               RadioButton21.Checked = False And RadioButton22.Checked = False And
               RadioButton23.Checked = False And RadioButton24.Checked = False And
               RadioButton25.Checked = False And RadioButton26.Checked = False And
               RadioButton27.Checked = False And RadioButton28.Checked = False And
               RadioButton29.Checked = False And RadioButton30.Checked = False And
                RadioButton37.Checked = False And RadioButton38.Checked = False And
                RadioButton39.Checked = False And
                 RadioButton41.Checked = False And
                 RadioButton42.Checked = False Then
                                ' When no button in any group is checked and the second group is
                                ' not active, the first option is selected on screen.
                                If I195Var <> 2 Then RadioButton1.Checked = True
                            End If

                            '2015-16
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And
               RadioButton3.Checked = False And RadioButton4.Checked = False And
               RadioButton5.Checked = False And RadioButton6.Checked = False And
               RadioButton7.Checked = False And RadioButton8.Checked = False And
               RadioButton9.Checked = False And RadioButton10.Checked = False And
               RadioButton21.Checked = False And RadioButton22.Checked = False And
               RadioButton23.Checked = False And RadioButton24.Checked = False And
               RadioButton25.Checked = False And RadioButton26.Checked = False And
               RadioButton27.Checked = False And RadioButton28.Checked = False And
               RadioButton29.Checked = False And RadioButton30.Checked = False And
                RadioButton37.Checked = False And RadioButton38.Checked = False And
                RadioButton39.Checked = False And
                 RadioButton41.Checked = False And
                 RadioButton42.Checked = False Then
                                ' In practice this is reached only when I195Var is 2. For any
                                ' other value RadioButton1 was just checked above, which makes
                                ' this condition False.
                                If Not SectionFromEditRevised Then
                                    modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                                boolradiocheck = True
                            End If
                            'end 2015-16
                            If SelectOption1 = "" Then
                                ' SelectOption3 is carried into the key only together with a
                                ' surcharge suffix. Without one it is cleared, so an earlier value
                                ' does not reach the key.
                                SelectOption3 = ""
                            End If
                            ' With RadioButton3 checked and no surcharge the key is "3". With the
                            ' surcharge box ticked it is "3A" followed by whatever SelectOption3
                            ' holds.
                            SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                        Else
                            '2015-16
                            If I195Var = 1 Then

                                ' Transaction mode has no fallback and no automatic check for
                                ' group 1, so an empty selection leaves SelectOption as it was.
                                If RadioButton1.Checked = True Then
                                    SelectOption = 1
                                ElseIf (RadioButton2.Checked = True) Then
                                    SelectOption = 2
                                ElseIf (RadioButton3.Checked = True) Then
                                    SelectOption = 3
                                ElseIf (RadioButton4.Checked = True) Then
                                    SelectOption = 4
                                ElseIf (RadioButton5.Checked = True) Then
                                    SelectOption = 5
                                ElseIf (RadioButton6.Checked = True) Then
                                    SelectOption = 6
                                ElseIf (RadioButton7.Checked = True) Then
                                    SelectOption = 7
                                ElseIf (RadioButton8.Checked = True) Then
                                    SelectOption = 8
                                ElseIf (RadioButton9.Checked = True) Then
                                    SelectOption = 9
                                ElseIf (RadioButton10.Checked = True) Then
                                    SelectOption = 10
                                ElseIf (RadioButton37.Checked = True) Then
                                    SelectOption = 21
                                ElseIf (RadioButton38.Checked = True) Then
                                    SelectOption = 22
                                ElseIf (RadioButton39.Checked = True) Then
                                    SelectOption = 23
                                ElseIf (RadioButton41.Checked = True) Then
                                    SelectOption = 24
                                ElseIf (RadioButton42.Checked = True) Then
                                    SelectOption = 25
                                End If
                            ElseIf I195Var = 2 Then
                                ' Group 2 maps the same way here as outside transaction mode.
                                If RadioButton21.Checked = True Then
                                    SelectOption = 11
                                ElseIf (RadioButton22.Checked = True) Then
                                    SelectOption = 12
                                ElseIf (RadioButton23.Checked = True) Then
                                    SelectOption = 13
                                ElseIf (RadioButton24.Checked = True) Then
                                    SelectOption = 14
                                ElseIf (RadioButton25.Checked = True) Then
                                    SelectOption = 15
                                ElseIf (RadioButton26.Checked = True) Then
                                    SelectOption = 16
                                ElseIf (RadioButton27.Checked = True) Then
                                    SelectOption = 17
                                ElseIf (RadioButton28.Checked = True) Then
                                    SelectOption = 18
                                ElseIf (RadioButton29.Checked = True) Then
                                    SelectOption = 19
                                ElseIf (RadioButton30.Checked = True) Then
                                    SelectOption = 20
                                ElseIf (RadioButton37.Checked = True) Then
                                    SelectOption = 21
                                ElseIf (RadioButton38.Checked = True) Then
                                    SelectOption = 22
                                ElseIf (RadioButton39.Checked = True) Then 'New Oth Mobile cloud data servers 09 may 2022
                                    SelectOption = 23
                                ElseIf (RadioButton41.Checked = True) Then 'New Oth Auction of Vehicle/ vessel/aircraft 09 may 2022
                                    SelectOption = 24
                                ElseIf (RadioButton42.Checked = True) Then 'New Oth Auction of Immovable Proppert 09 may 2022
                                    SelectOption = 25

                                End If

                            End If
                            'end 2015-16

                            '2015-16
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And
               RadioButton3.Checked = False And RadioButton4.Checked = False And
               RadioButton5.Checked = False And RadioButton6.Checked = False And
               RadioButton7.Checked = False And RadioButton8.Checked = False And
               RadioButton9.Checked = False And RadioButton10.Checked = False And
               RadioButton21.Checked = False And RadioButton22.Checked = False And
               RadioButton23.Checked = False And RadioButton24.Checked = False And
               RadioButton25.Checked = False And RadioButton26.Checked = False And
               RadioButton27.Checked = False And RadioButton28.Checked = False And
               RadioButton29.Checked = False And RadioButton30.Checked = False And
               RadioButton37.Checked = False And RadioButton38.Checked = False And
               RadioButton39.Checked = False And
                RadioButton41.Checked = False And
                RadioButton42.Checked = False Then

                                ' No button is checked automatically in this branch, so outside
                                ' edit mode an empty selection always prompts.
                                If Not SectionFromEditRevised Then
                                    modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                                boolradiocheck = True
                            End If
                            'end 2015-16
                            If SelectOption1 = "" Then
                                SelectOption3 = ""
                            End If
                            SelectOption2 = SelectOption & SelectOption1 & SelectOption3
                            ' Only transaction mode turns "2" into "2B" here. The shared check
                            ' below then no longer sees "2", so the B is not appended twice.
                            If (SelectOption2 = "2" And DateTimePicker1.Value >= "23-July-2024") Then SelectOption2 = "2B"
                        End If

                        ' Applies to both 195 branches. A key of exactly 2, 3, 4, 21, 24 or 25
                        ' gets a B when DateTimePicker1 is on or after the cut-off, so "21"
                        ' becomes "21B". Keys with a surcharge suffix, such as "3A", don't match
                        ' and are left as they are.
                        If (SelectOption2 = "2" Or SelectOption2 = "3" Or SelectOption2 = "4" Or SelectOption2 = "21" Or SelectOption2 = "25" Or SelectOption2 = "24") And DateTimePicker1.Value >= "23-July-2024" Then
                            SelectOption2 = SelectOption2 & "B"
                        End If

                    ' 194LC maps its buttons out of order: RadioButton1 gives 2, RadioButton2
                    ' gives 1, RadioButton3 gives 3, and nothing checked gives 1.
                    Case "194LC"
                        '2015-16
                        If FromTransactionRevised = False Then
                            Me.btnOtherSelOption.Visible = True

                            If RadioButton1.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 1
                            ElseIf RadioButton3.Checked = True Then
                                SelectOption = 3
                            Else                        'else alternative
                                SelectOption = 1 '20130615
                            End If
                            '2015-16
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton3.Checked = False Then
                                ' Outside edit mode an empty selection prompts and exits before
                                ' the default can be used.
                                If Not SectionFromEditRevised Then
                                    modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            ' In edit mode with nothing checked, RadioButton2 is checked so that
                            ' the screen matches the default option 1.
                            If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                                RadioButton2.Checked = True
                            End If
                            ' Unlike 195, this key appends SelectOption3 as it stands, whether or
                            ' not a surcharge suffix is present.
                            boolradiocheck = True
                            'end 2015-16
                            SelectOption2 = SelectOption & SelectOption1 & SelectOption3

                        Else
                            ' Transaction mode offers only RadioButton1 (giving 2) and
                            ' RadioButton2 (giving 1), defaults to 1, and does not add
                            ' SelectOption3 to the key.
                            Me.btnOtherSelOption.Visible = True

                            If RadioButton1.Checked = True Then
                                SelectOption = 2
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 1
                            Else                        'else alternative
                                SelectOption = 1 '20130615
                            End If
                            boolradiocheck = True
                            'end 2015-16

                            '2015-16
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If Not SectionFromEditRevised Then
                                    modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            'end 2015-16
                            SelectOption2 = SelectOption & SelectOption1
                        End If
                    ' Section K writes the button choice into SelectOption1 instead of
                    ' SelectOption, replacing the surcharge suffix set earlier. The key is
                    ' SelectOption followed by that digit.
                    Case "K"
                        '2015-16
                        If FromTransactionRevised = False Then
                            Me.btnOtherSelOption.Visible = True

                            If RadioButton1.Checked = True Then
                                SelectOption1 = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption1 = 2
                            End If
                            boolradiocheck = True
                            '2015-16
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If Not SectionFromEditRevised Then
                                    modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            'end 2015-16
                            SelectOption2 = SelectOption & SelectOption1
                            ' The key equals "1" or "2" only when SelectOption is empty. In that
                            ' case the matching button is checked again so that the screen agrees
                            ' with the key.
                            If SelectOption2 = "1" Then
                                RadioButton1.Checked = True
                            ElseIf SelectOption2 = "2" Then
                                RadioButton2.Checked = True
                            End If
                        Else
                            ' Same steps as the branch above.
                            Me.btnOtherSelOption.Visible = True

                            If RadioButton1.Checked = True Then
                                SelectOption1 = 1
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption1 = 2
                            End If
                            boolradiocheck = True
                            '2015-16
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If Not SectionFromEditRevised Then
                                    modCommon.ShowMessage("Please Select one option", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            End If
                            boolradiocheck = True
                            'end 2015-16
                            SelectOption2 = SelectOption & SelectOption1
                            If SelectOption2 = "1" Then
                                RadioButton1.Checked = True
                            ElseIf SelectOption2 = "2" Then
                                RadioButton2.Checked = True
                            End If

                        End If

                    ' No key is built for other sections, so SelectOption2 keeps its previous
                    ' value.
                    Case Else

                End Select

                ' Tries the key as built first. If no row is found and the key contains letters,
                ' every letter is removed and the lookup runs once more. For "2BA" the first query
                ' misses and the retry uses "2". Both letters go at once, so "2B" is never tried
                ' on its own. A key without letters ends the loop after one query.
                Do
                    ' ReturnQueryStr receives the table name, the section text, the key and FinY;
                    ' the remaining arguments are fixed.
                    objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text(), SelectOption2, FinY, "", "", False, ""))
                    objDataReader.Read()
                    ' HasRows reports whether the query returned any row, regardless of what Read
                    ' returned.
                    If objDataReader.HasRows Then Exit Do
                    If (Regex.IsMatch(SelectOption2, "[a-z]+", RegexOptions.IgnoreCase)) = True Then
                        ' The reader that missed is closed before it is replaced, so only one
                        ' reader from this loop is open at a time.
                        objDataReader.Close()
                        ' SelectOption2 itself is changed, so the section K checks later see the
                        ' stripped key.
                        SelectOption2 = Regex.Replace(SelectOption2, "[a-z]+", "", RegexOptions.IgnoreCase)
                    Else
                        ' With no letters left to strip, the loop ends and the HasRows test below
                        ' sends control to the zeroing branch.
                        Exit Do
                    End If
                Loop

                ' The adjusted rate and its components are written only when a row was found.
                If objDataReader.HasRows = True Then
                    ' The raw TaxRate is stored first. Both dTaxRateCheck and the text box are
                    ' overwritten below with the value returned by GetCovid19Rates.
                    dTaxRateCheck = objDataReader.Item("TaxRate")
                    txtOtherRateTDSAct.Text = CType(objDataReader.Item("TaxRate"), String)
                    ' Each later read of Item is preceded by this check. If the reader is closed,
                    ' it is queried again with the same key and moved to its first row.
                    If objDataReader.IsClosed Then
                        objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        objDataReader.Read()
                    End If
                    ' GetCovid19Rates receives the table rate, the section text and
                    ' DateTimePicker2's value. Its result, not the table value, is what the rest
                    ' of the method uses.
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(objDataReader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If objDataReader.IsClosed Then
                        objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        objDataReader.Read()
                    End If
                    ' The text box receives the same adjusted rate, computed by a second call with
                    ' the same arguments.
                    txtOtherRateTDSAct.Text = CType(GetCovid19Rates(Convert.ToDouble(objDataReader.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value), String)

                    If objDataReader.IsClosed Then
                        objDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        objDataReader.Read()
                    End If
                    ' CalcSurECSHEC works from the adjusted TDS rate in the text box. The three
                    ' components are then read from OtherSC, OtherEC and OtherSHEC.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))

                    txtOtherRateSurchargeAct.Text = CType(OtherSC, String)
                    txtOtherRateECAct.Text = CType(OtherEC, String)
                    txtOtherRateSHECAct.Text = CType(OtherSHEC, String)

                Else
                    ' No row was found even after stripping letters, so all four Act rates become
                    ' 0.
                    txtOtherRateTDSAct.Text = CType(0, String)
                    txtOtherRateSurchargeAct.Text = CType(0, String)
                    txtOtherRateECAct.Text = CType(0, String)
                    txtOtherRateSHECAct.Text = CType(0, String)

                End If

                ' Closed here on the normal path. Finally closes the reader only if it is still
                ' open.
                objDataReader.Close()
                ' For section K, the final key (after any letter stripping) selects a payment
                ' threshold, and the matching button is checked again.
                If Me.cmbOtherSectionCode.Text() = "K" Then
                    If SelectOption2 = "1" Then
                        RadioButton1.Checked = True
                        ' Val reads only the leading number of the text, so empty or non-numeric
                        ' text counts as 0 and falls under the threshold. With key "1", a payment
                        ' of 150000 zeroes every rate, while 250000 keeps the looked-up rate.
                        If Val(TxtPaymentAmt.Text) <= 200000 Then
                            txtOtherRateTDSAct.Text = CType(0, String)
                            txtOtherRateSurchargeAct.Text = CType(0, String)
                            txtOtherRateECAct.Text = CType(0, String)
                            txtOtherRateSHECAct.Text = CType(0, String)

                            ' On this path the Oth rates are copied from the zeroed Act rates, so
                            ' both sets read 0.
                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        End If
                    End If
                    ' Key "2" uses the higher threshold, so a payment of 300000 zeroes the rates
                    ' here even though it would not under key "1".
                    If SelectOption2 = "2" Then
                        RadioButton2.Checked = True
                        If Val(TxtPaymentAmt.Text) <= 500000 Then
                            txtOtherRateTDSAct.Text = CType(0, String)
                            txtOtherRateSurchargeAct.Text = CType(0, String)
                            txtOtherRateECAct.Text = CType(0, String)
                            txtOtherRateSHECAct.Text = CType(0, String)

                            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                            txtOtherRateECOth.Text = txtOtherRateECAct.Text
                            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                        End If
                    End If
                End If

                ' These calls run only when control reaches this point, after every Act rate box
                ' holds its final value. Each Exit Sub above bypasses them.
                SetSHecEcessFlag()

                CheckPannot_Sur_2013()
                ' SelectOptionFlag is cleared only on this path; failed validations and exceptions
                ' leave it as it was.
                SelectOptionFlag = False
                Me.GroupBox1.BringToFront()
            Catch ex As Exception
                ' Any exception is reported through getErrorMsg and logged. The rate boxes keep
                ' whatever had been set before the failure.
                modCommon.getErrorMsg()
                Clslogger.LogInfo(ex)
            Finally
                ' Runs on every exit, including the Exit Sub paths. An open reader is closed and
                ' the guard is cleared so that the next call can proceed.
                If objDataReader IsNot Nothing AndAlso Not objDataReader.IsClosed Then objDataReader.Close()
                BtnPanelOkClick = False
            End Try
        End If
    End Sub

End Class
