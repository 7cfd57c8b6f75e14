' Checks each row of DgvChapterVIAOthers, limits the amounts entered against it, and then posts a
' rounded total to TxtFld9II when Button11 is clicked. Each row goes through these steps in order:
' an error-text check, a regime check driven by SalaryObject.regime115BAC and gCurrentFinyear, a
' first pass that fills blank cells 6 and 7, a second pass that caps cell 6, a third pass that
' caps cell 7, and then clamps to cell 5 and cell 6. Only a loop that finishes reaches
' ShowMsg80CCD1_ShowHide80TTA_B, the total, whose rounding depends on roundoffsalflag, and
' Label45_Click.
Option Compare Text
Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Checks every row of DgvChapterVIAOthers, fills blank cells 6 and 7, caps them by section and
    ''' financial year, then writes the rounded sum of ColumnDeductibleAmtOther to TxtFld9II and
    ''' hides the panel. Cells are read by index: 3 holds the section text, 5 the amount the caps
    ''' are tested against, and 6 and 7 the two amounts derived from it. Any early Exit Sub leaves
    ''' the panel open and TxtFld9II unchanged, but rows handled before the exit keep their changes.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        'validation inserted on 08 Dec, 2014
        For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            'validate new grid errors 
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ' The three error checks find their cells by column name, while every later step
                ' reads cells by index. Rows are visited in order, so an error in a later row is
                ' found only after the earlier rows have already been filled and capped.
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName,
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                ' Leaving here also skips ShowMsg80CCD1_ShowHide80TTA_B, the total and the
                ' Label45_Click call. The user can correct the grid and click Button11 again, and
                ' that click starts over from row 0, reprocessing the rows that were already
                ' changed.
                Exit Sub
            End If
            ' Same stop for the qualifying column.
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ' All three checks show the same text, so the message does not say which row or
                ' which of the three columns holds the error. For a single row, the gross column
                ' is tested before this one.
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName,
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                ' As with the gross column, TxtFld9II keeps whatever total an earlier complete
                ' click wrote.
                Exit Sub
            End If
            ' Same stop for the deductible column.
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ' Only an empty ErrorText passes. Any other text, even a single space, stops the
                ' method here, because Option Compare Text still treats " " and "" as different.
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName,
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                ' Past this exit, the row has no error text in any of the three named amount
                ' columns, and its values are processed.
                Exit Sub
            End If

            ' A row with no section, or with nothing in cell 5, skips every later step in this
            ' iteration. Its cells 6 and 7 stay as entered, and the total at the end still adds
            ' its ColumnDeductibleAmtOther value, or 0 if that is blank.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then
                ' IsDBNull is True only for DBNull.Value. A cell whose Value is Nothing is
                ' therefore not treated as blank here, and its row goes on to the later steps.
                Continue For
            Else
                ' After this check, cells 3 and 5 both hold a value for the rest of the iteration.
                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = True Then
                    ' Only DBNull counts as blank. A cell 5 holding 0 passes, and every branch
                    ' below then leaves 0 in blank cells 6 and 7. For 80CCG, for example, half of
                    ' 0 is 0.
                    Continue For
                Else

                    ' The new-regime rule applies only from financial year 2020 on. Option Compare
                    ' Text makes the <> tests below ignore letter case, but spacing and
                    ' punctuation must match the grid text exactly.
                    If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then

                        ' From 2023 three section texts are accepted, and any other section stops
                        ' the whole check. `gCurrentFinyear >= 2023 = True` evaluates left to
                        ' right as (gCurrentFinyear >= 2023) = True.
                        If gCurrentFinyear >= 2023 = True And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Deduction under section 80CCH (Agnipath Scheme)" And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)" Then
                            ' A row is rejected only when cell 3 differs from all three accepted
                            ' texts. None of those texts matches a Case label in the Select Case
                            ' below, so they all fall to Case Else. Under this regime from 2020, a
                            ' row that passes therefore gets no section cap, only the clamps to
                            ' cell 5 and cell 6.
                            ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName,
                                         MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            ' Triggers the BtnOpenSectionOthers click before leaving. The panel is
                            ' not hidden and TxtFld9II keeps its old value.
                            BtnOpenSectionOthers.PerformClick()
                            ' The check runs inside the row loop, so rows after the rejected one
                            ' are not examined on this click.
                            Exit Sub
                        End If
                        ' Before 2023 only the 80CCD(2) text passes.
                        If gCurrentFinyear < 2023 = True And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" Then
                            ' For 2020, 2021 and 2022, the two 80CCH texts fail this test and show
                            ' the same message. The test `gCurrentFinyear < 2023 = True` groups as
                            ' (gCurrentFinyear < 2023) = True.
                            ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName,
                                         MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            ' For any one year, exactly one of the two year tests can be true, so
                            ' a row causes at most one message and one PerformClick before the
                            ' exit.
                            BtnOpenSectionOthers.PerformClick()
                            Exit Sub
                        End If

                    End If

                    ' First pass. Over the cap, cells 6 and 7 get the cap only when they are
                    ' blank, so a value already typed there survives until the later passes cap
                    ' it. Under the cap, most sections fill only blank cells from cell 5. The
                    ' exceptions are 80EEA, 80EEB, 80GGC and 80GGA, which overwrite cells 6
                    ' and 7 even when they already hold a value. Matching is on the whole text,
                    ' ignoring case, so "...80D" never catches "...80DD" or "...80DDB".
                    Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                        ' 80EEA has a cap of 150000 from 2019. In earlier years all three amount
                        ' cells of the row are zeroed, including cell 5. Example for 2020: cell 5
                        ' = 200000 with blank cells 6 and 7 gives 150000 in both, while cell 5 =
                        ' 90000 gives 90000 in both, replacing any typed value.
                        Case "Deduction under section 80EEA"
                            ' Every Select Case on gCurrentFinyear compares it as a number. Case
                            ' Is >= 2019 takes 2019 and every later year, so any year past the
                            ' last boundary gets the latest cap.
                            Select Case gCurrentFinyear
                                Case Is >= 2019
                                    ' CDbl throws if cell 5 holds text that cannot be read as a
                                    ' number. The DBNull check above rules out only the empty
                                    ' case.
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 150000 Then
                                        ' Example for 2021: cell 5 = 200000 with cell 6 typed as
                                        ' 100000. Cell 6 stays 100000 here and in every later
                                        ' step, because a typed value below the cap is only ever
                                        ' lowered, never raised.
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            ' The cap is stored as an Integer constant, while
                                            ' other branches store a Double or the raw cell 5
                                            ' object. The CDbl calls in later steps read all of
                                            ' these as the same number.
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                                        End If

                                        ' In the example above with a blank cell 7, cell 7 gets
                                        ' 150000 here. The third pass leaves it alone, and the
                                        ' final clamp to cell 6 then lowers it to 100000.
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                                        End If

                                    Else
                                        ' The raw object in cell 5 is copied, not a converted
                                        ' number, so cells 6 and 7 end with the same value and
                                        ' type as cell 5. Example for 2020: cell 5 = 90000 with
                                        ' cell 6 typed as 50000 gives 90000.
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                ' Zeroing cell 5 as well means the final clamps and the total see
                                ' 0 for this row.
                                Case Else
                                    ' Cell 5 is overwritten too, so the amount typed for this row
                                    ' is removed from the grid itself, not just kept out of cells
                                    ' 6 and 7. The second and third passes write the same zeros
                                    ' again.
                                    DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            End Select

                        ' 80EEB follows the same rule and the same 150000 cap as 80EEA.
                        Case "Deduction under section 80EEB"
                            ' The 80EEB block is a line-for-line copy of the 80EEA block. A change
                            ' to either cap or boundary year has to be made in both blocks, in all
                            ' three passes.
                            Select Case gCurrentFinyear
                                Case Is >= 2019
                                    ' Example for 2019: cell 5 = 150000 is not over the cap, so it
                                    ' takes the copy branch and both cells get 150000 either way.
                                    ' A cell 5 of 150001 takes the cap branch instead.
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 150000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                                        End If

                                    Else
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                ' For 2018 and earlier, the 80EEB row is zeroed the same way as
                                ' 80EEA, including cell 5.
                                Case Else
                                    DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            End Select
                        ' 80GGC from 2018 has no cap. Cells 6 and 7 always become Val(cell 5),
                        ' replacing any typed value.
                        Case "Deduction under section 80GGC"
                            ' 80GGC and 80GGA use Val where the other sections use CDbl, so text
                            ' in cell 5 cannot raise an error within this branch.
                            Select Case gCurrentFinyear
                                Case Is >= 2018
                                    ' Val reads only the leading number and gives 0 when there is
                                    ' none, where CDbl would throw. Text with no leading number
                                    ' therefore ends as 0 in both cells.
                                    If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                        ' For a cell 5 equal to 0, the zero branch and the copy
                                        ' branch give the same number. The split only decides
                                        ' whether an Integer 0 or a Double is stored.
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                                    Else
                                        ' Val returns a Double, so these cells hold a converted
                                        ' number rather than the raw cell 5 object that most other
                                        ' sections copy.
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                    End If
                                ' Every year before 2018 zeroes the 80GGC row, cell 5 included.
                                Case Else
                                    DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            End Select


                        ' 80GGA gets the same uncapped copy as 80GGC, from 2012 on. Earlier years
                        ' zero the row.
                        Case "Deduction under section 80GGA"
                            ' 80GGA starts at 2012 where 80GGC starts at 2018. Otherwise the two
                            ' blocks match in all three passes.
                            Select Case gCurrentFinyear
                                Case Is >= 2012
                                    If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                                    Else
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                    End If
                                Case Else
                                    DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            End Select

                        ' 80EE is capped at 50000 from 2016 and at 100000 before that. Under the
                        ' cap the copy goes through CDbl, so cells 6 and 7 receive a Double rather
                        ' than the raw value of cell 5.
                        Case "Deduction under section 80EE"
                            Select Case gCurrentFinyear
                                Case Is >= 2016
                                    ' Example for 2017: cell 5 = 60000 with blank cells gives
                                    ' 50000 in both. For 2015, the same input is under the 100000
                                    ' cap and gives 60000.
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 50000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                                        End If

                                    Else
                                        ' Unlike 80EEA, this under-cap branch keeps a typed value.
                                        ' For 2017 with cell 5 = 40000 and cell 6 typed as 30000,
                                        ' cell 6 stays 30000.
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                    End If
                                ' This Case Else covers every year before 2016, with no lower
                                ' bound.
                                Case Else
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                                        End If

                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                    End If
                            End Select

                        ' 80DDB is capped at 100000 from 2018 and at 80000 for 2015 to 2017. Years
                        ' before 2015 match no branch here, so blank cells are filled later from
                        ' cell 5 and no cap applies.
                        Case "Deduction under section 80DDB"
                            Select Case gCurrentFinyear
                                Case Is >= 2018
                                    ' Example for 2018: cell 5 = 120000 gives 100000. A cell 5 of
                                    ' exactly 100000 goes through the copy branch and also gives
                                    ' 100000.
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            ' Only a blank cell is filled here. A typed cell 6
                                            ' above cell 5 stays as typed until the final clamp
                                            ' lowers it to cell 5.
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If
                                    End If
                                ' 2018 onward is caught by the branch above, so this list needs
                                ' only the three years in between.
                                Case 2015, 2016, 2017
                                    ' Example for 2016: cell 5 = 95000 with blank cells gives
                                    ' 80000 in both, while 70000 is copied unchanged.
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 80000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 80000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 80000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If
                                    End If
                            End Select

                        ' 80CCG has a 25000 cap in every year, with no year check. When cell 5 is
                        ' 50000 or less, blank cells get half of cell 5, so 20000 gives 10000.
                        ' Above 50000, blank cells get 25000.
                        Case "Deduction under section 80CCG"
                            ' At cell 5 = 50000, the halving gives 25000, the same as the cap. The
                            ' two branches meet there, so no cell 5 leads to more than 25000 in a
                            ' blank cell.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 50000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 25000
                                End If

                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = 25000
                                End If
                            Else
                                ' Only blank cells are halved. For cell 5 = 30000 with cell 6
                                ' typed as 40000, cell 6 is not halved. The second pass caps it to
                                ' 25000, and the clamp to cell 5 leaves it at 25000.
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                    ' The halving is done on a Double, so an odd amount leaves a
                                    ' fraction: 30001 gives 15000.5. The total is rounded only at
                                    ' the end.
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) / 2
                                End If

                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                    ' Cell 7 is halved from cell 5, not from cell 6, so when both
                                    ' start blank they get the same half.
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) / 2
                                End If


                            End If

                        ' 80CCF has a 20000 cap in every year, with no year check.
                        Case "Deduction under section 80CCF"
                            ' Example: cell 5 = 35000 gives 20000 in blank cells, in any year. A
                            ' cell 5 of 15000 is copied.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 20000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 20000
                                End If

                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = 20000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                End If

                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                End If
                            End If

                        ' 80D caps are 100000 from 2018, 60000 for 2015 to 2017, and 40000 for any
                        ' earlier year. Example for 2016: cell 5 = 75000 with blank cells 6 and 7
                        ' gives 60000 in both.
                        Case "Deduction under section 80D"
                            ' Example for 2018: cell 5 = 75000 is under the 100000 cap and is
                            ' copied unchanged, while 110000 gives 100000.
                            Select Case gCurrentFinyear
                                Case Is >= 2018
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If
                                    End If
                                ' This Case list matches only the exact values 2015, 2016 and
                                ' 2017.
                                Case 2015, 2016, 2017
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 60000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If
                                    End If
                                ' Only years before 2015 reach this Case Else, since the two
                                ' branches above catch 2015 and later. Example for 2014: cell 5 =
                                ' 45000 with blank cells gives 40000.
                                Case Else
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 40000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 40000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 40000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If
                                    End If

                            End Select

                        ' 80DD is capped at 125000 from 2015 and at 100000 before that.
                        Case "Deduction under section 80DD"
                            ' Example for 2016: cell 5 = 130000 gives 125000 in blank cells. For
                            ' 2014, the same input gives 100000.
                            Select Case gCurrentFinyear
                                Case Is >= 2015
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 125000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If
                                    End If

                                ' This Case Else covers every year before 2015.
                                Case Else
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If
                                    End If

                            End Select
                        ' 80GG is capped at 60000 from 2016 and at 24000 before that.
                        Case "Deduction under section 80GG"

                            ' Example for 2016: cell 5 = 72000 gives 60000 in blank cells. For
                            ' 2015, the same input gives 24000.
                            Select Case gCurrentFinyear
                                Case Is >= 2016
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 60000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                                        End If

                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                    End If
                                ' Every year before 2016 gets the 24000 cap.
                                Case Else
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 24000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 24000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 24000
                                        End If

                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                    End If
                            End Select

                        ' 80CCD(1B) has a 50000 cap in every year.
                        Case "Deduction under section 80CCD(1B)"
                            ' Example: cell 5 = 55000 gives 50000 in blank cells in any year,
                            ' while 45000 is copied.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 50000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                                End If

                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                                End If

                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                End If

                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                End If

                            End If


                        ' 80U uses the same caps as 80DD.
                        Case "Deduction under section 80U"
                            ' 80U repeats the 80DD thresholds in a block of its own, so changing
                            ' one section's cap does not change the other's.
                            Select Case gCurrentFinyear
                                Case Is >= 2015
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 125000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If
                                    End If
                                ' Every year before 2015 gets 100000 for 80U.
                                Case Else
                                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If

                                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                        End If
                                    End If
                            End Select

                        ' Sections not listed get no cap in any pass. Blank cells copy cell 5, and
                        ' anything typed stays, limited only by the final clamp to cell 5.
                        Case Else
                            ' The three texts the regime check accepts land here. So does any
                            ' section text that differs from the listed labels by more than letter
                            ' case, such as an extra space. Example: cell 5 = 40000 with blank
                            ' cells gives 40000 in both.
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                End If

            End If

            ' Covers 80DDB before 2015, whose branches write nothing, and any other row where cell
            ' 6 is still blank. This keeps the CDbl calls in the second pass from reading DBNull.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            End If

            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then
                Exit Sub
            Else

                ' Second pass: caps cell 6 again using the same section and year table. This
                ' matters where the first pass kept a typed cell 6. For 80EEA in 2020 with cell 5
                ' = 200000 and cell 6 typed as 180000, cell 6 becomes 150000 here. For capped
                ' sections, cell 7 is left alone in this pass.
                Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                    ' The second pass uses the same year boundaries as the first. For 80EEA from
                    ' 2019, only a cell 6 above 150000 is changed.
                    Case "Deduction under section 80EEA"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                ' Cell 6 is already filled at this point, so CDbl fails here only
                                ' on non-numeric text.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 150000 Then
                                    ' Example for 2020: cell 6 typed as 160000 becomes 150000.
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                                End If

                            ' For 2018 and earlier, the row is zeroed again, matching what the
                            ' first pass already wrote.
                            Case Else
                                DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0

                        End Select

                    Case "Deduction under section 80EEB"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                ' Example for 2022: a 80EEB cell 6 typed as 175000 becomes 150000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 150000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                                End If
                            Case Else
                                DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        End Select
                    ' 80GGC and 80GGA reset cell 6 to Val(cell 5) again, so a typed amount in cell
                    ' 6 never survives for these two sections.
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' From 2018, cell 6 always becomes Val(cell 5). For cell 5 = 2500
                                ' with cell 6 typed as 3000, cell 6 ends at 2500.
                                If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                Else
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                End If
                            Case Else
                                DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        End Select


                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' 80GGA follows the same reset from 2012. Cell 5 = 1200 gives cell
                                ' 6 = 1200, whatever was typed.
                                If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                Else
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                End If
                            Case Else
                                DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        End Select

                    ' Same 50000 / 100000 split by year as in the first pass.
                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                ' Example for 2016: cell 6 typed as 55000 becomes 50000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 50000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                                End If
                            Case Else
                                ' Before 2016, cell 6 typed as 110000 becomes 100000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                End If
                        End Select
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Example for 2019: cell 6 typed as 105000 becomes 100000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                End If
                            Case 2015, 2016, 2017
                                ' Example for 2017: cell 6 typed as 90000 becomes 80000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 80000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 80000
                                End If
                            ' 80DDB before 2015 stays uncapped in this pass too.
                            Case Else
                        End Select

                    ' 80CCG is capped at 25000 with no year check. A halved value from the first
                    ' pass is already below the cap and stays as it is.
                    Case "Deduction under section 80CCG"
                        ' Example: cell 6 typed as 30000 becomes 25000.
                        If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 25000 Then
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 25000
                        End If

                    Case "Deduction under section 80CCF"
                        ' Example: cell 6 typed as 22000 becomes 20000.
                        If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 20000 Then
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 20000
                        End If


                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Example for 2020: cell 6 typed as 120000 becomes 100000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                End If
                            Case 2015, 2016, 2017
                                ' Example for 2015: cell 6 typed as 65000 becomes 60000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 60000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                End If
                            Case Else
                                ' Example for 2013: cell 6 typed as 45000 becomes 40000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 40000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 40000
                                End If
                        End Select

                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                ' Example for 2018: cell 6 typed as 130000 becomes 125000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 125000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                End If
                            Case Else
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                End If
                        End Select

                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                ' Example for 2017: cell 6 typed as 65000 becomes 60000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 60000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                End If
                            Case Else
                                ' Example for 2014: cell 6 typed as 30000 becomes 24000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 24000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 24000
                                End If
                        End Select

                    Case "Deduction under section 80CCD(1B)"
                        ' Example: cell 6 typed as 52000 becomes 50000, in any year.
                        If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 50000 Then
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                        End If


                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                ' Example for 2016: cell 6 typed as 140000 becomes 125000.
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 125000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                End If

                            Case Else
                                If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                End If
                        End Select
                End Select
            End If


            ' A blank cell 7 takes the already capped cell 6, so by default cell 7 equals cell 6
            ' after capping.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            End If

            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then
                Continue For ' when amount enetred but no section selected
            End If

            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            End If

            ' Third pass: caps cell 7 using the same section and year table, for values the first
            ' pass kept. For 80GGC and 80GGA, cell 7 is set from cell 5, not from cell 6. Each
            ' pass holds its own copy of the limits, so a changed limit has to be changed in all
            ' three passes.
            Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            ' Cell 7 is filled by this point, so the CDbl calls in this pass read
                            ' a value. Example for 2020: cell 7 typed as 170000 becomes 150000,
                            ' and the clamp to cell 6 may lower it further.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                            End If
                        ' For 2018 and earlier, the 80EEA row is zeroed for the third time.
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select

                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                ' From 2018 any typed cell 7 for 80GGC is replaced by Val(cell 5).
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' Cell 6 was set from the same Val(cell 5) in the second pass, so
                            ' cells 6 and 7 hold the same number after this pass.
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select

                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            ' Example for 2015: cell 5 = 800 gives cell 7 = 800, replacing any
                            ' typed value.
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select

                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            ' Example for 2016: cell 7 typed as 52000 becomes 50000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 50000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                    End Select
                ' 80DDB caps for cell 7 are 100000 from 2018 and 80000 for 2015 to 2017.
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' Example for 2018: cell 7 typed as 110000 becomes 100000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            ' Example for 2016: cell 7 typed as 85000 becomes 80000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 80000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 80000
                            End If
                        ' 80DDB before 2015 stays uncapped here as well.
                        Case Else
                    End Select

                ' 80CCG is capped at 25000 for cell 7, again with no year check.
                Case "Deduction under section 80CCG"
                    ' A cell 7 halved in the first pass is already at or below 25000. For cell 5 =
                    ' 40000, cell 7 holds 20000 and is not changed here.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 25000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 25000
                    End If

                Case "Deduction under section 80CCF"
                    ' Example: cell 7 typed as 25000 becomes 20000.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 20000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 20000
                    End If

                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' Example for 2019: cell 7 typed as 110000 becomes 100000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            ' Example for 2017: cell 7 typed as 62000 becomes 60000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            End If
                        Case Else
                            ' Example for 2012: cell 7 typed as 41000 becomes 40000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 40000
                            End If
                    End Select

                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            ' Example for 2015: cell 7 typed as 126000 becomes 125000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                    End Select

                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            ' Example for 2018: cell 7 typed as 61000 becomes 60000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 24000
                            End If
                    End Select

                Case "Deduction under section 80CCD(1B)"
                    ' Example: cell 7 typed as 60000 becomes 50000, in any year.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 50000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                    End If

                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            ' Example for 2021: cell 7 typed as 150000 becomes 125000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                    End Select
            End Select
            ' These last fills ensure the two CDbl comparisons below never read DBNull.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then
                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            End If
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then
                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            End If


            ' Cell 6 may never exceed cell 5, whether it was typed or capped. For 80D in 2019,
            ' cell 5 = 30000 with cell 6 typed as 35000 ends at 30000. This is the only limit on
            ' sections that have no cap.
            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) Then
                ' The raw cell 5 object is copied, not its Double. Example for a section with no
                ' cap: cell 5 = 40000 with cell 6 typed as 45000 ends at 40000.
                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            End If


            ' Cell 7 may never exceed cell 6. A capped value below cell 6 is left as it is.
            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                ' This clamp runs after cell 6 has been clamped, so cell 7 is measured against the
                ' final cell 6. Example: cell 5 = 40000, cell 6 typed as 45000 and cell 7 typed as
                ' 42000. Cell 6 becomes 40000, then cell 7 becomes 40000. Checked before the cell
                ' 6 clamp, 42000 would have passed against 45000.
                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value


            End If
        Next i

        ' Runs only after every row has passed, and before the panel is hidden.
        ShowMsg80CCD1_ShowHide80TTA_B(1)
        ' The panel is hidden after the helper call. For an empty grid, the row loop never runs,
        ' the panel still hides, and the total below is 0.
        PnlChapterVIAOthers.Visible = False
        ' The sum is taken by column name, not by cell index.
        Dim deducQAmt As Double = 0

        ' This loop covers every row, including rows that were skipped by Continue For above. The
        ' ColumnDeductibleAmtOther value of such a row is added as it stands.
        For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            deducQAmt += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value))
        Next
        ' Math.Round defaults to banker's rounding, so 1234.5 becomes 1234 and 1235.5 becomes
        ' 1236. The Double is turned into text using the current culture.
        If roundoffsalflag = True Then
            ' Example: a sum of 3500.7 is shown as 3501.
            TxtFld9II.Text = Math.Round(deducQAmt, 0)
        Else
            ' Example: a sum of 3500.456 is shown as 3500.46.
            TxtFld9II.Text = Math.Round(deducQAmt, 2)
        End If


        ' Calls the Label45 click handler directly, passing BtnOKChapVIA80c as sender. TxtFld9II
        ' already holds the new total by then.
        Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
    End Sub
End Class
