' Recomputes every row of the DgvChapterVIAOthers grid when Button11 is clicked, then hides
' PnlChapterVIAOthers and writes the summed deductible amount into TxtFld9II. For each row the
' handler aborts on any cell error text and skips rows with no deduction name in cell 3 or no
' value in cell 5. It then runs three passes keyed on that name and on gCurrentFinyear: the first
' fills blank cells 6 and 7 from cell 5 up to a per-section ceiling, the second caps cell 6, and
' the third caps cell 7. A final clamp keeps cell 7 at or below cell 6 and cell 6 at or below cell
' 5. The grid itself carries the state between passes and into the total, and Option Compare Text
' makes every section-name match below case-insensitive.
Option Compare Text
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2013Revised
    Inherits RadForm

    ''' <summary>
    ''' The validation, the three passes and the clamps all run inside one loop. An error found on
    ''' row k therefore leaves rows 0 to k-1 already rewritten, while the panel stays visible and
    ''' TxtFld9II keeps its old value.
    ''' </summary>
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        ' Starts at 0 and is filled only after the loop, from the column named
        ' ColumnDeductibleAmtOther.
        Dim TotalDeductible As Double
        ' The order of steps inside this body matters. Each pass reads cells that the pass before
        ' it may have filled or lowered, so moving a pass changes the amounts it sees.
        For k As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' A non-empty ErrorText on any of the three named amount columns ends the whole
            ' handler, not just this row. The user must clear every cell error before a total is
            ' produced.
            If DgvChapterVIAOthers.Rows(k).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If DgvChapterVIAOthers.Rows(k).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            If DgvChapterVIAOthers.Rows(k).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' A row with no name in cell 3 cannot be matched to a ceiling, so it is left as is. It
            ' still adds its existing deductible value to the total after the loop.
            If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(3).Value) = True Then
                Continue For
            End If
            ' A row whose cell 5 is DBNull is also skipped untouched. Every later CDbl or Val call
            ' on cell 5 depends on this check having passed.
            If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(5).Value) = True Then
                Continue For
            End If


            ' The assignment from the cell's Object value relies on implicit conversion to String.
            Dim cmbOther As String = DgvChapterVIAOthers.Rows(k).Cells(3).Value
            ' First pass. For most sections a blank cell 6 or 7 takes the lesser of cell 5 and
            ' that section's ceiling for the year, while a typed value is kept for the later
            ' passes to cap. Names not listed here, 80TTB included, fall to Case Else.
            Select Case cmbOther
                Case "Deduction under section 80GGC"
                    ' For 80GGC only the year matters. From 2018 on, cells 6 and 7 are
                    ' overwritten, not merely filled, with Val of cell 5. Before 2018 all three
                    ' amounts are forced to 0.
                    Select Case gCurrentFinyear

                        Case Is >= 2018
                            ' Val returns 0 for text that does not start with a number, so such a
                            ' cell 5 gives 0 rather than an exception. Example: year 2019 with
                            ' cell 5 of 15000 sets both cells to 15000, even if smaller amounts
                            ' had been typed.
                            If Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 0

                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value)

                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value)
                            End If
                        Case Else
                            ' Cell 5 is zeroed as well, so before 2018 an 80GGC row contributes 0
                            ' to the total whatever the user entered.
                            DgvChapterVIAOthers.Rows(k).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = 0
                    End Select

                Case "Deduction under section 80GGA"

                    ' Same rule as 80GGC with an earlier threshold. From 2012 on, cells 6 and 7
                    ' mirror Val of cell 5, and for earlier years all three cells become 0.
                    Select Case gCurrentFinyear

                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 0

                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value)

                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(k).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = 0
                    End Select

                Case "Deduction under section 80EE"
                    ' 80EE has no year gate. Above 100000, only blank cells receive 100000, so a
                    ' typed value survives until the later passes cap it. CDbl here throws on
                    ' non-numeric text in cell 5, unlike the Val calls used for 80GGC and 80GGA.
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 100000 Then

                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = 100000
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = 100000
                        End If

                    Else

                        ' At or below 100000 both cells are overwritten with cell 5, so an edited
                        ' 80EE amount never survives this pass. Example: cell 5 of 80000 with
                        ' 90000 typed in cell 6 resets cell 6 to 80000.
                        DgvChapterVIAOthers.Rows(k).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value)
                        DgvChapterVIAOthers.Rows(k).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value)
                    End If

                Case "Deduction under section 80DDB"
                    ' The 80DDB ceiling is 100000 from 2018 and 80000 for 2015 to 2017. Below the
                    ' ceiling, a blank cell copies cell 5's value directly, without CDbl.
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 100000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 100000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If

                            End If

                        ' Example: year 2016 with cell 5 of 95000 and both cells blank fills 80000
                        ' into cells 6 and 7.
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 80000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 80000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 80000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                            End If


                        ' Before 2015 this pass leaves 80DDB cells unchanged. Blanks are filled
                        ' from cell 5 right after this Select Case, and neither later pass caps
                        ' 80DDB for those years.
                        Case Else
                    End Select
                ' Under 80CCG, above 50000 blank cells get 25000, and otherwise blank cells get
                ' half the gross. Example: gross 20000 fills 10000, while gross 60000 fills 25000.
                ' Typed amounts are kept here and capped at 25000 in the later passes.
                Case "Deduction under section 80CCG"
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 50000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = 25000
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = 25000
                        End If

                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                            ' The half is taken on the Double from CDbl, so an odd amount keeps
                            ' its fraction. Example: cell 5 of 15001 fills 7500.5.
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) / 2
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) / 2
                        End If
                    End If
                Case "Deduction under section 80CCF"
                    ' 80CCF uses a single 20000 ceiling for every year. A blank cell takes the
                    ' lesser of cell 5 and 20000.
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 20000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = 20000
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = 20000
                        End If
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                        End If
                    End If

                Case "Deduction under section 80D"
                    ' 80D has three year bands: 100000 from 2018, 60000 for 2015 to 2017, and
                    ' 40000 otherwise. Example: year 2016, cell 5 of 75000, cell 6 typed as 70000
                    ' and cell 7 blank. Here cell 6 stays 70000 and cell 7 becomes 60000, and the
                    ' second pass then lowers cell 6 to 60000.
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 100000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 100000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If

                            End If

                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 60000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 60000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                            End If
                        ' Years below 2015 reach this band. Example: year 2013 with cell 5 of
                        ' 50000 and blank cells fills 40000 into both.
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 40000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 40000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 40000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If

                            End If

                    End Select

                Case "Deduction under section 80DD"

                    ' 80DD uses a ceiling of 125000 from 2015 on and 100000 before.
                    Select Case gCurrentFinyear


                        Case Is >= 2015
                            ' Example: year 2016 with cell 5 of 150000 fills 125000. The same
                            ' amount in year 2013 goes to Case Else and fills 100000.
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 125000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 125000
                                End If
                            Else

                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                            End If

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 100000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 100000
                                End If

                            Else

                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                            End If
                    End Select

                Case "Deduction under section 80GG"

                    ' 80GG uses a ceiling of 60000 from 2016 on and 24000 for earlier years.
                    Select Case gCurrentFinyear

                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 60000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 60000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                            End If
                        Case Else

                            ' Example: year 2014 with cell 5 of 30000 and blank cells fills 24000
                            ' into both.
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 24000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 24000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 24000
                                End If
                            Else

                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                            End If


                    End Select

                Case "Deduction under section 80CCD(1B)"
                    ' 80CCD(1B) has a single 50000 ceiling with no year gate.
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 50000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = 50000
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = 50000
                        End If
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                        End If
                    End If

                Case "Deduction under section 80U"
                    ' 80U uses the same year bands and ceilings as 80DD: 125000 from 2015 and
                    ' 100000 before.
                    Select Case gCurrentFinyear

                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 125000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 125000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = 100000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = 100000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                                    DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                                End If
                            End If
                    End Select

                ' Any other name fills blank cells 6 and 7 with cell 5 unchanged. For 80TTB this
                ' means no cap yet, because its 50000 limit is applied only in the second and
                ' third passes.
                Case Else
                    If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                        DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                    End If
                    If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                        DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
                    End If

            End Select

            ' Fallback for branches that leave cell 6 blank, such as 80DDB before 2015. It ensures
            ' the CDbl reads of cell 6 in the second pass see a value.
            If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
            End If
            If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(3).Value) Then
                Exit Sub
            End If

            ' Second pass: cap cell 6 with the same sections and year bands as the first pass.
            ' Unlike the first pass, this one also lowers values the user typed.
            Dim cmbOther2 As String = DgvChapterVIAOthers.Rows(k).Cells(3).Value
            Select Case cmbOther2
                ' From 2018 a cell 6 above 50000 becomes 50000, and earlier years get no cap.
                ' Example: year 2019 with cell 5 of 70000 and blank cells gets 70000 from the
                ' first pass, lowered to 50000 here.
                Case "Deduction under section 80TTB"
                    Select Case gCurrentFinyear

                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 50000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 50000
                            End If
                        Case Else
                    End Select

                ' 80GGC and 80GGA repeat their first-pass rule for cell 6. Cell 6 is set back to
                ' cell 5 even if it was edited, and older years zero all three cells again.
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018

                            If Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value) = 0 Then

                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 0
                            Else

                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(k).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = 0

                    End Select

                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear

                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value) = 0 Then

                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 0
                            Else

                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(k).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = 0

                    End Select

                ' The remaining cases only cap. A cell 6 above the ceiling drops to it and a
                ' smaller value stays, so the result is the lesser of cell 6 and the ceiling.
                Case "Deduction under section 80EE"
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 100000 Then
                        DgvChapterVIAOthers.Rows(k).Cells(6).Value = 100000
                    End If

                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 100000
                            End If
                        ' For 2015 to 2017 the 80DDB cap is 80000, and before 2015 nothing is
                        ' capped, matching the first pass.
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 80000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 80000
                            End If
                        Case Else
                    End Select

                ' Example: a typed 30000 in cell 6 becomes 25000 here, while a half-of-cell-5 fill
                ' such as 10000 is unchanged.
                Case "Deduction under section 80CCG"
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 25000 Then
                        DgvChapterVIAOthers.Rows(k).Cells(6).Value = 25000
                    End If

                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 20000 Then
                        DgvChapterVIAOthers.Rows(k).Cells(6).Value = 20000
                    End If
                ' Each pass holds its own copy of these ceilings. Changing a limit for a section
                ' means editing it in all three passes, or the passes will disagree.
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 60000

                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 40000
                            End If

                    End Select

                ' 80DD caps at 125000 from 2015 and 100000 before, the same as its fill step.
                Case "Deduction under section 80DD"

                    Select Case gCurrentFinyear


                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 125000
                            End If

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 100000
                            End If

                    End Select

                Case "Deduction under section 80GG"

                    Select Case gCurrentFinyear

                        ' Example: year 2017 with cell 6 of 72000 lowers it to 60000. Year 2015
                        ' falls to Case Else and would lower it to 24000.
                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 60000
                            End If
                        Case Else

                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 24000 Then

                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 24000
                            End If

                    End Select

                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 50000 Then
                        DgvChapterVIAOthers.Rows(k).Cells(6).Value = 50000
                    End If
                ' 80U caps at 125000 from 2015 and 100000 before, the same as 80DD.
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear


                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 125000
                            End If


                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(6).Value = 100000
                            End If

                    End Select
            End Select

            ' A blank cell 7 is seeded from the already-capped cell 6, so the third pass starts
            ' from a value no higher than cell 6's ceiling.
            If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(6).Value
            End If
            If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(3).Value) Then
                Continue For
            End If
            If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(6).Value
            End If
            ' Third pass: cap cell 7 with the same section and year thresholds. The cap ignores
            ' cell 6; the final clamp below ties the two together.
            Dim ComboValue As String = DgvChapterVIAOthers.Rows(k).Cells(3).Value
            Select Case ComboValue
                Case "Deduction under section 80TTB"
                    Select Case gCurrentFinyear

                        Case Is >= 2018
                            ' From 2018, 80TTB's cell 7 is capped at 50000, matching the cell 6
                            ' cap in the second pass.
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 50000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 50000
                            End If

                        Case Else


                    End Select
                ' For 80GGC and 80GGA, cell 7 is set again to Val of cell 5 from the threshold
                ' year on, overriding any edit. Older years zero the whole row once more.
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value) = 0 Then

                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 0
                            Else

                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(k).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = 0

                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value) = 0 Then

                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 0
                            Else

                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(k).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(k).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(k).Cells(7).Value = 0

                    End Select
                ' Example: cell 5 of 150000 with 120000 typed in cell 7 keeps 120000 through the
                ' first pass, then drops to 100000 here.
                Case "Deduction under section 80EE"
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 100000 Then
                        DgvChapterVIAOthers.Rows(k).Cells(7).Value = 100000
                    End If


                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 100000
                            End If

                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 80000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 80000
                            End If
                        Case Else

                    End Select

                Case "Deduction under section 80CCG"
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 25000 Then
                        DgvChapterVIAOthers.Rows(k).Cells(7).Value = 25000
                    End If
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 20000 Then
                        DgvChapterVIAOthers.Rows(k).Cells(7).Value = 20000
                    End If
                ' Example: year 2013 with cell 7 of 45000 lowers it to 40000, and year 2016 would
                ' lower it to 60000 only if it were above that.
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 60000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 40000
                            End If

                    End Select
                ' 80DD caps cell 7 at 125000 from 2015 and 100000 before.
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear


                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 125000
                            End If

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 100000
                            End If


                    End Select

                ' Example: year 2016 with cell 7 of 80000 lowers it to 60000.
                Case "Deduction under section 80GG"

                    Select Case gCurrentFinyear


                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 60000
                            End If
                        Case Else

                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 24000 Then

                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 24000
                            End If


                    End Select


                ' Example: a typed 65000 in cell 7 becomes 50000.
                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 50000 Then
                        DgvChapterVIAOthers.Rows(k).Cells(7).Value = 50000
                    End If

                ' 80U caps cell 7 at 125000 from 2015 and 100000 before.
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear


                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(k).Cells(7).Value = 100000
                            End If


                    End Select
            End Select
            ' These fallbacks repeat the earlier fills, so the two CDbl comparisons that follow
            ' always read non-blank cells.
            If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
            End If
            If IsDBNull(DgvChapterVIAOthers.Rows(k).Cells(7).Value) Then
                DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(6).Value
            End If
            ' The clamps run in this order on purpose. Cell 6 is lowered to cell 5 first, then
            ' cell 7 to the possibly lowered cell 6; reversing them could leave cell 7 above cell
            ' 6. Example: 80CCG with cell 5 of 20000 and a typed cell 6 of 24000 passes the 25000
            ' cap, then drops to 20000 here.
            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(k).Cells(5).Value) Then
                DgvChapterVIAOthers.Rows(k).Cells(6).Value = DgvChapterVIAOthers.Rows(k).Cells(5).Value
            End If
            ' Example: cell 6 of 20000 and cell 7 of 25000 sets cell 7 to 20000, while equal
            ' values are left alone.
            If CDbl(DgvChapterVIAOthers.Rows(k).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(k).Cells(6).Value) Then
                DgvChapterVIAOthers.Rows(k).Cells(7).Value = DgvChapterVIAOthers.Rows(k).Cells(6).Value
            End If
        Next
        ' This runs only after every row has passed the error checks, and before the panel is
        ' hidden and the total computed.
        ShowMsg80CCD1_ShowHide80TTA_B(1)
        ' The panel is hidden only on this path. An early exit on a cell error leaves it visible.
        PnlChapterVIAOthers.Visible = False
        ' The total reads the column named ColumnDeductibleAmtOther for every row, including rows
        ' skipped above for a missing name or a missing cell 5.
        For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            TotalDeductible += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value))
        Next
        ' roundoffsalflag chooses between a whole-number total and a two-decimal one. Math.Round
        ' without a MidpointRounding argument rounds halves to the nearest even digit, so 12344.5
        ' shows 12344 and 12345.5 shows 12346.
        If roundoffsalflag = True Then
            TxtFld9II.Text = Math.Round(TotalDeductible, 0)
        Else
            ' Example: a total of 1234.565 is rounded to two decimals before the implicit
            ' conversion to text.
            TxtFld9II.Text = Math.Round(TotalDeductible, 2)
        End If

    End Sub
End Class
