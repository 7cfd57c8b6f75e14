' Option Compare Text makes every string test in this file ignore case, the section-name matches
' and the ErrorText checks alike. The one handler here confirms the grid row by row. It stops at
' the first row that carries validation error text. It skips rows that lack a section or an
' amount. When regime115BAC is set from year 2020, it refuses sections outside the allowed list.
' It then fills and trims the two amount cells against limits chosen by section text and
' gCurrentFinyear. Only when every row gets through does it hide the panel, sum the deductible
' column into TxtFld9II, round the rebate and surcharge boxes if roundoffsalflag is set, and pass
' control to Label45_Click.
Option Compare Text

Imports Telerik.WinControls.UI
Imports QUAMEFEN.modCommon

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Confirms the Chapter VI-A "others" grid. Cell 3 holds the section name, cell 5 the amount
    ''' the limits are worked from, and cells 6 and 7 the two amounts that get trimmed. Each usable
    ''' row goes through three passes: fill empty cells 6 and 7, then cap cell 6, then cap cell 7. A
    ''' last check keeps both at or below cell 5. Any early exit leaves the rows already processed
    ''' changed, leaves the panel open and leaves TxtFld9II as it was.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        ' A Double local starts at 0. It is added to only in the summing loop after the panel is
        ' hidden, so the three passes change it only through the grid cells that loop reads later.
        Dim VIATotGross As Double
        ' One counter serves both loops. The second For resets it to 0, so nothing from the first
        ' loop carries over.
        Dim i As Integer
        ' Rows are handled strictly in order, and each row finishes all its steps before the next
        ' begins. So an exit through a message box at row i leaves rows 0 to i-1 fully trimmed and
        ' rows i onward as typed. With no rows the body never runs, and the handler goes straight
        ' on to hide the panel with a total of 0.
        For i = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' Validation error text on any of the three amount columns stops the handler before
            ' this row is touched. Rows above it have already been trimmed.
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ' ErrorText is compared with the empty string, so any non-empty text counts as an
                ' error. The same message is shown whichever of the three columns failed, so it
                ' does not point the user to a cell or row.
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ' Leaving here also skips ShowMsg80CCD1_ShowHide80TTA_B and the closing
                ' Label45_Click call. Nothing after the loop runs until a later click gets through
                ' every row.
                Exit Sub
            End If
            ' These checks run one after another on the same row. A clean gross cell does not
            ' excuse error text on the qualifying cell, and each row shows at most one message
            ' before the handler stops.
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' The deductible column checked here is also the column summed into TxtFld9II after
            ' the loop. A row that fails any of these checks therefore never reaches the total.
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' Rows with no section or no amount skip every pass and stay as entered, yet their
            ' deductible column still counts in the total below.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then Continue For
            ' IsDBNull is True only for DBNull.Value. A cell that holds Nothing or an empty string
            ' is not skipped and goes on to the CDbl calls below, where text that is not a number
            ' throws. Rows skipped here are also never checked against the regime rule below, so
            ' an unlisted section with an empty amount passes that rule.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = True Then Continue For

            ' Validate Chapter VI-A deductions against selected regime
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
                ' Under the new regime from year 2020, only the listed section texts may stay.
                ' Before 2023 that is the 80CCD(2) text alone. From 2023 the two 80CCH texts are
                ' allowed as well. The texts must equal the grid's section names apart from case,
                ' so renaming a section in the picker means changing it here too. The first row
                ' that fails stops the whole handler after clicking BtnOpenSectionOthers.
                If gCurrentFinyear >= 2023 And (CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Deduction under section 80CCH (Agnipath Scheme)" And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)") Then
                    ' A row passes only when its text equals one of the three allowed texts,
                    ' because the three inequalities are joined with And. Option Compare Text
                    ' forgives case but not spacing, so a text with an extra space lands here.
                    ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' The click on BtnOpenSectionOthers is raised only after ShowMessage returns.
                    ' Whatever that handler opens then shows with the refused row still in the
                    ' grid, and this handler stops before touching that row.
                    BtnOpenSectionOthers.PerformClick()
                    Exit Sub
                ElseIf gCurrentFinyear < 2023 And (CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]") Then
                    ' Before 2023 only the one 80CCD(2) text passes. For example, an 80CCH row in
                    ' year 2021 under the new regime lands here, although the same row would pass
                    ' from 2023.
                    ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    BtnOpenSectionOthers.PerformClick()
                    Exit Sub
                End If
            End If

            ' Option Compare Text makes these section matches ignore case. A name not listed falls
            ' to Case Else, where it is copied from cell 5 into empty cells with no cap in any
            ' pass. This pass fills only empty cells, except in the branches that write without
            ' checking for DBNull.
            Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                ' Each Case label is matched against the whole cell text. A section name with
                ' extra words or spaces falls to Case Else and gets no limit beyond cell 5.
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        ' Before 2019 an 80EEA row is zeroed in all three cells, cell 5 included,
                        ' so it adds nothing to the total. Each of the three passes repeats this.
                        Case Is < 2019
                            ' Zeroing cell 5 as well means the final bound, which compares against
                            ' cell 5, holds cells 6 and 7 at 0. It also adds 0 for this row to the
                            ' total.
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            ' Over 150000, only empty cells get 150000. At or under it, both cells
                            ' are overwritten with cell 5, replacing anything typed in.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 150000 Then
                                ' Example: 200000 in cell 5, cell 6 empty and 180000 typed into
                                ' cell 7. Cell 6 gets 150000 here, and cell 7 keeps 180000 until
                                ' the third pass cuts it to 150000.
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                            Else
                                ' Example: 120000 in cell 5 with 90000 typed into cell 6. Both
                                ' cells become 120000 and the typed 90000 is lost. The cell's
                                ' value object is copied as it stands, not run through CDbl.
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                ' 80EEB follows the 80EEA rules in all three passes: it is wiped before 2019 and
                ' limited to 150000 from 2019.
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is < 2019
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            ' Example for 2020: 100000 in cell 5 overwrites both cells with
                            ' 100000, while 160000 fills only empty cells with 150000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 150000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        ' Before 2018 an 80GGC row is zeroed in all three cells; 80GGA below does
                        ' the same before 2012.
                        Case Is < 2018
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            ' Val gives 0 for text with no leading number and reads only the
                            ' leading digits, so "12abc" counts as 12. CDbl would throw instead.
                            ' 80GGC and 80GGA have no cap in any pass: cells 6 and 7 always take
                            ' the full cell 5 amount.
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            Else
                                ' Val returns a Double, so both cells get the number read from the
                                ' start of cell 5, and any value typed into either cell is
                                ' replaced. An amount of 0, or text with no leading digits, takes
                                ' the branch above and gives 0 in both cells.
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                    End Select
                ' From 2012 an 80GGA row follows the same Val rule as 80GGC from 2018: both cells
                ' take the number at the start of cell 5, and text with no leading digits gives 0.
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is < 2012
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                    End Select
                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        Case Is < 2016
                            ' 80EE caps at 100000 before 2016 and at 50000 from 2016. At or under
                            ' the cap, blank cells take cell 5 and typed values are kept.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                ' Example: in 2014, 130000 in cell 5 fills empty cells with
                                ' 100000. In 2017, 70000 fills them with 50000.
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 50000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                ' Example for 2017: 30000 in cell 5 and 40000 typed into cell 6.
                                ' This line leaves 40000, the second pass keeps it because it is
                                ' under 50000, and the final bound cuts it to 30000. The fill
                                ' writes a Double from CDbl rather than the cell's object.
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If

                    End Select
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        ' Select Case takes the first Case that matches, so 2018 and later never
                        ' reach the 2015 to 2017 branch. The order of these Case lines decides
                        ' which limit a year gets, here and in the 80D block.
                        Case Is >= 2018
                            ' Example for 2019: 120000 in cell 5 fills empty cells with 100000,
                            ' while 90000 fills them with 90000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        ' Years 2015 to 2017 cap 80DDB at 80000, and 2018 onward at 100000.
                        ' Earlier years reach the empty Case Else, so only the copy from cell 5
                        ' and the final bound apply.
                        Case 2015, 2016, 2017
                            ' Example for 2016: 95000 in cell 5 fills empty cells with 80000, and
                            ' 70000 fills them with 70000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 80000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 80000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 80000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case Else
                    End Select
                Case "Deduction under section 80CCG"
                    ' 80CCG and 80CCF have no year bands; 80CCF caps at 20000 and copies cell 5 in
                    ' full below it.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 50000 Then
                        ' The flat 25000 is exactly half of the 50000 threshold, so the filled
                        ' amount does not jump as cell 5 crosses it. 50000 gives 25000 by halving,
                        ' and 50001 gives 25000 flat.
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 25000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 25000
                    Else
                        ' Below the cap, an empty cell gets half of cell 5; above it, the flat cap
                        ' applies. For example, 18000 gives 9000 and 60000 gives 25000. A value
                        ' already typed in is left for the later passes to cap.
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) / 2
                        ' A typed value is judged only against the flat 25000 of the second pass,
                        ' not against half of cell 5. With 30000 in cell 5, an empty cell gets
                        ' 15000, but a typed 22000 is kept because it is under both 25000 and cell
                        ' 5.
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) / 2
                    End If
                Case "Deduction under section 80CCF"
                    ' Example: 35000 in cell 5 fills empty cells with 20000, and 12000 fills them
                    ' with 12000 copied as the cell's object.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 20000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 20000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 20000
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                    End If
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        ' 80D bands: 2018 onward 100000, 2015 to 2017 60000, earlier years 40000.
                        ' For example, 75000 in cell 5 for 2016 puts 60000 into empty cells.
                        Case Is >= 2018
                            ' Example for 2020: 150000 in cell 5 fills empty cells with 100000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If

                        Case Else
                            ' This Case Else covers every year before 2015. For example, 2013 with
                            ' 55000 in cell 5 fills empty cells with 40000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 40000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 40000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 40000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If

                    End Select
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            ' 80DD caps at 100000 before 2015 and 125000 from 2015. 80U below uses
                            ' the same bands.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is < 2016
                            ' 80GG caps at 24000 before 2016 and 60000 from 2016.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 24000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 24000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 24000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                Case "Deduction under section 80CCD(1B)"
                    ' 80CCD(1B) has no year bands: 50000 in every year.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 50000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                    End If
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            ' Example: 2014 with 140000 in cell 5 gives 100000 to empty cells,
                            ' while 2015 with the same amount gives 125000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If

                    End Select
                ' Every unmatched text lands here, the three texts allowed under the new regime
                ' among them. A copied value equals cell 5, so only a typed value can be trimmed,
                ' and only by the final bound.
                Case Else
                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            End Select

            ' From here cell 6 always has a value, because cell 5 was checked above, so the CDbl
            ' calls in the next pass never meet DBNull.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then Exit Sub


            ' Second pass: caps cell 6 whatever put it there, typed values included. It uses the
            ' same year bands as the first pass.
            Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is < 2019
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            ' Example for 2021: 175000 typed into cell 6 with 200000 in cell 5
                            ' becomes 150000 here.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 150000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                    End Select
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is < 2019
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 150000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                    End Select
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is < 2018
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            ' This sets cell 6 again to the number at the start of cell 5, so a
                            ' value typed into cell 6 is dropped even when it was lower. An amount
                            ' of 0 gives 0.
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is < 2012
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                    End Select
                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        Case Is < 2016
                            ' Example: a typed 60000 in cell 6 is cut to 50000 in 2017. Before
                            ' 2016 the cut is at 100000, so the same 60000 stays.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 50000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                    End Select
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' Years before 2015 match the empty Case Else below, so for those
                            ' years an 80DDB cell 6 is held only by the final bound.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 80000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 80000

                        Case Else
                    End Select
                Case "Deduction under section 80CCG"
                    ' Example: 80CCG with 30000 typed into cell 6 drops to 25000, whatever half of
                    ' cell 5 would have been.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 25000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 25000
                Case "Deduction under section 80CCF"
                    ' Example: 80CCF with 26000 typed into cell 6 drops to 20000.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 20000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 20000
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' The 80D bands match the first pass. A typed 70000 becomes 60000 in
                            ' 2016 but stays 70000 in 2019.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 60000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 40000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 40000

                    End Select
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            ' For 80DD, and for 80U below, the band edge is 2015. A typed 110000
                            ' drops to 100000 in 2014 but stays in 2015.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                            End If
                    End Select
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is < 2016
                            ' Example: a typed 30000 in cell 6 becomes 24000 in 2015 and is left
                            ' as it is in 2016, under 60000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 24000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                            End If
                    End Select
                Case "Deduction under section 80CCD(1B)"
                    ' 80CCD(1B) ignores the year, so a typed 60000 becomes 50000.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 50000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                            End If
                    End Select
            End Select
            ' Gives cell 7 a value before the third pass reads it with CDbl.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value

            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then Continue For
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value

            ' Third pass: caps cell 7 with the same bands. For 80GGC and 80GGA it resets cell 7 to
            ' the full cell 5 amount, dropping anything typed in.
            Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is < 2019
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            ' Cell 7 is limited on its own, so it can differ from cell 6. If
                            ' 120000 was typed into cell 7 and cell 6 ends at 150000, the final
                            ' bound leaves both as they are, since it only keeps cell 7 at or
                            ' below cell 6.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 150000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                    End Select
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is < 2019
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 150000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                    End Select
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is < 2018
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is < 2012
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        Case Else
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                    End Select
                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        Case Is < 2016
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 50000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                    End Select
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' 80DDB before 2015 again falls to the empty Case Else, so cell 7 is
                            ' also held only by the final bound.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 80000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 80000
                        Case Else
                    End Select
                Case "Deduction under section 80CCG"
                    ' Example: 80CCG with 30000 in cell 7 drops to 25000.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 25000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 25000
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 20000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 20000
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 60000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                        Case Else
                            ' Years before 2015 use 40000 for cell 7 too, matching the other two
                            ' passes.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 40000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 40000


                    End Select
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            End If

                    End Select
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is < 2016
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 24000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            End If
                    End Select
                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 50000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            End If
                    End Select
            End Select
            ' The final comparisons read both cells with CDbl, so each must hold a value by then.
            ' Cell 7 is filled from cell 6 rather than cell 5, so a filled cell 7 cannot start
            ' above cell 6.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value

            ' Final bound: neither amount may exceed cell 5, whatever cap applied. For example,
            ' 80D in 2019 with 30000 in cell 5 and 40000 typed into cell 6 survives the 100000 cap
            ' and is cut to 30000 here.
            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            ' Cell 7 is compared with cell 6 after cell 6 has been bounded, so the row ends with
            ' cell 7 at or below cell 6, and cell 6 at or below cell 5. Example: 30000 in cell 5,
            ' 40000 in cell 6 and 35000 in cell 7 end as 30000 and 30000.
            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value

        Next
        ' Runs only after every row has passed, since each check above exits the handler.
        ShowMsg80CCD1_ShowHide80TTA_B(1)
        ' Hidden only when every row is accepted. Any exit above leaves the panel open so the grid
        ' can be corrected.
        PnlChapterVIAOthers.Visible = False

        'Added to avoid values entered directly
        For i = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' The total is rebuilt from the grid rather than from text typed into TxtFld9II. An
            ' empty deductible cell counts as 0.
            VIATotGross += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value))
        Next
        ' Empty boxes become "0" so the CDbl calls below do not throw on an empty string.
        If TxtRebate.Text = "" Then TxtRebate.Text = "0"
        ' txtAftRebate and TxtSurcharge get the same default. A box that holds spaces or other
        ' non-numeric text is not replaced, so CDbl would throw on it in the rounding branch.
        If txtAftRebate.Text = "" Then txtAftRebate.Text = "0"
        If TxtSurcharge.Text = "" Then TxtSurcharge.Text = "0"
        ' The "0" defaults above are written in both branches. So after a successful click, empty
        ' rebate and surcharge boxes show 0 even when no rounding is done.
        If roundoffsalflag = True Then
            ' Math.Round rounds halves to even by default, so 12500.5 gives 12500 and 12501.5
            ' gives 12502.
            TxtFld9II.Text = Math.Round(VIATotGross, 0)
            ' CDbl reads text that an earlier click may already have rounded. Rounding a whole
            ' number again leaves it unchanged, so repeated clicks give the same text.
            TxtRebate.Text = Math.Round(CDbl(TxtRebate.Text), 0)
            txtAftRebate.Text = Math.Round(CDbl(txtAftRebate.Text), 0)
            TxtSurcharge.Text = Math.Round(CDbl(TxtSurcharge.Text), 0)
        Else
            ' Without the flag, only the total is rounded, to two places. The rebate and surcharge
            ' boxes keep their text unchanged.
            TxtFld9II.Text = Math.Round(VIATotGross, 2)
        End If
        ' Calls Label45_Click directly with BtnOKChapVIA80c as sender to refresh the calculation.
        ' It must come after TxtFld9II is set, so it works on the new total.
        Label45_Click(BtnOKChapVIA80c, New EventArgs)
    End Sub
End Class
