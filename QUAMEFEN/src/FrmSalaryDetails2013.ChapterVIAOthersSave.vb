' Bounds each row of the form's other Chapter VI-A deductions grid and posts the grid's deductible
' total to TxtFld9II when Button11 is clicked. The grid cells are the only working state. Values
' that one step writes into cells 5, 6 and 7 are read back by the steps after it, so within a row
' the steps must keep their present order. The handler reads gCurrentFinyear and roundoffsalflag
' but never sets them. It calls ShowMsg80CCD1_ShowHide80TTA_B with 1 before it hides
' PnlChapterVIAOthers.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports Telerik.WinControls

Imports Excel
Imports Telerik.WinControls.Enumerations

Partial Public Class FrmSalaryDetails2013
    Inherits RadForm


    ''' <summary>
    ''' Runs when the other-deductions grid is confirmed. Each row goes through three passes keyed
    ''' on the section name in cell 3 and on gCurrentFinyear. The first fills empty cells 6 and 7
    ''' from cell 5, the second caps cell 6, and the third caps cell 7. Last, neither cell may
    ''' exceed cell 5. Only when every row clears the error check is the panel hidden and the
    ''' rounded sum of deductible amounts written to TxtFld9II.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click

        ' This starts at 0 and is added to only after the row loop ends, so an exit on a grid
        ' error never touches the total.
        Dim dblGrid80GTotal As Double
        ' Rows are visited top to bottom by index, and each row reaches its final values before
        ' the next row is looked at. With zero rows the body never runs, and the total later comes
        ' to 0.
        For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' The error check runs row by row inside the same loop. So when a later row has error
            ' text, the rows above it have already been filled and capped. The method then exits
            ' with the panel still shown and TxtFld9II unchanged.
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ' The handler never sets ErrorText itself, so these checks only see errors left on
                ' the cells before the click. The message box takes sProdName as its title, an OK
                ' button and no owner.
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ' Exiting here keeps every earlier row's changes in the grid. A second click runs
                ' the steps again on those rows and gives the same values: cells that are no
                ' longer DBNull are not refilled, the caps and the clamp only lower, and 80GGC and
                ' 80GGA are recomputed from cell 5.
                Exit Sub
            ElseIf DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ' The outcome is the same whichever of the three columns carries the error: one
                ' message and an immediate exit, with no hint of which cell is at fault.
                Exit Sub
            ElseIf DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ' All three error tests come before the DBNull skips, so a row with error text
                ' blocks the click even when its section name or base amount is blank.
                Exit Sub
            ElseIf IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then
                ' A row with no section name is skipped before any fill or cap, so its amount
                ' cells keep exactly what was typed, blanks included, and no clamp to cell 5 is
                ' applied to it.
                Continue For
            ElseIf IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = True Then
                ' With no base amount in cell 5 there is nothing to copy or compare against, so
                ' this row is skipped as well. This check is what lets every later CType of cell 5
                ' in the row assume a value that is not DBNull.
                Continue For
            Else
                ' Option Compare Text makes this string Select Case ignore case, so "deduction
                ' under section 80d" takes the 80D arm. A name that matches no arm falls to Case
                ' Else and is bounded only by cell 5.
                Select Case CType(DgvChapterVIAOthers.Rows(i).Cells(3).Value, String)

                    ' Each Case string must match the text in cell 3 apart from letter case. Any
                    ' other spacing or spelling sends the row to Case Else, where it gets no
                    ' section cap.
                    Case "Deduction under section 80GGC"
                        ' Every year split in this method reads the same gCurrentFinyear for all
                        ' rows, so a different year between two clicks changes the caps for every
                        ' row at once.
                        Select Case gCurrentFinyear
                            ' Is >= makes the arm open-ended, so every year from 2018 on is
                            ' treated alike. The same holds for each Is >= arm in the three
                            ' passes.
                            Case Is >= 2018
                                ' From 2018, cells 6 and 7 always become Val of cell 5, with no
                                ' cap, in this pass and both later ones, so edits to them never
                                ' survive. Val reads a leading number and gives 0 when there is
                                ' none, where CType to Double would throw.
                                If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                    ' Both branches store the same number: when Val gives 0 the
                                    ' cell gets the Integer 0, and otherwise it gets a Double. For
                                    ' example, a base of 12000 puts 12000 in both cells either
                                    ' way.
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                                Else
                                    ' Val of cell 5 is worked out separately for each cell, and
                                    ' cell 5 does not change in between, so both cells end with
                                    ' the same value.
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                End If
                            ' Any year below 2018 lands here. This rewrites the row's base, so the
                            ' user's cell 5 entry is lost rather than only limited.
                            Case Else
                                ' Before 2018 the section gets nothing. Cell 5 is zeroed as well,
                                ' so the final clamp keeps the row at 0 and it adds nothing to the
                                ' total.
                                DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        End Select

                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            ' From 2012 on, cells 6 and 7 follow cell 5 with no limit. A base of
                            ' 8000 leaves 8000 in both, and the final clamp has nothing to lower.
                            Case Is >= 2012
                                If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                                Else
                                    DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                    DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                End If
                            Case Else
                                ' As with 80GGC, but the cut-off is 2012. Earlier years zero cell
                                ' 5 too, so the row totals 0.
                                DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                        End Select

                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            ' The 80EE limit depends on the year. A base of 70000 fills 50000 from
                            ' 2016, but 70000 before, because 70000 is under the older 100000 cap.
                            Case Is >= 2016
                                ' When cell 5 is over the cap, the first pass fills only cells
                                ' that are still DBNull. A value already typed stays here and is
                                ' capped in the second and third passes.
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 50000 Then
                                    ' Only DBNull counts as blank. A cell that already holds 0 is
                                    ' kept as 0, and the later passes leave it there because 0 is
                                    ' under every cap and every base.
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        ' IsDBNull is False for Nothing, so a cell holding Nothing
                                        ' is never filled here. A later CType to Double reads it
                                        ' as 0.
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                                    End If

                                Else
                                    ' Within the cap, blank cells 6 and 7 take cell 5; values
                                    ' already typed there are kept.
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double)
                                    ' Unlike the Val reads used for 80GGC and 80GGA, CType to
                                    ' Double throws InvalidCastException when cell 5 holds text
                                    ' that is not a number. The exception leaves the handler part
                                    ' way through the rows, after the rows above have already been
                                    ' changed.
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double)
                                End If
                            Case Else
                                ' Before 2016 the 80EE cap is 100000 instead of 50000. Blank
                                ' cells are filled the same way below the cap.
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 100000 Then
                                    ' Example before 2016: a base of 120000 fills 100000, and a
                                    ' base of 90000 fills 90000 through the Else branch.
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double)
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double)
                                End If
                        End Select

                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            ' From 2018 the 80DDB limit is 100000. For example, a base of 120000
                            ' fills 100000 and a base of 60000 fills 60000.
                            Case Is >= 2018
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 100000 Then
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                                    End If
                                Else
                                    ' Within the cap, only empty cells take cell 5. Typed values
                                    ' stay and are bounded later by the cap and by cell 5.
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        ' In this arm the fill below the cap stores the raw cell 5
                                        ' object rather than a converted Double, so the cell takes
                                        ' whatever type cell 5 holds. The later CType to Double
                                        ' reads it as a number either way.
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If
                            ' Case Is >= 2018 is tested first, so this arm holds exactly 2015 to
                            ' 2017. Years before 2015 fall to the empty Case Else.
                            Case 2015, 2016, 2017
                                ' Example for 2016: a base of 95000 fills 80000, and a base of
                                ' 70000 fills 70000.
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 80000 Then
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 80000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 80000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If
                            ' For 80DDB before 2015 nothing is filled or capped in any pass. Cells
                            ' 6 and 7 are filled from cell 5 further down and are bounded only by
                            ' it.
                            Case Else
                        End Select

                    Case "Deduction under section 80CCG"
                        ' No year split here. Only empty cells are filled: with cell 5 above 50000
                        ' they take 25000, otherwise half of cell 5. For example, cell 5 of 60000
                        ' fills 25000 and 20000 fills 10000.
                        If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 50000 Then
                            ' Above a base of 50000, half the base would exceed 25000, so the flat
                            ' 25000 is used. At exactly 50000 the Else branch also gives 25000, so
                            ' the two branches meet at the boundary.
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 25000
                            End If
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 25000
                            End If
                        Else
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                ' The halving applies only when filling an empty cell. The later
                                ' passes cap a typed value at 25000 but do not halve it.
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) / 2
                            End If
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                ' Halving can leave a fraction. A base of 15001 fills 7500.5 in
                                ' each empty cell, and that fraction stays in the grid. Only the
                                ' displayed total at the end is rounded.
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) / 2
                            End If

                        End If

                    Case "Deduction under section 80CCF"
                        ' 80CCF has no year split: 20000 in every year.
                        If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 20000 Then
                            ' Example: a base of 25000 fills 20000, and a base of 12000 fills
                            ' 12000.
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 20000
                            End If
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 20000
                            End If
                        Else
                            ' As in most arms, the raw cell 5 object is copied here below the cap,
                            ' not a Double made from it.
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        End If


                    Case "Deduction under section 80D"
                        ' 80D has three tiers: 100000 from 2018, 60000 for 2015 to 2017, and 40000
                        ' before. Example: cell 5 of 75000 in 2017 fills 60000.
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Example from 2018: a base of 150000 fills 100000, and a base of
                                ' 80000 fills 80000.
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 100000 Then
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If
                            Case 2015, 2016, 2017
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 60000 Then
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If
                            Case Else
                                ' Example before 2015: a base of 45000 fills 40000, and a base of
                                ' 35000 fills 35000.
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 40000 Then
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 40000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 40000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If
                        End Select

                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                ' 80DD allows 125000 from 2015 and 100000 before.
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 125000 Then
                                    ' Example from 2015: a base of 140000 fills 125000.
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If
                            ' Years before 2015 use 100000. A base of 110000 fills 100000 here,
                            ' but it would fill 110000 from 2015 on.
                            Case Else
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 100000 Then
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If
                        End Select

                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            ' 80GG allows 60000 from 2016 and 24000 before. Example: cell 5 of
                            ' 30000 in 2015 fills 24000.
                            Case Is >= 2016
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 60000 Then
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If
                            Case Else
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 24000 Then
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 24000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 24000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If
                        End Select

                    Case "Deduction under section 80CCD(1B)"
                        ' 80CCD(1B) has no year split: 50000 in every year.
                        If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 50000 Then
                            ' Example: a base of 70000 fills 50000, and a base of 30000 fills
                            ' 30000.
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                            End If
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                            End If
                        Else
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        End If

                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            ' 80U uses the same limits as 80DD: 125000 from 2015 and 100000
                            ' before.
                            Case Is >= 2015
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 125000 Then
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If
                            ' Example before 2015: a base of 105000 fills 100000, while the same
                            ' base fills 105000 from 2015 on.
                            Case Else
                                If CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) > 100000 Then
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                                    End If
                                Else
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                    End If
                                End If

                        End Select

                    ' A section not listed above gets no cap. Empty cells copy cell 5, and the
                    ' final clamp is its only bound.
                    Case Else
                        ' This arm also takes a cell 3 that is not DBNull but holds empty or
                        ' unmatched text. Such rows still go through the second and third passes,
                        ' where no arm matches, so only the fills and the final clamp touch them.
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                        End If

                End Select
            End If

            ' This fills cell 6 wherever the first pass left it DBNull, such as 80DDB before 2015.
            ' It has to come before the second pass, because CType of a DBNull to Double throws
            ' InvalidCastException.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            End If

            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then Exit Sub
            ' The second pass caps cell 6 alone, using the same section and year limits as the
            ' first pass. The third pass repeats them for cell 7. A changed limit or year boundary
            ' must be changed in all three passes, or the cells drift apart.
            Select Case CType(DgvChapterVIAOthers.Rows(i).Cells(3).Value, String)
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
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

                ' For each capped section, a value filled by the first pass is already at or below
                ' its cap. So in this pass the checks only lower values that were typed. 80GGC and
                ' 80GGA are the exception, because they are rewritten whatever cell 6 holds.
                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            ' Example for 80EE from 2016: a typed 70000 in cell 6 becomes 50000
                            ' here.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 50000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                            End If
                        Case Else
                            ' Before 2016 the cap is 100000. A typed 130000 becomes 100000, while
                            ' a typed 70000 passes and is bounded only by cell 5 at the end.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                    End Select

                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' 80DDB from 2018 caps at 100000, and 2015 to 2017 at 80000. Earlier
                            ' years fall through with no cap.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            ' Example for 2016: a typed 90000 becomes 80000, and a typed 75000 is
                            ' left for the final clamp.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 80000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 80000
                            End If
                        Case Else

                    End Select

                Case "Deduction under section 80CCG"
                    ' 80CCG caps at 25000 in every year. Cell 6 must not be DBNull here, which the
                    ' fill above ensures.
                    If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 25000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 25000
                    End If

                Case "Deduction under section 80CCF"
                    ' Example: a typed 26000 becomes 20000 in every year.
                    If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 20000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 20000
                    End If

                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                            End If
                        Case Else
                            ' Example before 2015: a typed 50000 becomes 40000, while from 2018
                            ' the same 50000 would pass.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 40000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 40000
                            End If
                    End Select

                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            ' Example from 2015: a typed 130000 becomes 125000. Before 2015 it
                            ' would become 100000.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                            End If
                        Case Else
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                    End Select

                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                            End If
                        Case Else

                            ' Example before 2016: a typed 30000 becomes 24000. From 2016 the same
                            ' 30000 passes, because it is under 60000.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 24000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 24000
                            End If
                    End Select

                Case "Deduction under section 80CCD(1B)"
                    If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 50000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                    End If

                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                            End If
                        Case Else
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                    End Select

            End Select

            ' An empty cell 7 inherits the already-capped cell 6, not cell 5. It must be filled
            ' before the third pass casts it to Double.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            End If

            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then
                Continue For
            End If
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            End If

            ' The third pass caps cell 7 by the same limits as cell 6. For 80GGC and 80GGA it sets
            ' cell 7 from cell 5 again, or zeroes all three cells in the earlier years.
            Select Case CType(DgvChapterVIAOthers.Rows(i).Cells(3).Value, String)

                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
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

                    ' ---- Diff Amt in 80EE ----
                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            ' Cell 7 can be above 50000 here only when it was typed. Any fill it
                            ' received came from the first pass or from cell 6, and both are
                            ' already within the cap.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 50000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                            End If
                        Case Else
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                    End Select

                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            ' Example for 2016: a typed 85000 in cell 7 becomes 80000. The final
                            ' step may still lower it to cell 6.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 80000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 80000
                            End If
                        Case Else

                    End Select

                Case "Deduction under section 80CCG"
                    ' Cell 7 is capped at 25000 but not halved. For example, a base of 30000 with
                    ' cell 6 empty fills 15000 in cell 6. A typed 24000 in cell 7 passes this cap
                    ' and is brought down to 15000 by the comparison with cell 6 at the end.
                    If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 25000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 25000
                    End If

                Case "Deduction under section 80CCF"
                    If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 20000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 20000
                    End If

                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            End If
                        Case Else
                            ' Example before 2015: a typed 45000 in cell 7 becomes 40000.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 40000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 40000
                            End If
                    End Select

                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            End If
                        Case Else
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                    End Select

                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            End If
                        Case Else

                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 24000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 24000
                            End If
                    End Select

                Case "Deduction under section 80CCD(1B)"
                    If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 50000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                    End If

                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            ' Example from 2015: a typed 140000 becomes 125000. The last two
                            ' comparisons may then lower it further, to cell 5 through cell 6.
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            End If
                        Case Else
                            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                    End Select

            End Select


            ' This repeats the fill after the third pass so that both Double casts below see a
            ' value rather than DBNull.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            End If
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then
                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            End If
            ' Last bound: neither cell 6 nor cell 7 may exceed cell 5, so each ends at the least
            ' of the typed value, the section cap and cell 5. Example for 80D in 2016: cell 5 is
            ' 30000 and cell 6 is typed as 45000. The 60000 cap leaves 45000, and this makes it
            ' 30000. With cell 5 at 75000 and cell 6 empty, the first pass puts 60000 and this
            ' leaves it.
            If CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) > CType(DgvChapterVIAOthers.Rows(i).Cells(5).Value, Double) Then
                ' Cell 6 takes cell 5's own object here. The comparison below therefore reads the
                ' same number from cell 6 that was just checked against cell 5.
                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            End If
            ' Cell 7 is compared with cell 6, not with cell 5. Cell 6 is already no larger than
            ' cell 5 at this point, so cell 7 ends no larger than either. Example: base 30000,
            ' cell 6 at 25000 and a typed 28000 in cell 7 leave cell 7 at 25000.
            If CType(DgvChapterVIAOthers.Rows(i).Cells(7).Value, Double) > CType(DgvChapterVIAOthers.Rows(i).Cells(6).Value, Double) Then
                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            End If
        Next

        ' Show Msg 80CCD(1B)
        ' Show Msg 80TTA,80TTB
        Call ShowMsg80CCD1_ShowHide80TTA_B(1)


        ' This is reached only after every row passed the error check. An Exit Sub above leaves
        ' the panel open.
        PnlChapterVIAOthers.Visible = False
        '*** This Total of deductible amt is for Chapter VI-A
        For iLoopCnt As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' This sums the deductible column by name, counting DBNull as 0. It runs over every
            ' row, including rows the loop above skipped.
            dblGrid80GTotal = dblGrid80GTotal + System.Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(iLoopCnt).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(iLoopCnt).Cells("ColumnDeductibleAmtOther").Value))
        Next iLoopCnt
        ' roundoffsalflag chooses whole units or two decimals. Math.Round without a
        ' MidpointRounding argument rounds halves to even.
        If roundoffsalflag = True Then

            ' Example: a total of 12344.5 shows 12344, and 12345.5 shows 12346. The Double is
            ' turned into text implicitly.
            TxtFld9II.Text = Math.Round(dblGrid80GTotal, 0)
        Else

            ' The rounded Double becomes text without a format, so trailing zeros are not kept. A
            ' total of 1500.456 shows 1500.46, while 1500.5 shows 1500.5 and 1500 shows 1500.
            TxtFld9II.Text = Math.Round(dblGrid80GTotal, 2)
        End If

    End Sub
End Class
