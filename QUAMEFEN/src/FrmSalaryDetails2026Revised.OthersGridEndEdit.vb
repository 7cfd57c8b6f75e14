' Keeps the gross, qualifying and deductible amounts of a Chapter VI-A deduction grid in line with
' per-section limits after each cell edit, where the limit depends on the year held in
' gCurrentFinyear. The single CellEndEdit handler works in three stages. First it clears some
' section labels typed for years before 2012. Then it dispatches on the edited column's name and
' index to recompute or cap the current row's amount cells. Last, it rounds those cells to whole
' units or two decimals, depending on roundoffsalflag. Both gCurrentFinyear and roundoffsalflag
' are read at the moment of each edit, so their values then decide every result.
Option Compare Text

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs after any cell edit in the Chapter VI-A grid. Column 3 holds the section label, 5 the
    ''' gross, 6 the qualifying and 7 the deductible amount. The edited column decides which of
    ''' these are recomputed and capped by section and gCurrentFinyear, and all three are then
    ''' rounded.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit

        ' The With block covers only the label check. The amount rules further down reach the same
        ' grid through Rdo.
        With DgvChapterVIAOthers

            ' This block handles only column 3 edits with a year before 2012. It reacts to 80TTA,
            ' 80TTB and 80GGC, which the later rules also treat as not in force for those years.
            If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
                ' The add-new row is read through TableAddNewRow, and committed rows through
                ' ChildRows at e.RowIndex.
                If .MasterView.TableAddNewRow.IsCurrent Then
                    ' This test must come before the ToString call below. The block runs ahead of
                    ' the Try, so nothing here would catch the exception that ToString raises on
                    ' Nothing.
                    If Not IsNothing(.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value) Then
                        ' UCase on both sides makes this match case-insensitive, whatever the
                        ' compare setting.
                        Select Case UCase(.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString)
                            ' A label that differs by extra or missing spaces does not match and
                            ' stays in place.
                            Case UCase("Deduction under section 80TTA"), UCase("Deduction under section 80TTB"), UCase("Deduction under section 80GGC")
                                ' The label is cleared to an empty string, not Nothing. A later
                                ' column 5 edit on this row therefore reaches the catch-all
                                ' section rule, where the gross is copied to columns 6 and 7 with
                                ' no cap.
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                Else
                    ' Only Nothing is skipped. A DBNull value passes, and its ToString gives an
                    ' empty string, which matches none of the cases.
                    If Not IsNothing(.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                        ' This is the same match as in the add-new branch. It applies to a
                        ' committed row chosen by the event's row index, not by the current row
                        ' that the amount rules use.
                        Select Case UCase(.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString)
                            Case UCase("Deduction under section 80TTA"), UCase("Deduction under section 80TTB"), UCase("Deduction under section 80GGC")
                                ' Only the label cell is written. Amounts already in columns 5 to
                                ' 7 stay as they are until one of them is edited.
                                .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                End If
            End If
        End With


        ' Any failure in the capping and rounding is caught here and reported, so it does not
        ' escape the event handler.
        Try
            Dim Rdo As New Telerik.WinControls.UI.RadGridView
            ' Rdo refers to the same grid as DgvChapterVIAOthers. The rules below read CurrentRow
            ' and CurrentCell rather than the event arguments.
            Rdo = DgvChapterVIAOthers
            ' Dispatch here is on the column name, while the blocks below test the column index.
            ' Renaming a column sends it to Case Else, where only those index checks decide what
            ' happens.
            Select Case Rdo.Columns(Rdo.CurrentCell.ColumnIndex).Name
                ' Text columns need no amount handling, but execution still continues to the
                ' rounding step.
                Case "AllDesc", "Description"

                ' A column named Section also skips the amount rules. Choosing a new section label
                ' therefore leaves columns 5 to 7 unchanged until one of them is edited next.
                Case "Section"
                ' The name-based cases are tested first. A column named AllDesc, Description or
                ' Section never reaches the index tests, even if it sits at index 5, 6 or 7.
                Case Else
                    ' Exactly one of these three blocks runs per edit. A column 5 edit rewrites
                    ' columns 6 and 7 from the gross, and a column 6 edit rewrites column 7.
                    ' Editing an earlier column therefore discards manual values in later ones.
                    If Rdo.CurrentCell.ColumnIndex = 5 Then
                        ' Only DBNull leaves early, and it also skips the rounding at the end.
                        ' Nothing is not DBNull, so it continues.
                        If IsDBNull(Rdo.CurrentRow.Cells(3).Value) Then Exit Sub
                        If IsDBNull(Rdo.CurrentRow.Cells(5).Value) Then Exit Sub
                        ' Under Option Compare Text this match ignores case, but the label must
                        ' otherwise equal the text exactly, spacing included. Any other label
                        ' falls to Case Else and is copied through uncapped, and so does Nothing,
                        ' which CStr turns into an empty string.
                        Select Case CStr(Rdo.CurrentRow.Cells(3).Value)
                            ' The label strings in the three amount blocks must match each other
                            ' and the values stored in column 3. A section spelled differently in
                            ' one block falls outside every rule of that block.
                            Case "Deduction under section 80EEA"
                                ' Select Case stops at the first matching case, so year ranges
                                ' must stay ordered from the newest. Moving Case Else or a lower
                                ' range above a higher one would shadow the later limits.
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' Caps use a strict greater-than, so a gross exactly at
                                        ' the limit passes through unchanged, and negative amounts
                                        ' are never raised. Example for 80EEA in 2020: gross
                                        ' 180000 gives 150000 in columns 6 and 7, and gross 90000
                                        ' gives 90000.
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 150000 Then
                                            ' The cap is written as an Integer literal, while the
                                            ' other branch assigns whatever value column 5 holds.
                                            ' The cells can therefore carry different numeric
                                            ' types until the rounding step passes each through
                                            ' CDbl and Math.Round, which gives a Double.
                                            Rdo.CurrentRow.Cells(6).Value = 150000
                                            Rdo.CurrentRow.Cells(7).Value = 150000
                                        Else
                                            ' CDbl on the test above throws on non-numeric text.
                                            ' Reaching this branch therefore means column 5
                                            ' converts to a number of at most 150000.
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                    ' In years before the section applies, all three amounts are
                                    ' zeroed, gross included, so the row contributes nothing. The
                                    ' same pattern marks the first year of each section below.
                                    Case Else
                                        ' The edited cell itself is overwritten here, so the gross
                                        ' just committed is replaced by 0.
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80EEB repeats the 80EEA rule line for line. A change to either limit
                            ' or start year has to be made in both, and again in the column 6 and
                            ' column 7 blocks.
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' 80EEB shares the 80EEA limit of 150000 from 2019 and is
                                        ' zeroed before.
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 150000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 150000
                                            Rdo.CurrentRow.Cells(7).Value = 150000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select

                            ' Example: for 2018, a gross of 62000 gives 50000. For 2017, all three
                            ' amounts are zeroed.
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    ' 80TTB is capped at 50000 from 2018 and zeroed before.
                                    Case Is >= 2018
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 50000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 50000
                                            Rdo.CurrentRow.Cells(7).Value = 50000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80GGC applies from 2018 and has no cap. Qualifying and deductible
                            ' both equal the gross.
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Val reads only a leading number and gives 0 for text
                                        ' without one, so these branches do not throw on text
                                        ' where the CDbl branches would.
                                        If Val(Rdo.CurrentRow.Cells(5).Value) = 0 Then
                                            ' A gross of 0, or text that Val reads as 0, writes
                                            ' the number 0 into columns 6 and 7 instead of copying
                                            ' the original cell value.
                                            Rdo.CurrentRow.Cells(6).Value = 0
                                            Rdo.CurrentRow.Cells(7).Value = 0
                                        Else
                                            ' Val returns a Double, so columns 6 and 7 hold a
                                            ' number even when column 5 holds text. For example,
                                            ' text of 2500 followed by letters is read as 2500.
                                            Rdo.CurrentRow.Cells(6).Value = Val(Rdo.CurrentRow.Cells(5).Value)
                                            Rdo.CurrentRow.Cells(7).Value = Val(Rdo.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80GGA applies from 2012, uncapped, with qualifying and deductible
                            ' equal to the gross.
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    ' Example: for 2013, a gross of 7000 gives 7000 in columns 6
                                    ' and 7. For 2011, all three become 0.
                                    Case Is >= 2012
                                        If Val(Rdo.CurrentRow.Cells(5).Value) = 0 Then
                                            Rdo.CurrentRow.Cells(6).Value = 0
                                            Rdo.CurrentRow.Cells(7).Value = 0
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Val(Rdo.CurrentRow.Cells(5).Value)
                                            Rdo.CurrentRow.Cells(7).Value = Val(Rdo.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select

                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    ' 80EE is capped at 100000 from 2013 and zeroed before.
                                    Case Is >= 2013
                                        ' The limit test uses Val, which does not throw, but the
                                        ' else branch converts with CDbl. A gross of non-numeric
                                        ' text passes the test as 0, then throws in CDbl and ends
                                        ' in the Catch below, with columns 6 and 7 unchanged.
                                        If Val(Rdo.CurrentRow.Cells(5).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 100000
                                            Rdo.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = CDbl(Rdo.CurrentRow.Cells(5).Value)
                                            Rdo.CurrentRow.Cells(7).Value = CDbl(Rdo.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80DDB"
                                ' 80DDB has three tiers. From 2018 the cap is 100000, and for 2015
                                ' to 2017 it is 80000. For 2012 to 2014 there is no cap, and
                                ' before 2012 all amounts are zeroed. Example for 2016: gross
                                ' 95000 gives 80000.
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example: for 2019, a gross of 120000 gives 100000, and a
                                        ' gross of 45000 gives 45000.
                                        If Val(Rdo.CurrentRow.Cells(5).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 100000
                                            Rdo.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = CDbl(Rdo.CurrentRow.Cells(5).Value)
                                            Rdo.CurrentRow.Cells(7).Value = CDbl(Rdo.CurrentRow.Cells(5).Value)
                                        End If
                                    ' Year lists are matched by value. The case above takes 2018
                                    ' onward and the list below takes 2012 to 2014, so only years
                                    ' before 2012 reach Case Else.
                                    Case 2015, 2016, 2017
                                        If Val(Rdo.CurrentRow.Cells(5).Value) > 80000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 80000
                                            Rdo.CurrentRow.Cells(7).Value = 80000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = CDbl(Rdo.CurrentRow.Cells(5).Value)
                                            Rdo.CurrentRow.Cells(7).Value = CDbl(Rdo.CurrentRow.Cells(5).Value)
                                        End If
                                    Case 2012, 2013, 2014
                                        ' A gross that Val reads as 0 writes 0 to both columns
                                        ' without calling CDbl. Any other gross passes through
                                        ' CDbl and is copied with no cap.
                                        If Val(Rdo.CurrentRow.Cells(5).Value) = 0 Then
                                            Rdo.CurrentRow.Cells(6).Value = 0
                                            Rdo.CurrentRow.Cells(7).Value = 0
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = CDbl(Rdo.CurrentRow.Cells(5).Value)
                                            Rdo.CurrentRow.Cells(7).Value = CDbl(Rdo.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80CCG allows half the gross, up to 25000. Example for 2014: a gross
                            ' of 30000 gives 15000, and a gross of 80000 gives 25000. Before 2012,
                            ' all three amounts are zeroed.
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' The test is on the gross, not on its half. At a gross of
                                        ' exactly 50000, the else branch gives 50000 / 2 = 25000,
                                        ' so both branches agree at the boundary.
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 50000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 25000
                                            Rdo.CurrentRow.Cells(7).Value = 25000
                                        Else
                                            ' Division with / yields a Double, so an odd gross
                                            ' such as 25001 gives 12500.5 here before rounding.
                                            Rdo.CurrentRow.Cells(6).Value = CDbl(Rdo.CurrentRow.Cells(5).Value) / 2
                                            Rdo.CurrentRow.Cells(7).Value = CDbl(Rdo.CurrentRow.Cells(5).Value) / 2
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' Before 2012 the column 3 block clears this label when that cell is
                            ' edited. A row that still carries the label has all three amounts
                            ' zeroed here.
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    ' Example for 2020: gross 12500 gives 10000 in columns 6 and
                                    ' 7, and gross 8000 is copied as 8000.
                                    Case Is >= 2012
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 10000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 10000
                                            Rdo.CurrentRow.Cells(7).Value = 10000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' Unlike the other sections, from 2012 the gross is kept and only
                            ' qualifying and deductible become 0. Earlier years cap at 20000.
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0

                                    Case Else
                                        ' Example: for 2011, a gross of 25000 gives 20000, and a
                                        ' gross of 15000 is copied as 15000.
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 20000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 20000
                                            Rdo.CurrentRow.Cells(7).Value = 20000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If


                                End Select
                            Case "Deduction under section 80D"
                                ' Limits step by year: 100000 from 2018, 60000 for 2015 to 2017,
                                ' and 40000 for every earlier year. Example for 2016: gross 75000
                                ' gives 60000.
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example: for 2019, a gross of 130000 gives 100000.
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 100000
                                            Rdo.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 60000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 60000
                                            Rdo.CurrentRow.Cells(7).Value = 60000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If

                                    Case Else
                                        ' 80D has no zeroing branch. Example: for 2013, a gross of
                                        ' 52000 gives 40000, and a gross of 35000 is copied.
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 40000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 40000
                                            Rdo.CurrentRow.Cells(7).Value = 40000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                End Select

                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    ' The cap is 125000 from 2015 and 100000 before. 80U below
                                    ' uses the same limits.
                                    Case Is >= 2015
                                        ' Example: for 2016, a gross of 140000 gives 125000. For
                                        ' 2014, the same gross gives 100000.
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 125000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 125000
                                            Rdo.CurrentRow.Cells(7).Value = 125000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 100000
                                            Rdo.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                End Select

                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    ' The cap is 60000 from 2016 and 24000 before.
                                    Case Is >= 2016
                                        ' Example: a gross of 30000 gives 30000 for 2016 but 24000
                                        ' for 2015.
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 60000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 60000
                                            Rdo.CurrentRow.Cells(7).Value = 60000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 24000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 24000
                                            Rdo.CurrentRow.Cells(7).Value = 24000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                End Select

                            ' No year check applies here, so the 50000 cap holds for every value
                            ' of gCurrentFinyear.
                            Case "Deduction under section 80CCD(1B)"
                                ' Example: a gross of 65000 gives 50000, and a gross of exactly
                                ' 50000 is copied unchanged.
                                If CDbl(Rdo.CurrentRow.Cells(5).Value) > 50000 Then
                                    Rdo.CurrentRow.Cells(6).Value = 50000
                                    Rdo.CurrentRow.Cells(7).Value = 50000
                                Else
                                    Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                    Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                End If

                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        ' Example: for 2014, a gross of 110000 gives 100000. For
                                        ' 2015, it is copied as 110000.
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 125000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 125000
                                            Rdo.CurrentRow.Cells(7).Value = 125000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        If CDbl(Rdo.CurrentRow.Cells(5).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 100000
                                            Rdo.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                            Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                                        End If
                                End Select
                            ' Sections without a rule here take the gross unchanged as both
                            ' qualifying and deductible.
                            Case Else
                                ' Two kinds of row land here: labels cleared to an empty string by
                                ' the column 3 block, and sections with no rule of their own.
                                Rdo.CurrentRow.Cells(6).Value = Rdo.CurrentRow.Cells(5).Value
                                Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(5).Value
                        End Select
                    End If

                    ' Column 6 is tested with its own If rather than ElseIf. Only the index of the
                    ' edited cell decides which block runs.
                    If Rdo.CurrentCell.ColumnIndex = 6 Then
                        ' Either guard leaves before any write, so column 7 keeps its value when
                        ' the qualifying cell is cleared or the row has no section.
                        If IsDBNull(Rdo.CurrentRow.Cells(6).Value) Then Exit Sub
                        If IsDBNull(Rdo.CurrentRow.Cells(3).Value) Then Exit Sub

                        ' Column 6 edits cap only the qualifying amount, against the same limits
                        ' as column 5. The gross stays as entered unless the section is zeroed for
                        ' the year.
                        Select Case CStr(Rdo.CurrentRow.Cells(3).Value)
                            ' Column 6 is compared only with the section cap, not with column 5.
                            ' Example for 2020: with a gross of 100000, a typed qualifying amount
                            ' of 140000 is kept, and 170000 becomes 150000.
                            Case "Deduction under section 80EEA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 150000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 150000
                                        End If
                                    Case Else
                                        ' For years before the section applies, a column 6 edit
                                        ' also zeroes the gross, matching the column 5 rule.
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' As in the column 5 block, 80EEB mirrors 80EEA here and in the column
                            ' 7 block.
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 150000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 150000
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select

                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example: for 2019, a typed 55000 becomes 50000, and
                                        ' 45000 is kept.
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 50000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 50000
                                        End If
                                    Case Else
                                End Select
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' The edited qualifying amount is replaced by the gross
                                        ' here, so for 80GGC and 80GGA column 6 always ends equal
                                        ' to column 5.
                                        If Val(Rdo.CurrentRow.Cells(5).Value) = 0 Then
                                            Rdo.CurrentRow.Cells(6).Value = 0
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Val(Rdo.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Example: with a gross of 6000, a typed 9000 ends as 6000
                                        ' in column 6. Column 7 then follows column 6 at the end
                                        ' of this block.
                                        If Val(Rdo.CurrentRow.Cells(5).Value) = 0 Then
                                            Rdo.CurrentRow.Cells(6).Value = 0
                                        Else
                                            Rdo.CurrentRow.Cells(6).Value = Val(Rdo.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select

                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    ' Example: for 2014, a typed 120000 becomes 100000. Val does
                                    ' not throw, so typed text stays in the cell and is copied to
                                    ' column 7. It reaches CDbl only in the rounding step, where
                                    ' the Catch reports it.
                                    Case Is >= 2013
                                        If Val(Rdo.CurrentRow.Cells(6).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 100000
                                        End If
                                End Select

                            ' 80DDB keeps the three-tier year split of the column 5 rule. Years
                            ' before 2012 match no case here, so a typed amount is left as it is
                            ' and then copied to column 7.
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example: for 2019, a typed 110000 becomes 100000. For
                                        ' 2016, the next case caps the same amount at 80000.
                                        If Val(Rdo.CurrentRow.Cells(6).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If Val(Rdo.CurrentRow.Cells(6).Value) > 80000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 80000
                                        End If
                                    ' This case is reached only for 2012 to 2014, because 2015
                                    ' onward has already matched the cases above. Moving it higher
                                    ' would catch those years first. It turns a value that Val
                                    ' reads as 0, such as text with no leading number, into the
                                    ' number 0.
                                    Case Is >= 2012
                                        If Val(Rdo.CurrentRow.Cells(6).Value) = 0 Then
                                            Rdo.CurrentRow.Cells(6).Value = 0
                                        End If
                                End Select
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' The typed qualifying amount is capped at 25000 but not
                                        ' halved. Example: with a gross of 30000, a typed 20000 is
                                        ' kept, though the column 5 rule would give 15000.
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 25000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 25000
                                        End If
                                End Select
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Example: for 2015, a typed 12000 becomes 10000, and a
                                        ' typed 10000 is kept.
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 10000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 10000
                                        End If
                                End Select
                            Case "Deduction under section 80CCF"



                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' From 2012 any non-zero qualifying amount for 80CCF is
                                        ' forced back to 0.
                                        If Val(Rdo.CurrentRow.Cells(6).Value) <> 0 Then
                                            Rdo.CurrentRow.Cells(6).Value = 0
                                        End If
                                    Case Else
                                        ' Example: for 2011, a typed 22000 becomes 20000.
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 20000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 20000
                                        End If
                                End Select

                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example: for 2019, a typed 150000 becomes 100000.
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 60000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 60000
                                        End If

                                    Case Else
                                        ' Example: for 2014, a typed 45000 becomes 40000.
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 40000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 40000
                                        End If
                                End Select

                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        ' Example: for 2015, a typed 130000 becomes 125000. For
                                        ' 2014, the next case gives 100000.
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 125000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 125000
                                        End If
                                    Case Else
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 100000
                                        End If
                                End Select

                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        ' Example: for 2016, a typed 70000 becomes 60000. For
                                        ' 2015, the next case gives 24000.
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 60000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 24000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 24000
                                        End If
                                End Select
                            Case "Deduction under section 80CCD(1B)"
                                ' No year check applies here either. Example: a typed 60000
                                ' becomes 50000.
                                If CDbl(Rdo.CurrentRow.Cells(6).Value) > 50000 Then
                                    Rdo.CurrentRow.Cells(6).Value = 50000
                                End If

                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        ' Example: for 2016, a typed 200000 becomes 125000.
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 125000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 125000
                                        End If
                                    Case Else
                                        If CDbl(Rdo.CurrentRow.Cells(6).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(6).Value = 100000
                                        End If
                                End Select


                        End Select
                        ' After any column 6 edit, including sections not listed above, the
                        ' deductible amount is overwritten with the qualifying amount. A value
                        ' typed earlier in column 7 is lost, while a column 7 edit changes only
                        ' column 7.
                        Rdo.CurrentRow.Cells(7).Value = Rdo.CurrentRow.Cells(6).Value
                    End If

                    ' Column 7 is never copied back into column 6 or column 5, and only the
                    ' section cap is applied. It may therefore end above or below the qualifying
                    ' amount.
                    If Rdo.CurrentCell.ColumnIndex = 7 Then
                        ' The guard order differs from the column 6 block. Both guards exit before
                        ' any write, so the order does not change the result.
                        If IsDBNull(Rdo.CurrentRow.Cells(3).Value) Then Exit Sub
                        If IsDBNull(Rdo.CurrentRow.Cells(7).Value) Then Exit Sub
                        ' Column 7 edits cap only the deductible amount. Columns 5 and 6 change
                        ' only where a section is zeroed for the year.
                        Select Case CStr(Rdo.CurrentRow.Cells(3).Value)
                            Case "Deduction under section 80EEA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' Example: for 2020, a typed 160000 becomes 150000.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 150000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 150000
                                        End If
                                    Case Else
                                        ' For a year before the section applies, a column 7 edit
                                        ' also wipes the gross and qualifying amounts.
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 150000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 150000
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select

                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example: for 2018, a typed 51000 becomes 50000.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 50000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 50000
                                        End If
                                    Case Else
                                End Select

                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' The deductible amount is reset to the gross whatever was
                                        ' typed, so for 80GGC and 80GGA column 7 always ends equal
                                        ' to column 5.
                                        If Val(Rdo.CurrentRow.Cells(5).Value) = 0 Then
                                            Rdo.CurrentRow.Cells(7).Value = 0
                                        Else
                                            Rdo.CurrentRow.Cells(7).Value = Val(Rdo.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Example: with a gross of 4000, a typed 3000 ends as 4000
                                        ' in column 7.
                                        If Val(Rdo.CurrentRow.Cells(5).Value) = 0 Then
                                            Rdo.CurrentRow.Cells(7).Value = 0
                                        Else
                                            Rdo.CurrentRow.Cells(7).Value = Val(Rdo.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        Rdo.CurrentRow.Cells(5).Value = 0
                                        Rdo.CurrentRow.Cells(6).Value = 0
                                        Rdo.CurrentRow.Cells(7).Value = 0
                                End Select

                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        ' Text that Val reads as 100000 or less stays in the cell.
                                        ' CDbl then throws on it in the rounding step, and the
                                        ' Catch reports it.
                                        If Val(Rdo.CurrentRow.Cells(7).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 100000
                                        End If
                                End Select

                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example: for 2018, a typed 100000 is kept because the
                                        ' test is strict, and 100001 becomes 100000.
                                        If Val(Rdo.CurrentRow.Cells(7).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If Val(Rdo.CurrentRow.Cells(7).Value) > 80000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 80000
                                        End If
                                    ' As in the column 6 block, this case is reached only for 2012
                                    ' to 2014, because the higher years matched above.
                                    Case Is >= 2012
                                        If Val(Rdo.CurrentRow.Cells(7).Value) = 0 Then
                                            Rdo.CurrentRow.Cells(7).Value = 0
                                        End If
                                End Select
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Example: a typed 30000 becomes 25000. The cap for a
                                        ' direct column 7 edit is 25000 whatever the gross.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 25000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 25000
                                        End If
                                End Select
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Example: for 2013, a typed 10000 is kept, and 10001
                                        ' becomes 10000.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 10000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 10000
                                        End If
                                End Select
                            Case "Deduction under section 80CCF"


                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' From 2012 any non-zero deductible amount for 80CCF is
                                        ' forced back to 0.
                                        If Val(Rdo.CurrentRow.Cells(7).Value) <> 0 Then
                                            Rdo.CurrentRow.Cells(7).Value = 0
                                        End If
                                    Case Else
                                        ' Example: for 2010, a typed 20500 becomes 20000.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 20000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 20000
                                        End If
                                End Select

                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example: for 2018, a typed 105000 becomes 100000.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        ' Example: for 2017, a typed 61000 becomes 60000.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 60000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 60000
                                        End If

                                    Case Else
                                        ' Example: for 2012, a typed 40000 is kept, and 40001
                                        ' becomes 40000.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 40000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 40000
                                        End If
                                End Select

                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        ' Example: for 2015, a typed 126000 becomes 125000. For
                                        ' 2014, the next case gives 100000.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 125000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 125000
                                        End If
                                    Case Else
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 100000
                                        End If
                                End Select

                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        ' Example: for 2016, a typed 65000 becomes 60000. For
                                        ' 2015, the next case gives 24000.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 60000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 24000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 24000
                                        End If
                                End Select
                            Case "Deduction under section 80CCD(1B)"
                                ' Example: a typed 50001 becomes 50000, in any year.
                                If CDbl(Rdo.CurrentRow.Cells(7).Value) > 50000 Then
                                    Rdo.CurrentRow.Cells(7).Value = 50000
                                End If

                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        ' Example: for 2015, a typed 150000 becomes 125000. For
                                        ' 2014, the next case gives 100000.
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 125000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 125000
                                        End If
                                    Case Else
                                        If CDbl(Rdo.CurrentRow.Cells(7).Value) > 100000 Then
                                            Rdo.CurrentRow.Cells(7).Value = 100000
                                        End If
                                End Select
                        End Select
                    End If
            End Select

            ' Runs after every edit that gets past the guards, including edits to the description
            ' and section columns. Every cap is a whole number, so rounding cannot lift a value
            ' that was at or under its limit past that limit. Math.Round sends midpoints to the
            ' even neighbour. With roundoffsalflag set, 10000.5 becomes 10000 and 10001.5 becomes
            ' 10002. Without it, 2500.456 becomes 2500.46.
            If roundoffsalflag Then
                ' A DBNull cell is skipped. CDbl throws on non-numeric text in any of these three cells, and the
                ' Catch below reports it.
                If Not IsDBNull(Rdo.CurrentRow.Cells(5).Value) Then Rdo.CurrentRow.Cells(5).Value = Math.Round(CDbl(Rdo.CurrentRow.Cells(5).Value), 0)
                ' After a column 6 edit, column 7 was set equal to column 6 just before this step.
                ' Both pass the same rounding, so they stay equal.
                If Not IsDBNull(Rdo.CurrentRow.Cells(6).Value) Then Rdo.CurrentRow.Cells(6).Value = Math.Round(CDbl(Rdo.CurrentRow.Cells(6).Value), 0)
                ' Example: for an 80CCG gross of 25001, column 7 holds 12500.5. With the flag set
                ' it rounds to 12500, the even neighbour, and without the flag it stays 12500.5.
                If Not IsDBNull(Rdo.CurrentRow.Cells(7).Value) Then Rdo.CurrentRow.Cells(7).Value = Math.Round(CDbl(Rdo.CurrentRow.Cells(7).Value), 0)
            Else
                ' Without the flag, amounts entered with more than two decimals are shortened to
                ' two. Qualifying and deductible amounts copied from the gross are rounded the
                ' same way, so copied values stay equal.
                If Not IsDBNull(Rdo.CurrentRow.Cells(5).Value) Then Rdo.CurrentRow.Cells(5).Value = Math.Round(CDbl(Rdo.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(Rdo.CurrentRow.Cells(6).Value) Then Rdo.CurrentRow.Cells(6).Value = Math.Round(CDbl(Rdo.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(Rdo.CurrentRow.Cells(7).Value) Then Rdo.CurrentRow.Cells(7).Value = Math.Round(CDbl(Rdo.CurrentRow.Cells(7).Value), 2)
            End If
        Catch ex As Exception
            ' The exception is passed to ShowMessage and not rethrown. The edit stays in the grid,
            ' and any cells written before the failure keep their new values.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class
