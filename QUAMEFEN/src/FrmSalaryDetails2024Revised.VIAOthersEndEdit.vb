' Recalculates the three amount cells of the current row in the other-deduction grid after a cell
' leaves edit mode, using the section name in column 3 and the shared financial year in
' gCurrentFinyear. A first pass may blank the section name when it is edited in an early year. The
' current cell's column then picks one of three rule tables: a claimed-amount edit fills both
' later columns, a qualifying edit caps column 6 and copies it to column 7, and a deductible edit
' caps column 7 alone. Every path that does not exit early then rounds the three amounts according
' to roundoffsalflag. Option Compare Text applies to every string Select Case in the file.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2024Revised
    Inherits RadForm

    ''' <summary>
    ''' Runs after any cell in the other-deduction grid leaves edit mode. In years before 2012,
    ''' picking certain sections clears a text cell. It then recomputes the claimed (5),
    ''' qualifying (6) and deductible (7) amounts for the current row and rounds all three. Any
    ''' exception is shown as a message and the edit is otherwise left as it stands.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit
        ' This block runs only when column 3 was edited and the financial year is before 2012.
        ' And evaluates both sides, so gCurrentFinyear is read even for other columns.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            ' The section check reads the row and column from the event arguments, while the Try
            ' block below goes by CurrentCell and CurrentRow. The two agree as long as the edited
            ' cell is still current.
            With DgvChapterVIAOthers
                ' The new-row placeholder is not part of ChildRows, so its cells have to be
                ' reached through TableAddNewRow.
                If .MasterView.TableAddNewRow.IsCurrent Then

                    ' A new row whose section was never chosen holds Nothing here and skips the
                    ' check, so nothing is blanked.
                    If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        ' Nothing is checked above, but a DBNull value passes that check and
                        ' ToString gives an empty string, which matches no case.
                        Select Case (.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value).ToString.ToUpper
                            ' Both the cell text and the three names are upper-cased before
                            ' comparing, and Option Compare Text would also make the match ignore
                            ' letter case. Only these three names are blanked; any other section
                            ' is kept.
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                ' For these three sections, the new row's section cell is set to
                                ' an empty string.
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End Select

                    End If
                Else

                    ' Existing rows are reached through ChildRows at e.RowIndex. As with the new
                    ' row, a Nothing value skips the check.
                    If .ChildRows.Item(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        Select Case (.ChildRows.Item(e.RowIndex).Cells(e.ColumnIndex).Value).ToString.ToUpper
                            ' This is the same list of three names as in the new-row branch. A
                            ' change to the list has to be made in both branches, or new and
                            ' existing rows will behave differently.
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                ' The section becomes an empty string, not DBNull. A later edit of
                                ' the claimed amount therefore passes the DBNull guard, matches no
                                ' named section and copies column 5 unchanged into columns 6 and
                                ' 7. For example, choosing 80TTA in 2010 blanks it, and a claim of
                                ' 15000 then gives 15000 for both amounts, with no 10000 cap.
                                .ChildRows.Item(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End Select

                    End If

                End If

            End With
        End If
        ' The Try covers only the recalculation and the rounding. An exception raised in the
        ' section check above is not caught by this handler.
        Try
            Dim dgv As New RadGridView
            ' dgv now refers to the same grid instance as DgvChapterVIAOthers, so every write
            ' through dgv changes the visible grid. That includes the rounding after End With.
            dgv = DgvChapterVIAOthers
            With dgv
                ' The column is taken from CurrentCell rather than from the event arguments.
                ' If no cell is current, the exception is caught and shown below.
                Select Case .Columns.Item(.CurrentCell.ColumnIndex).Name
                    ' Edits to text columns skip all amount recalculation and go straight to
                    ' rounding.
                    Case "AllDesc", "Description"
                    ' An edit of column 3 reaches either this empty branch or Case Else with an
                    ' index that runs no block, so changing the section never recalculates columns
                    ' 6 and 7. For example, switching a row with a claim of 30000 from 80D to
                    ' 80TTA in 2016 leaves 30000 in both later amounts until an amount is edited
                    ' again.
                    Case "Section"

                    ' Every column not named above lands here, and the column index rather than
                    ' the name then selects the rule table. A column whose index is not 5, 6 or 7
                    ' runs none of the three blocks and goes straight to rounding.
                    Case Else
                        ' Columns 5, 6 and 7 are each checked separately, so at most one of
                        ' these three blocks runs per edit.
                        If .CurrentCell.ColumnIndex = 5 Then
                            ' Only DBNull stops here. A section cell holding Nothing or an empty
                            ' string passes, and CType gives a string that matches no named
                            ' section. The catch-all branch at the end then copies the claimed
                            ' amount unchanged.
                            If IsDBNull(.CurrentRow.Cells(3).Value) Then
                                ' Each Exit Sub inside the Try also skips the rounding step at
                                ' the end, so a row with no section or no claimed amount keeps
                                ' its unrounded values.
                                Exit Sub
                            End If
                            ' A DBNull claimed amount leaves the qualifying and deductible cells
                            ' as they were. A blank string is not DBNull and goes on; sections
                            ' that read it with CDbl throw, the rounding step's CDbl throws as
                            ' well, and the catch reports the error.
                            If IsDBNull(.CurrentRow.Cells(5).Value) Then
                                Exit Sub
                            End If
                            ' Option Compare Text makes these Select Case string matches
                            ' case-insensitive, so a section entered in any letter case still
                            ' hits its rule.
                            Select Case CType(.CurrentRow.Cells(3).Value, String)
                                ' From 2019 the cap is 150000. Earlier years zero all three
                                ' amounts.
                                Case "Deduction under section 80EEA"
                                    ' The year is compared as a number. Is >= 2019 takes 2019 and
                                    ' every later year, and anything earlier falls to Case Else.
                                    ' For example, a claim of 200000 in 2020 gives 150000 for
                                    ' qualifying and deductible, while column 5 keeps 200000.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If CDbl(.CurrentRow.Cells(5).Value) > 150000 Then
                                                .CurrentRow.Cells(6).Value = 150000
                                                .CurrentRow.Cells(7).Value = 150000
                                            Else
                                                ' Under the cap the raw cell value is copied, not a
                                                ' converted Double. Columns 6 and 7 therefore hold
                                                ' the same object type as column 5 until the
                                                ' rounding step rewrites them.
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                        ' Before the section applies, the whole row is zeroed,
                                        ' including the claimed amount the user just typed.
                                        Case Else
                                            ' Zeroing writes the integer 0 into all three cells.
                                            ' The rounding step later stores them back as a Double
                                            ' 0.
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0
                                    End Select
                                ' This section has the same start year and the same 150000 cap as
                                ' the section above. The two branches are separate copies, so a
                                ' change to one cap has to be repeated here.
                                Case "Deduction under section 80EEB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If CDbl(.CurrentRow.Cells(5).Value) > 150000 Then
                                                .CurrentRow.Cells(6).Value = 150000
                                                .CurrentRow.Cells(7).Value = 150000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0
                                    End Select
                                ' From 2018 the cap is 50000. Earlier years zero the row.
                                Case "Deduction under section 80TTB"
                                    ' For example, a claim of 60000 in 2019 gives 50000 for both
                                    ' amounts. The same claim in 2017 zeroes the row, the claimed
                                    ' amount included.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' CDbl is used here, unlike the Val calls in the 80GGC
                                            ' and 80GGA branches. A blank or non-numeric claimed
                                            ' string therefore throws and is reported instead of
                                            ' becoming 0.
                                            If CDbl(.CurrentRow.Cells(5).Value) > 50000 Then
                                                .CurrentRow.Cells(6).Value = 50000
                                                .CurrentRow.Cells(7).Value = 50000

                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value

                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0

                                    End Select
                                ' No cap applies from 2018, and before 2018 the row is zeroed. For
                                ' example, a claim of 45000 in 2019 gives 45000 for qualifying and
                                ' deductible.
                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' Val reads the leading number and returns 0 for a
                                            ' blank or non-numeric cell, so a blank claimed
                                            ' amount gives 0 here instead of throwing as CDbl
                                            ' would. There is no cap, and qualifying and
                                            ' deductible both take the claimed amount.
                                            If CDbl(Val(.CurrentRow.Cells(5).Value)) = 0 Then
                                                .CurrentRow.Cells(6).Value = 0
                                                .CurrentRow.Cells(7).Value = 0
                                            Else
                                                ' Unlike the capped sections, the values written
                                                ' here are converted Doubles rather than the raw
                                                ' column 5 object.
                                                .CurrentRow.Cells(6).Value = CDbl(Val(.CurrentRow.Cells(5).Value))
                                                .CurrentRow.Cells(7).Value = CDbl(Val(.CurrentRow.Cells(5).Value))

                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0

                                    End Select
                                ' Allowed from 2012 with no cap. Val turns a blank or
                                ' non-numeric claimed cell into 0.
                                Case "Deduction under section 80GGA"
                                    ' This works like 80GGC, but with 2012 as the first year. For
                                    ' example, a claim of 5000 in 2013 gives 5000 for both
                                    ' amounts, while in 2011 all three cells become 0.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(Val(.CurrentRow.Cells(5).Value)) = 0 Then
                                                .CurrentRow.Cells(6).Value = 0
                                                .CurrentRow.Cells(7).Value = 0
                                            Else
                                                .CurrentRow.Cells(6).Value = CDbl(Val(.CurrentRow.Cells(5).Value))
                                                .CurrentRow.Cells(7).Value = CDbl(Val(.CurrentRow.Cells(5).Value))

                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0

                                    End Select
                                ' From 2013 the cap is 100000. Years before 2013 zero the row.
                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2013
                                            ' The cap test uses Val, but the copy below uses CDbl.
                                            ' A non-numeric claimed string therefore passes the
                                            ' test as 0, then throws at the copy, and the catch
                                            ' reports it. For example, a claim of 130000 in 2014
                                            ' gives 100000 for both amounts.
                                            If CDbl(Val(.CurrentRow.Cells(5).Value)) > 100000 Then
                                                .CurrentRow.Cells(6).Value = 100000
                                                .CurrentRow.Cells(7).Value = 100000
                                            Else
                                                ' CDbl converts the copy to a Double, unlike the
                                                ' raw-object copies that many other sections use.
                                                .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value)
                                                .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0

                                    End Select
                                ' Tiered by year: 100000 from 2018, 80000 for 2015–2017, and
                                ' no cap for 2012–2014. Earlier years zero the row. For
                                ' example, claimed 95000 in 2016 gives 80000 for both amounts.
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(Val(.CurrentRow.Cells(5).Value)) > 100000 Then
                                                .CurrentRow.Cells(6).Value = 100000
                                                .CurrentRow.Cells(7).Value = 100000
                                            Else
                                                .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value)
                                                .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value)
                                            End If
                                        ' Only the exact years 2015, 2016 and 2017 match. 2018 and
                                        ' later never reach this line, because the first case
                                        ' takes them.
                                        Case 2015, 2016, 2017
                                            If CDbl(Val(.CurrentRow.Cells(5).Value)) > 80000 Then
                                                .CurrentRow.Cells(6).Value = 80000
                                                .CurrentRow.Cells(7).Value = 80000
                                            Else
                                                .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value)
                                                .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value)
                                            End If
                                        ' For 2012 to 2014 there is no cap: a claim of 150000 in
                                        ' 2013 gives 150000 for both amounts.
                                        Case 2012, 2013, 2014
                                            If CDbl(Val(.CurrentRow.Cells(5).Value)) = 0 Then
                                                .CurrentRow.Cells(6).Value = 0
                                                .CurrentRow.Cells(7).Value = 0
                                            Else
                                                .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value)
                                                .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value)
                                            End If
                                        ' Only years before 2012 reach here, and the whole row is
                                        ' zeroed.
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0
                                    End Select
                                ' This section starts in 2012; earlier years zero the row.
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' The two branches meet at the boundary. A claim of
                                            ' 50000 is not above 50000 and halves to 25000, which
                                            ' is the same flat value given to any larger claim,
                                            ' such as 80000.
                                            If CDbl(.CurrentRow.Cells(5).Value) > 50000 Then
                                                .CurrentRow.Cells(6).Value = 25000
                                                .CurrentRow.Cells(7).Value = 25000
                                            Else
                                                ' Up to 50000 claimed, only half the claimed amount
                                                ' qualifies. For example, claimed 20000 gives 10000
                                                ' qualifying and 10000 deductible. Above 50000 both
                                                ' are set to the flat 25000.
                                                .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value) / 2
                                                ' Halving an odd claim leaves .5. A claim of 20001
                                                ' gives 10000.5, which the rounding step turns into
                                                ' 10000 when whole-number rounding is on and leaves
                                                ' as 10000.5 with two decimals.
                                                .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value) / 2
                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0

                                    End Select
                                ' Capped at 10000 from 2012. For example, claimed 12500 gives
                                ' 10000 for both amounts, and claimed 8000 gives 8000.
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' A claim of exactly 10000 is not above the cap and is
                                            ' copied as it is.
                                            If CDbl(.CurrentRow.Cells(5).Value) > 10000 Then
                                                .CurrentRow.Cells(6).Value = 10000
                                                .CurrentRow.Cells(7).Value = 10000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0

                                    End Select
                                ' Unlike the other sections, the later years are the ones that
                                ' disallow this deduction. From 2012, qualifying and
                                ' deductible are zeroed but the claimed amount is kept. Before
                                ' 2012 the cap is 20000.
                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' For example, a claim of 15000 in 2014 leaves 15000
                                            ' in column 5 and 0 in columns 6 and 7.
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0
                                        Case Else
                                            ' For example, a claim of 25000 in 2010 gives 20000
                                            ' for both amounts.
                                            If CDbl(.CurrentRow.Cells(5).Value) > 20000 Then
                                                .CurrentRow.Cells(6).Value = 20000
                                                .CurrentRow.Cells(7).Value = 20000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                    End Select
                                ' Three tiers: 100000 from 2018, 60000 for 2015–2017, and
                                ' 40000 for every other year, including years before 2015,
                                ' which are capped rather than zeroed. For example, claimed
                                ' 75000 in 2016 gives 60000 for both amounts.
                                Case "Deduction under section 80D"
                                    ' The tiers are checked from the latest year down. 2018 and
                                    ' later match first, then the exact years 2015 to 2017, and
                                    ' Case Else takes the rest.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(.CurrentRow.Cells(5).Value) > 100000 Then
                                                .CurrentRow.Cells(6).Value = 100000
                                                .CurrentRow.Cells(7).Value = 100000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                        Case 2015, 2016, 2017
                                            If CDbl(.CurrentRow.Cells(5).Value) > 60000 Then
                                                .CurrentRow.Cells(6).Value = 60000
                                                .CurrentRow.Cells(7).Value = 60000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            ' For example, a claim of 45000 in 2013 gives 40000,
                                            ' and a claim of 35000 gives 35000.
                                            If CDbl(.CurrentRow.Cells(5).Value) > 40000 Then
                                                .CurrentRow.Cells(6).Value = 40000
                                                .CurrentRow.Cells(7).Value = 40000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                    End Select
                                ' The cap is 125000 from 2015 and 100000 in earlier years.
                                ' Earlier years are capped, not zeroed.
                                Case "Deduction under section 80DD"
                                    ' For example, a claim of 130000 gives 125000 in 2016 and
                                    ' 100000 in 2014.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2015
                                            If CDbl(.CurrentRow.Cells(5).Value) > 125000 Then
                                                .CurrentRow.Cells(6).Value = 125000
                                                .CurrentRow.Cells(7).Value = 125000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(5).Value) > 100000 Then
                                                .CurrentRow.Cells(6).Value = 100000
                                                .CurrentRow.Cells(7).Value = 100000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                    End Select

                                ' The cap is 60000 from 2016 and 24000 in earlier years.
                                Case "Deduction under section 80GG"
                                    ' For example, a claim of 30000 gives 30000 in 2017 but 24000
                                    ' in 2014.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            If CDbl(.CurrentRow.Cells(5).Value) > 60000 Then
                                                .CurrentRow.Cells(6).Value = 60000
                                                .CurrentRow.Cells(7).Value = 60000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(5).Value) > 24000 Then
                                                .CurrentRow.Cells(6).Value = 24000
                                                .CurrentRow.Cells(7).Value = 24000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                    End Select
                                ' No year check is made for this section. The 50000 cap
                                ' applies in every financial year.
                                Case "Deduction under section 80CCD(1B)"
                                    ' For example, a claim of 65000 gives 50000 for both amounts
                                    ' in any year. As with the other CDbl reads, a blank claimed
                                    ' string throws.
                                    If CDbl(.CurrentRow.Cells(5).Value) > 50000 Then
                                        .CurrentRow.Cells(6).Value = 50000
                                        .CurrentRow.Cells(7).Value = 50000
                                    Else
                                        .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                        .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                    End If
                                ' Same tiers as 80DD: 125000 from 2015 and 100000 before.
                                Case "Deduction under section 80U"
                                    ' The branches are the same as for 80DD but kept as a separate
                                    ' copy, so each cap change has to be made in both places.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2015
                                            If CDbl(.CurrentRow.Cells(5).Value) > 125000 Then
                                                .CurrentRow.Cells(6).Value = 125000
                                                .CurrentRow.Cells(7).Value = 125000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(5).Value) > 100000 Then
                                                .CurrentRow.Cells(6).Value = 100000
                                                .CurrentRow.Cells(7).Value = 100000
                                            Else
                                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                            End If
                                    End Select

                                ' Any section not listed here, including a blank one, has no
                                ' cap. Qualifying and deductible both copy the claimed amount
                                ' unchanged.
                                Case Else
                                    ' This branch also takes a section name that was blanked in
                                    ' the first block. What it copies is the raw cell value, not a
                                    ' Double.
                                    .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                    .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                            End Select
                        End If

                        ' Qualifying amount edit. Each section's cap is applied to column 6
                        ' only. The claimed amount is left as typed, except when the year is
                        ' before the section's start, where the row is zeroed.
                        If .CurrentCell.ColumnIndex = 6 Then
                            ' Here the qualifying cell is tested before the section, the reverse
                            ' of the claimed-amount block. Either DBNull ends the handler before
                            ' the copy into column 7 and before rounding.
                            If IsDBNull(.CurrentRow.Cells(6).Value) Then
                                Exit Sub
                            End If
                            If IsDBNull(.CurrentRow.Cells(3).Value) Then
                                Exit Sub
                            End If
                            ' A DBNull qualifying or section cell returns early above. A blank
                            ' string in column 6 still reaches CDbl and throws, which the
                            ' catch reports.
                            Select Case CType(.CurrentRow.Cells(3).Value, String)
                                ' Only column 6 is capped here, so column 5 keeps a claim above
                                ' the cap. For example, a qualifying amount of 180000 in 2020
                                ' becomes 150000, and column 7 then follows it.
                                Case "Deduction under section 80EEA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If CDbl(.CurrentRow.Cells(6).Value) > 150000 Then
                                                .CurrentRow.Cells(6).Value = 150000
                                            End If
                                        ' A year before 2019 zeroes all three cells, so the
                                        ' claimed amount is cleared even though only the
                                        ' qualifying amount was edited.
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80EEB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If CDbl(.CurrentRow.Cells(6).Value) > 150000 Then
                                                .CurrentRow.Cells(6).Value = 150000
                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0
                                    End Select
                                ' Unlike the claimed-amount path, years before this section's
                                ' start year match no case here, so an edited qualifying
                                ' amount is kept as typed.
                                Case "Deduction under section 80TTB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(.CurrentRow.Cells(6).Value) > 50000 Then
                                                .CurrentRow.Cells(6).Value = 50000
                                            End If
                                    End Select
                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' For this section the qualifying amount is always
                                            ' reset from the claimed amount in column 5.
                                            ' Whatever was typed into column 6 is discarded.
                                            If CDbl(Val(.CurrentRow.Cells(5).Value)) = 0 Then
                                                .CurrentRow.Cells(6).Value = 0
                                            Else
                                                ' For example, with a claim of 40000 and a typed
                                                ' qualifying amount of 10000 in 2019, column 6
                                                ' becomes 40000, and after the copy below so does
                                                ' column 7.
                                                .CurrentRow.Cells(6).Value = CDbl(Val(.CurrentRow.Cells(5).Value))

                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0
                                    End Select
                                ' This uses the same reset as 80GGC, from 2012: qualifying always
                                ' becomes the claimed amount as read by Val. Before 2012 the row
                                ' is zeroed.
                                Case "Deduction under section 80GGA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(Val(.CurrentRow.Cells(5).Value)) = 0 Then
                                                .CurrentRow.Cells(6).Value = 0

                                            Else
                                                .CurrentRow.Cells(6).Value = CDbl(Val(.CurrentRow.Cells(5).Value))

                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0

                                    End Select

                                ' Years before 2013 match no case here. A qualifying amount typed
                                ' for an early year is therefore kept, whereas the claimed-amount
                                ' path zeroes the row.
                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2013
                                            ' Val makes a blank qualifying string count as 0 for
                                            ' the test, so it is left as typed and copied into
                                            ' column 7 below. The rounding step's CDbl then throws
                                            ' on it.
                                            If CDbl(Val(.CurrentRow.Cells(6).Value)) > 100000 Then
                                                .CurrentRow.Cells(6).Value = 100000
                                            End If
                                    End Select
                                ' Cases are tested in order. Because 2015–2017 and 2018-on are
                                ' handled first, the "Is >= 2012" branch below is reached only
                                ' for 2012–2014. Moving it above them would take all later
                                ' years.
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018

                                            If CDbl(Val(.CurrentRow.Cells(6).Value)) > 100000 Then
                                                .CurrentRow.Cells(6).Value = 100000
                                            End If
                                        ' For example, a qualifying amount of 90000 becomes 80000
                                        ' in 2016 but stays 90000 in 2019, which is under the
                                        ' 100000 cap.
                                        Case 2015, 2016, 2017

                                            If CDbl(Val(.CurrentRow.Cells(6).Value)) > 80000 Then
                                                .CurrentRow.Cells(6).Value = 80000
                                            End If
                                        ' Only 2012–2014 reach here. The branch writes 0 only
                                        ' when the value is already 0, so any other qualifying
                                        ' amount is left as typed. Years before 2012 match no
                                        ' case and are not changed.
                                        Case Is >= 2012
                                            If CDbl(Val(.CurrentRow.Cells(6).Value)) = 0 Then
                                                .CurrentRow.Cells(6).Value = 0
                                            End If

                                    End Select
                                ' The cap here is 25000 on the typed qualifying amount, not half
                                ' of the claim. For example, with a claim of 20000 the
                                ' claimed-amount path gives 10000, but typing 20000 into column 6
                                ' keeps 20000.
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(.CurrentRow.Cells(6).Value) > 25000 Then
                                                .CurrentRow.Cells(6).Value = 25000
                                            End If
                                    End Select
                                ' Years before 2012 match no case, so the typed amount stays
                                ' uncapped.
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(.CurrentRow.Cells(6).Value) > 10000 Then
                                                .CurrentRow.Cells(6).Value = 10000
                                            End If
                                    End Select
                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' From 2012 any nonzero qualifying amount is forced
                                            ' back to 0. Earlier years cap it at 20000.
                                            If CDbl(Val(.CurrentRow.Cells(6).Value)) <> 0 Then
                                                .CurrentRow.Cells(6).Value = 0
                                            End If
                                        Case Else
                                            ' For example, a qualifying amount of 22000 in 2010
                                            ' becomes 20000.
                                            If CDbl(.CurrentRow.Cells(6).Value) > 20000 Then
                                                .CurrentRow.Cells(6).Value = 20000
                                            End If
                                    End Select
                                ' The tiers are the same as in the claimed-amount path. For
                                ' example, a qualifying amount of 70000 becomes 60000 in 2016, and
                                ' 45000 becomes 40000 in 2012.
                                Case "Deduction under section 80D"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(.CurrentRow.Cells(6).Value) > 100000 Then
                                                .CurrentRow.Cells(6).Value = 100000
                                            End If
                                        Case 2015, 2016, 2017
                                            If CDbl(.CurrentRow.Cells(6).Value) > 60000 Then
                                                .CurrentRow.Cells(6).Value = 60000
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(6).Value) > 40000 Then
                                                .CurrentRow.Cells(6).Value = 40000
                                            End If
                                    End Select
                                ' For example, a qualifying amount of 110000 stays 110000 in 2015
                                ' but becomes 100000 in 2014.
                                Case "Deduction under section 80DD"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2015
                                            If CDbl(.CurrentRow.Cells(6).Value) > 125000 Then
                                                .CurrentRow.Cells(6).Value = 125000
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(6).Value) > 100000 Then
                                                .CurrentRow.Cells(6).Value = 100000
                                            End If
                                    End Select
                                ' For example, a qualifying amount of 50000 stays 50000 in 2016
                                ' but becomes 24000 in 2015.
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            If CDbl(.CurrentRow.Cells(6).Value) > 60000 Then
                                                .CurrentRow.Cells(6).Value = 60000
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(6).Value) > 24000 Then
                                                .CurrentRow.Cells(6).Value = 24000
                                            End If
                                    End Select
                                ' There is no year check here, so a qualifying amount above 50000
                                ' becomes 50000 in every year.
                                Case "Deduction under section 80CCD(1B)"

                                    If CDbl(.CurrentRow.Cells(6).Value) > 50000 Then
                                        .CurrentRow.Cells(6).Value = 50000
                                    End If

                                ' The caps are the same as for 80DD. A section not listed in this
                                ' block, including a blank one, leaves column 6 as typed.
                                Case "Deduction under section 80U"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2015
                                            If CDbl(.CurrentRow.Cells(6).Value) > 125000 Then
                                                .CurrentRow.Cells(6).Value = 125000
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(6).Value) > 100000 Then
                                                .CurrentRow.Cells(6).Value = 100000
                                            End If
                                    End Select

                            End Select
                            ' After qualifying is capped, deductible is forced to match it. A
                            ' deductible amount typed earlier is overwritten whenever column 6
                            ' is edited.
                            .CurrentRow.Cells(7).Value = .CurrentRow.Cells(6).Value

                        End If
                        ' Deductible amount edit. It uses the same caps as qualifying, applied
                        ' to column 7 alone.
                        If .CurrentCell.ColumnIndex = 7 Then
                            ' The section is tested before the deductible value here. Either
                            ' DBNull ends the handler without rounding.
                            If IsDBNull(.CurrentRow.Cells(3).Value) Then
                                Exit Sub
                            End If
                            If IsDBNull(.CurrentRow.Cells(7).Value) Then
                                Exit Sub
                            End If
                            ' Editing deductible only caps column 7. It is not tied back to
                            ' qualifying, so column 7 can end up different from column 6 until
                            ' column 5 or 6 is edited again.
                            Select Case CType(.CurrentRow.Cells(3).Value, String)
                                ' For example, a deductible amount of 160000 in 2021 becomes
                                ' 150000, while qualifying keeps whatever it held.
                                Case "Deduction under section 80EEA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If CDbl(.CurrentRow.Cells(7).Value) > 150000 Then
                                                .CurrentRow.Cells(7).Value = 150000
                                            End If
                                        ' Before 2019, this deductible edit zeroes the claimed and
                                        ' qualifying amounts as well.
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80EEB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If CDbl(.CurrentRow.Cells(7).Value) > 150000 Then
                                                .CurrentRow.Cells(7).Value = 150000
                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0
                                    End Select
                                ' There is no Case Else, so before 2018 the typed deductible
                                ' amount is kept.
                                Case "Deduction under section 80TTB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(.CurrentRow.Cells(7).Value) > 50000 Then
                                                .CurrentRow.Cells(7).Value = 50000
                                            End If
                                    End Select
                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' Deductible is reset to the claimed amount in
                                            ' column 5, not capped. A value typed into column 7
                                            ' does not survive for this section.
                                            If CDbl(Val(.CurrentRow.Cells(5).Value)) = 0 Then
                                                .CurrentRow.Cells(7).Value = 0
                                            Else
                                                ' For example, a claim of 40000 in 2019 with a typed
                                                ' deductible amount of 5000 gives 40000.
                                                .CurrentRow.Cells(7).Value = CDbl(Val(.CurrentRow.Cells(5).Value))

                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0
                                    End Select

                                ' This uses the same reset as 80GGC, from 2012; earlier years zero
                                ' all three cells.
                                Case "Deduction under section 80GGA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(Val(.CurrentRow.Cells(5).Value)) = 0 Then
                                                .CurrentRow.Cells(7).Value = 0

                                            Else
                                                .CurrentRow.Cells(7).Value = CDbl(Val(.CurrentRow.Cells(5).Value))

                                            End If
                                        Case Else
                                            .CurrentRow.Cells(5).Value = 0
                                            .CurrentRow.Cells(6).Value = 0
                                            .CurrentRow.Cells(7).Value = 0

                                    End Select

                                ' Val lets a blank deductible string pass the test as 0, but the
                                ' rounding step's CDbl still throws on it.
                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2013
                                            If CDbl(Val(.CurrentRow.Cells(7).Value)) > 100000 Then
                                                .CurrentRow.Cells(7).Value = 100000
                                            End If
                                    End Select
                                ' For example, a deductible amount of 85000 becomes 80000 in 2017
                                ' and stays 85000 in 2019.
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(Val(.CurrentRow.Cells(7).Value)) > 100000 Then
                                                .CurrentRow.Cells(7).Value = 100000
                                            End If
                                        Case 2015, 2016, 2017
                                            If CDbl(Val(.CurrentRow.Cells(7).Value)) > 80000 Then
                                                .CurrentRow.Cells(7).Value = 80000
                                            End If
                                        ' Only 2012–2014 reach this branch, because later
                                        ' years are matched first. It writes 0 only when the
                                        ' value is already 0.
                                        Case Is >= 2012
                                            If CDbl(Val(.CurrentRow.Cells(7).Value)) = 0 Then
                                                .CurrentRow.Cells(7).Value = 0

                                            End If
                                    End Select
                                ' As in the qualifying path, the cap is a flat 25000, not half the
                                ' claim, so a deductible amount of 30000 becomes 25000.
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(.CurrentRow.Cells(7).Value) > 25000 Then
                                                .CurrentRow.Cells(7).Value = 25000
                                            End If
                                    End Select
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(.CurrentRow.Cells(7).Value) > 10000 Then
                                                .CurrentRow.Cells(7).Value = 10000
                                            End If
                                    End Select
                                ' From 2012 any nonzero deductible amount is set back to 0.
                                ' Earlier years cap it at 20000, so 26000 in 2011 becomes 20000.
                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(Val(.CurrentRow.Cells(7).Value)) <> 0 Then
                                                .CurrentRow.Cells(7).Value = 0
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(7).Value) > 20000 Then
                                                .CurrentRow.Cells(7).Value = 20000
                                            End If
                                    End Select
                                ' For example, a deductible amount of 50000 becomes 40000 in 2014
                                ' and stays 50000 in 2015.
                                Case "Deduction under section 80D"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(.CurrentRow.Cells(7).Value) > 100000 Then
                                                .CurrentRow.Cells(7).Value = 100000
                                            End If
                                        Case 2015, 2016, 2017
                                            If CDbl(.CurrentRow.Cells(7).Value) > 60000 Then
                                                .CurrentRow.Cells(7).Value = 60000
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(7).Value) > 40000 Then
                                                .CurrentRow.Cells(7).Value = 40000
                                            End If

                                    End Select
                                ' For example, a deductible amount of 120000 stays 120000 in 2015
                                ' but becomes 100000 in 2013.
                                Case "Deduction under section 80DD"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2015
                                            If CDbl(.CurrentRow.Cells(7).Value) > 125000 Then
                                                .CurrentRow.Cells(7).Value = 125000
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(7).Value) > 100000 Then
                                                .CurrentRow.Cells(7).Value = 100000
                                            End If
                                    End Select
                                ' For example, a deductible amount of 30000 stays 30000 in 2016
                                ' but becomes 24000 in 2015.
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            If CDbl(.CurrentRow.Cells(7).Value) > 60000 Then
                                                .CurrentRow.Cells(7).Value = 60000
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(7).Value) > 24000 Then
                                                .CurrentRow.Cells(7).Value = 24000
                                            End If
                                    End Select
                                ' The cap is 50000 in every year, with no year check.
                                Case "Deduction under section 80CCD(1B)"
                                    If CDbl(.CurrentRow.Cells(7).Value) > 50000 Then
                                        .CurrentRow.Cells(7).Value = 50000
                                    End If

                                ' The caps are the same as for 80DD. A section not listed in this
                                ' block leaves the typed deductible amount unchanged, and column 7
                                ' is never copied back into column 6.
                                Case "Deduction under section 80U"

                                    Select Case gCurrentFinyear
                                        Case Is >= 2015
                                            If CDbl(.CurrentRow.Cells(7).Value) > 125000 Then
                                                .CurrentRow.Cells(7).Value = 125000
                                            End If
                                        Case Else
                                            If CDbl(.CurrentRow.Cells(7).Value) > 100000 Then
                                                .CurrentRow.Cells(7).Value = 100000
                                            End If
                                    End Select

                            End Select
                        End If
                End Select
            End With
            ' Rounding runs after every edit that reaches this point, including edits to the
            ' section and description columns. An empty amount cell is skipped. Math.Round uses banker's rounding, so 2.5 becomes 2 and
            ' 3.5 becomes 4 with whole amounts, and 0.125 becomes 0.12 with two decimals.
            If roundoffsalflag = True Then
                ' Column 5 is rounded first, then 6, then 7. CDbl throws on a blank or non-numeric
                ' string, so such a value in column 6 or 7 stops the rounding after column 5 has
                ' already been rewritten. For example, with whole-number rounding, 10000.5 becomes
                ' 10000 and 10001.5 becomes 10002.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 0)
            Else
                ' With two decimals, a claim of 12345.678 becomes 12345.68. Every rounded cell is
                ' written back as a Double, whatever type it held before.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 2)

            End If

        Catch ex As Exception
            ' The message is shown, and the row keeps whatever values were written before the
            ' exception. Earlier caps may have been applied without the rounding.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End Try

    End Sub

End Class
