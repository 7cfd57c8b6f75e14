' Applies per-section amount limits to the current row of a salary grid when an amount cell is
' left, then rounds that row's amounts. The Leave handler picks the target grid from the
' form-level name in dgvedit and reads the section text from column 3 of the current row. It then
' branches on gCurrentFinyear to cap or clear the row. An edit to column 5 sets columns 6 and 7,
' an edit to column 6 sets column 7, and an edit to column 7 is capped alone. The exception is the
' earlier-year branches, which zero the whole row. Rounding to whole units or two decimals
' follows, chosen by roundoffsalflag.
Option Compare Text

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Calculation"

    ''' <summary>
    ''' Runs when the cell editor in one of the four salary grids loses focus. It keeps columns 6
    ''' and 7 in step with the edited amount and caps them at the limit for the section named in
    ''' column 3 and the year in gCurrentFinyear. It then rounds columns 5 to 7. Every grid handled
    ''' here must keep this layout: section text at index 3 and amounts at 5, 6 and 7.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(sender As Object, e As EventArgs)
        ' All the work sits in one Try. A failed cast or conversion anywhere, including in the
        ' rounding, stops the handler at that point and goes to the Catch at the end instead of
        ' reaching the caller.
        Try

            ' This grid is only a placeholder that each matched branch below replaces. When
            ' dgvedit matches none of the names, dgv stays this grid, which this code never adds
            ' to the form, so no visible grid is changed.
            Dim dgv As New Telerik.WinControls.UI.RadGridView

            ' dgvedit must hold one of these four names for the edit to reach the intended grid.
            If dgvedit = "DgvChapterVIAOthers" Then
                ' The If chain compares dgvedit with Option Compare Text in force, so a name that
                ' differs only in case still selects the grid.
                dgv = DgvChapterVIAOthers
            ElseIf dgvedit = "DgvChapterVIA80C" Then
                dgv = DgvChapterVIA80C
            ElseIf dgvedit = "DGVAllowances" Then
                ' DGVAllowances and DGVGratuity go through the same section checks as the two
                ' chapter grids, so their column 3 text alone decides whether a cap applies.
                dgv = DGVAllowances
            ElseIf dgvedit = "DGVGratuity" Then
                ' Only the reference is taken here, so every later write goes straight to the
                ' cells of the chosen grid's current row.
                dgv = DGVGratuity
            End If

            ' If the sender is not a RadTextBoxEditorElement, CType throws and the Catch reports
            ' it.
            Dim sender1 As Telerik.WinControls.UI.RadTextBoxEditorElement = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
            ' Option Compare Text is set for this file, so these column names and every section
            ' text compared below match regardless of case.
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                ' Text columns are told apart by name, while the amount columns fall to Case Else
                ' and are told apart by index. Renaming an amount column does not change which
                ' block runs, but moving it does.
                Case "AllDesc", "Description"
                    If sender1.Text.Length > 49 Then
                    End If
                Case "Section"

                    If sender1.Text.Length > 6 Then
                    End If
                ' Any column not named above lands here. An index other than 5, 6 or 7 matches
                ' none of the three blocks below and goes straight to the rounding.
                Case Else

                    ' The three index tests are separate Ifs, but the current cell has a single
                    ' index, so at most one block runs per Leave. The blocks work on the values
                    ' stored in the grid cells, not on the editor's text.
                    If dgv.CurrentCell.ColumnIndex = 5 Then

                        ' This IsDBNull check guards the CDbl calls below, which throw on DBNull.
                        ' Exit Sub also skips the rounding at the end. A cell holding Nothing
                        ' passes the check and converts to 0.
                        If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                            Exit Sub
                        End If


                        ' Column 5 is checked after column 3, so a row with no section exits
                        ' without reading the amount. Either DBNull leaves columns 6 and 7 as they
                        ' were.
                        If IsDBNull(dgv.CurrentRow.Cells(5).Value) Then
                            Exit Sub
                        End If

                        Dim SerS80 As String
                        ' CStr turns a non-string value in column 3 into text before the
                        ' comparisons. Only DBNull is guarded above.
                        SerS80 = CStr(dgv.CurrentRow.Cells(3).Value)
                        ' The section text must equal one of these strings as a whole, apart from
                        ' case. Extra spaces or different wording send the row to the final Else,
                        ' where nothing is capped.
                        If SerS80 = "Deduction under section 80EEA" Then
                            ' Each year test reads gCurrentFinyear as it stands when the cell
                            ' loses focus. Rows already adjusted are not revisited by this handler
                            ' if the year changes later.
                            Select Case gCurrentFinyear

                                Case Is >= 2019
                                    ' Only columns 6 and 7 are capped; column 5 keeps the entered
                                    ' amount. For example, 180000 entered for 80EEA in 2019 or
                                    ' later leaves column 5 at 180000 and sets 6 and 7 to 150000.
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 150000 Then
                                        ' Writing the integer cap replaces whatever the cell held.
                                        ' The rounding step at the end reads it back through CDbl
                                        ' and stores a Double.
                                        dgv.CurrentRow.Cells(6).Value = 150000
                                        dgv.CurrentRow.Cells(7).Value = 150000
                                    Else
                                        ' Below the cap, the raw cell object is copied without
                                        ' conversion. Columns 6 and 7 therefore hold exactly what
                                        ' column 5 holds until the rounding step converts all
                                        ' three.
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                                Case Else
                                    ' Before 2019 this section allows nothing, so the amount
                                    ' entered in column 5 is cleared as well.
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80EEB" Then
                            Select Case gCurrentFinyear

                                ' 80EEB follows the 80EEA rule. For example, 120000 in 2020 copies
                                ' 120000 to columns 6 and 7, while any amount in 2018 zeroes all
                                ' three columns.
                                Case Is >= 2019
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 150000 Then
                                        dgv.CurrentRow.Cells(6).Value = 150000
                                        dgv.CurrentRow.Cells(7).Value = 150000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80TTB" Then
                            ' For example, 70000 in 2019 gives 50000 in columns 6 and 7 while
                            ' column 5 stays 70000. In 2017 all three columns become 0.
                            Select Case gCurrentFinyear

                                ' 80TTB counts from 2018 with a 50000 cap; earlier years clear the
                                ' whole row.
                                Case Is >= 2018
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                        dgv.CurrentRow.Cells(6).Value = 50000
                                        dgv.CurrentRow.Cells(7).Value = 50000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select
                        ElseIf SerS80 = "Deduction under section 80GGC" Then
                            ' 80GGC counts only from 2018, and earlier years zero the row. For
                            ' example, 3000 in 2018 gives 3000 in columns 6 and 7, and 3000 in
                            ' 2017 clears all three.
                            Select Case gCurrentFinyear

                                Case Is >= 2018
                                    ' Val reads the leading number and gives 0 for text it cannot
                                    ' read, where CDbl would throw. 80GGC has no cap, so columns 6
                                    ' and 7 end up equal to Val of column 5.
                                    If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                        ' The zero test only chooses between writing 0 and writing
                                        ' Val of column 5, which is also 0 in that case, so both
                                        ' arms give the same number for such input.
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    Else
                                        ' Unlike the capped sections, these arms write the number
                                        ' from Val, not the raw cell. Text such as 2500 stored as
                                        ' a string becomes the number 2500 in columns 6 and 7.
                                        dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80GGA" Then
                            ' For example, 7000 in 2013 gives 7000 in columns 6 and 7, while 7000
                            ' in 2011 zeroes all three columns.
                            Select Case gCurrentFinyear

                                ' From 2012, 80GGA is copied in full with no cap, as 80GGC is from
                                ' 2018.
                                Case Is >= 2012

                                    If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80EE" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2013
                                    ' 80EE counts from 2013 with a 100000 cap.
                                    If Val(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    Else
                                        ' Here the cap test uses Val but the copy uses CDbl, so
                                        ' columns 6 and 7 receive a Double rather than the raw
                                        ' cell object. An amount that CDbl cannot read throws and
                                        ' goes to the Catch.
                                        dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                        dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select
                        ElseIf SerS80 = "Deduction under section 80DDB" Then
                            ' 80DDB counts from 2012 with no cap. A zero amount writes 0, and any
                            ' other amount is copied through CDbl, so 45000 gives 45000 in columns
                            ' 6 and 7. Earlier years clear the row.
                            Select Case gCurrentFinyear

                                Case Is >= 2012
                                    If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                        dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select
                        ElseIf SerS80 = "Deduction under section 80CCG" Then

                            ' 80CCG allows half the amount, up to 25000. For example, 30000 gives
                            ' 15000, and anything over 50000 gives 25000. That equals half of
                            ' 50000, so the two arms meet at the boundary.
                            Select Case gCurrentFinyear

                                Case Is >= 2012
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                        dgv.CurrentRow.Cells(6).Value = 25000
                                        dgv.CurrentRow.Cells(7).Value = 25000
                                    Else
                                        ' Halving can leave half a unit. With whole-unit rounding
                                        ' on, 15001 halves to 7500.5, which the final Math.Round
                                        ' turns into 7500.
                                        dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                        dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80TTA" Then
                            ' For example, 12000 in 2015 gives 10000 in columns 6 and 7, and 8000
                            ' is copied as it is. Any amount before 2012 zeroes the row.
                            Select Case gCurrentFinyear

                                Case Is >= 2012
                                    ' 80TTA counts from 2012 with a 10000 cap.
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 10000 Then
                                        dgv.CurrentRow.Cells(6).Value = 10000
                                        dgv.CurrentRow.Cells(7).Value = 10000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select
                        ElseIf SerS80 = "Deduction under section 80CCF" Then
                            ' For 80CCF the capped case is the earlier one, the reverse of the
                            ' other sections, which allow more from their start year on.
                            Select Case gCurrentFinyear

                                ' From 2012, 80CCF allows nothing: columns 6 and 7 go to 0 while
                                ' column 5 keeps what was entered. The other sections'
                                ' earlier-year branches clear column 5 too.
                                Case Is >= 2012
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0

                                Case Else
                                    ' Years before 2012 cap 80CCF at 20000.
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 20000 Then
                                        ' For example, 25000 in 2010 gives 20000 in columns 6 and
                                        ' 7, and 15000 is copied whole.
                                        dgv.CurrentRow.Cells(6).Value = 20000
                                        dgv.CurrentRow.Cells(7).Value = 20000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If


                            End Select
                        ElseIf SerS80 = "Deduction under section 80D" Then
                            Select Case gCurrentFinyear

                                ' The 80D limit steps by year: 100000 from 2018, 60000 for 2015 to
                                ' 2017, and 40000 before that. For example, 75000 is capped to
                                ' 60000 in 2016 but kept whole in 2018.
                                Case Is >= 2018
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                                Case 2015, 2016, 2017
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 60000 Then
                                        dgv.CurrentRow.Cells(6).Value = 60000
                                        dgv.CurrentRow.Cells(7).Value = 60000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                                ' For example, 50000 in 2014 becomes 40000 in columns 6 and 7,
                                ' while in 2015 it is capped at 60000 and so kept whole.
                                Case Else
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 40000 Then
                                        dgv.CurrentRow.Cells(6).Value = 40000
                                        dgv.CurrentRow.Cells(7).Value = 40000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                            End Select
                        ElseIf SerS80 = "Deduction under section 80DD" Then
                            ' 80DD applies a 100000 cap in every year, with no year check; 80U
                            ' below does the same.
                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                dgv.CurrentRow.Cells(6).Value = 100000
                                dgv.CurrentRow.Cells(7).Value = 100000
                            Else
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End If


                        ElseIf SerS80 = "Deduction under section 80GG" Then
                            ' For example, 30000 becomes 24000 in columns 6 and 7 in 2015 and
                            ' stays 30000 in 2016.
                            Select Case gCurrentFinyear

                                ' The 80GG limit is 60000 from 2016 and 24000 before that.
                                Case Is >= 2016
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 60000 Then
                                        dgv.CurrentRow.Cells(6).Value = 60000
                                        dgv.CurrentRow.Cells(7).Value = 60000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                                Case Else
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 24000 Then
                                        dgv.CurrentRow.Cells(6).Value = 24000
                                        dgv.CurrentRow.Cells(7).Value = 24000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                            End Select
                        ElseIf SerS80 = "Deduction under section 80U" Then
                            ' For example, 125000 in any year leaves column 5 at 125000 and sets
                            ' columns 6 and 7 to 100000.
                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                dgv.CurrentRow.Cells(6).Value = 100000
                                dgv.CurrentRow.Cells(7).Value = 100000
                            Else
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End If

                        Else
                            ' Sections not listed here pass through uncapped. A section that gets
                            ' a limit needs a branch here and in the column 6 and column 7 blocks,
                            ' because each block repeats the limits.
                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                        End If

                    End If

                    ' An edit to column 6 is checked against the section limits, then copied to
                    ' column 7. Column 5 is left as entered.
                    If dgv.CurrentCell.ColumnIndex = 6 Then

                        ' Here the column 6 check comes before the section check, the reverse of
                        ' the column 5 block. Either DBNull exits before any cap or copy to column
                        ' 7.
                        If IsDBNull(dgv.CurrentRow.Cells(6).Value) Then
                            Exit Sub
                        End If



                        If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                            Exit Sub
                        End If


                        ' Each of the three blocks declares its own SerS80, because a Dim inside
                        ' an If is scoped to that block.
                        Dim SerS80 As String
                        SerS80 = CStr(dgv.CurrentRow.Cells(3).Value)
                        ' Unlike the column 5 block, these caps compare and rewrite column 6
                        ' itself. For example, 160000 typed for 80EEA in 2020 becomes 150000, and
                        ' column 7 then takes 150000 at the end of this block.
                        If SerS80 = "Deduction under section 80EEA" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2019
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 150000 Then
                                        dgv.CurrentRow.Cells(6).Value = 150000
                                    End If

                                Case Else
                                    ' In earlier years an edit to column 6 still zeroes column 5,
                                    ' so this block can change a column to its left.
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80EEB" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2019
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 150000 Then
                                        dgv.CurrentRow.Cells(6).Value = 150000
                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80TTB" Then
                            ' With no Case Else, a year before the start year leaves the typed
                            ' column 6 amount as it is for 80TTB, 80EE, 80DDB, 80CCG and 80TTA.
                            ' That amount is still copied to column 7 below.
                            Select Case gCurrentFinyear

                                Case Is >= 2018
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 50000 Then
                                        dgv.CurrentRow.Cells(6).Value = 50000

                                    End If

                            End Select

                        ElseIf SerS80 = "Deduction under section 80GGC" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2018
                                    ' For 80GGC and 80GGA, column 6 is rebuilt from column 5, so a
                                    ' value typed into column 6 is replaced.
                                    If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                        dgv.CurrentRow.Cells(6).Value = 0
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)

                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80GGA" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2012

                                    If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                        dgv.CurrentRow.Cells(6).Value = 0

                                    Else
                                        dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)

                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80EE" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2013
                                    If Val(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000

                                    End If

                            End Select

                        ElseIf SerS80 = "Deduction under section 80DDB" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2012

                                    ' For 80DDB this writes 0 only where Val already reads 0. Any
                                    ' amount Val can read is kept, with no cap, and text that Val
                                    ' reads as 0 is replaced by the number 0.
                                    If Val(dgv.CurrentRow.Cells(6).Value) = 0 Then

                                        dgv.CurrentRow.Cells(6).Value = 0
                                    End If

                            End Select

                        ElseIf SerS80 = "Deduction under section 80CCG" Then

                            Select Case gCurrentFinyear

                                Case Is >= 2012
                                    ' In this block 80CCG is capped at 25000 without halving.
                                    ' Typed 20000 stays 20000 and 40000 becomes 25000; only an
                                    ' edit to column 5 applies the half.
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 25000 Then


                                        dgv.CurrentRow.Cells(6).Value = 25000
                                    End If

                            End Select

                        ElseIf SerS80 = "Deduction under section 80TTA" Then

                            Select Case gCurrentFinyear

                                Case Is >= 2012
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 10000 Then
                                        dgv.CurrentRow.Cells(6).Value = 10000

                                    End If

                            End Select
                        ElseIf SerS80 = "Deduction under section 80CCF" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2012

                                    ' From 2012, any non-zero 80CCF amount in column 6 is forced
                                    ' to 0.
                                    If Val(dgv.CurrentRow.Cells(6).Value) <> 0 Then
                                        dgv.CurrentRow.Cells(6).Value = 0

                                    End If

                                Case Else
                                    ' Before 2012 the 20000 cap applies, so 25000 typed in 2011
                                    ' becomes 20000 and is then copied to column 7.
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 20000 Then
                                        dgv.CurrentRow.Cells(6).Value = 20000

                                    End If

                            End Select
                        ElseIf SerS80 = "Deduction under section 80D" Then

                            Select Case gCurrentFinyear

                                Case Is >= 2018
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000

                                    End If

                                ' Years from 2018 are caught by the case above, so this list only
                                ' takes 2015 to 2017. Anything earlier falls to the 40000 cap.
                                Case 2015, 2016, 2017
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 60000 Then
                                        dgv.CurrentRow.Cells(6).Value = 60000

                                    End If

                                Case Else
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 40000 Then
                                        dgv.CurrentRow.Cells(6).Value = 40000
                                    End If

                            End Select

                        ElseIf SerS80 = "Deduction under section 80DD" Then
                            ' 80DD and 80U are capped at 100000 here regardless of
                            ' gCurrentFinyear, matching the column 5 block.
                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                dgv.CurrentRow.Cells(6).Value = 100000


                            End If

                        ElseIf SerS80 = "Deduction under section 80GG" Then
                            ' For example, 30000 typed into column 6 in 2015 becomes 24000 and is
                            ' copied to column 7, while in 2016 it stays 30000.
                            Select Case gCurrentFinyear

                                Case Is >= 2016
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 60000 Then
                                        dgv.CurrentRow.Cells(6).Value = 60000


                                    End If

                                Case Else
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 24000 Then
                                        dgv.CurrentRow.Cells(6).Value = 24000
                                    End If

                            End Select

                        ElseIf SerS80 = "Deduction under section 80U" Then
                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                dgv.CurrentRow.Cells(6).Value = 100000
                            End If

                        End If

                        ' After an edit to column 6, column 7 always takes column 6's capped
                        ' value, overwriting anything entered in column 7 separately.
                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(6).Value


                    End If

                    ' Editing column 7 caps only column 7. Columns 5 and 6 change only in the
                    ' branches that clear the row for earlier years.
                    If dgv.CurrentCell.ColumnIndex = 7 Then

                        ' Here the section is checked before column 7, in the same order as the
                        ' column 5 block. Either DBNull exits with nothing capped.
                        If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                            Exit Sub
                        End If
                        If IsDBNull(dgv.CurrentRow.Cells(7).Value) Then
                            Exit Sub
                        End If


                        Dim SerS80 As String
                        SerS80 = CStr(dgv.CurrentRow.Cells(3).Value)
                        ' Each cap here writes only column 7, so column 7 can end up different
                        ' from column 6. For example, 80TTA in 2015 with 9000 in column 6 and
                        ' 12000 typed into column 7 ends with 9000 and 10000.
                        If SerS80 = "Deduction under section 80EEA" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2019
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 150000 Then
                                        dgv.CurrentRow.Cells(7).Value = 150000
                                    End If

                                Case Else
                                    ' For 80EEA and 80EEB before 2019 the whole row is zeroed,
                                    ' even though only column 7 was edited.
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80EEB" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2019
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 150000 Then
                                        dgv.CurrentRow.Cells(7).Value = 150000

                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80TTB" Then
                            ' As in the column 6 block, 80TTB, 80EE, 80DDB, 80CCG and 80TTA have
                            ' no Case Else, so a typed column 7 amount is kept as it is in years
                            ' before their start year.
                            Select Case gCurrentFinyear

                                Case Is >= 2018
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 50000 Then
                                        dgv.CurrentRow.Cells(7).Value = 50000


                                    End If

                            End Select

                        ElseIf SerS80 = "Deduction under section 80GGC" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2018
                                    ' The test reads column 5, not column 7, so the typed column 7
                                    ' amount has no effect. With 4000 in column 5, typing 9000
                                    ' into column 7 leaves 4000.
                                    If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then

                                        dgv.CurrentRow.Cells(7).Value = 0
                                    Else

                                        ' As with column 6, column 7 for 80GGC and 80GGA is reset
                                        ' to Val of column 5.
                                        dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)

                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80GGA" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2012

                                    If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then

                                        dgv.CurrentRow.Cells(7).Value = 0
                                    Else

                                        dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)

                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(5).Value = 0
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                            End Select

                        ElseIf SerS80 = "Deduction under section 80EE" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2013
                                    If Val(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(7).Value = 100000


                                    End If

                            End Select

                        ElseIf SerS80 = "Deduction under section 80DDB" Then
                            Select Case gCurrentFinyear

                                Case Is >= 2012
                                    ' As in the column 6 block, this rewrites only a column 7
                                    ' value that Val reads as 0. Other amounts stay as typed, with
                                    ' no cap.
                                    If Val(dgv.CurrentRow.Cells(7).Value) = 0 Then

                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If

                            End Select

                        ElseIf SerS80 = "Deduction under section 80CCG" Then

                            Select Case gCurrentFinyear

                                Case Is >= 2012
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 25000 Then
                                        dgv.CurrentRow.Cells(7).Value = 25000


                                    End If

                            End Select

                        ElseIf SerS80 = "Deduction under section 80TTA" Then

                            Select Case gCurrentFinyear

                                Case Is >= 2012
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 10000 Then
                                        dgv.CurrentRow.Cells(7).Value = 10000


                                    End If

                            End Select
                        ElseIf SerS80 = "Deduction under section 80CCF" Then

                            Select Case gCurrentFinyear

                                Case Is >= 2012
                                    ' For example, 5000 typed into column 7 in 2013 becomes 0,
                                    ' while column 6 keeps whatever it held.
                                    If Val(dgv.CurrentRow.Cells(7).Value) <> 0 Then
                                        dgv.CurrentRow.Cells(7).Value = 0

                                    End If

                                Case Else
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 20000 Then
                                        dgv.CurrentRow.Cells(7).Value = 20000


                                    End If

                            End Select
                        ElseIf SerS80 = "Deduction under section 80D" Then

                            Select Case gCurrentFinyear

                                Case Is >= 2018
                                    ' For example, 45000 typed into column 7 in 2013 becomes
                                    ' 40000, and 70000 in 2017 becomes 60000. Column 6 is not
                                    ' touched in either case.
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(7).Value = 100000


                                    End If

                                Case 2015, 2016, 2017
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 60000 Then
                                        dgv.CurrentRow.Cells(7).Value = 60000


                                    End If

                                Case Else
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 40000 Then
                                        dgv.CurrentRow.Cells(7).Value = 40000

                                    End If

                            End Select
                        ElseIf SerS80 = "Deduction under section 80DD" Then

                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                dgv.CurrentRow.Cells(7).Value = 100000


                            End If


                        ElseIf SerS80 = "Deduction under section 80GG" Then
                            ' For example, 30000 typed into column 7 in 2015 becomes 24000, with
                            ' column 6 kept as it was.
                            Select Case gCurrentFinyear

                                Case Is >= 2016
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 60000 Then
                                        dgv.CurrentRow.Cells(7).Value = 60000


                                    End If

                                Case Else
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 24000 Then
                                        dgv.CurrentRow.Cells(7).Value = 24000
                                    End If

                            End Select
                        ElseIf SerS80 = "Deduction under section 80U" Then
                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                dgv.CurrentRow.Cells(7).Value = 100000
                            End If

                        End If



                    End If

            End Select

            ' Rounding runs on every path that reaches the end of the Try. That includes edits to
            ' the description and section columns, and a DBNull cell
            ' among columns 5 to 7 is skipped. CDbl on non-numeric text throws, and the Catch
            ' reports it. Math.Round rounds halves to even: with whole units, 12500.5
            ' becomes 12500 and 12501.5 becomes 12502.
            If roundoffsalflag = True Then
                ' With the flag on, each of columns 5 to 7 is rounded to whole units, so 1234.6
                ' becomes 1235. Raw values copied from column 5 by the cap branches come back here
                ' as Doubles.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 0)
            Else
                ' With the flag off, amounts keep two decimals, so 1234.567 becomes 1234.57 and a
                ' cap such as 150000 is written back as the Double 150000.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 2)
            End If
        Catch ex As Exception
            ' The error is passed to ShowMessage and not rethrown. Cells written before it keep
            ' their new values, so a row can be left with column 6 changed and column 7 not.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

#End Region

End Class
