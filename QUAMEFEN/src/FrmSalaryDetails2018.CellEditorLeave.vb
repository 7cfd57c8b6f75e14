' Recomputes the deduction amounts of one grid row after a text cell editor loses focus. The grid
' comes from the shared field dgvedit, which each grid's CellEditorInitialized handler sets to
' that grid's name, and the work then depends on which column of that grid's current cell was
' left. An edit of column 5 derives columns 6 and 7 from it, an edit of column 6 caps it and
' copies it to 7, and an edit of column 7 caps it alone. Each limit is chosen by the section
' description in column 3 and the financial year in gCurrentFinyear. Every path that neither exits
' early nor throws ends by rounding columns 5 to 7 according to roundoffsalflag, and Option
' Compare Text makes the string matches on grid names, column names and section descriptions
' ignore letter case.
Option Compare Text

Imports System.Data.SqlClient
Imports DataAccessLayer.Connection
Imports GenricClass.EventRaisedForm
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Localization

Partial Public Class FrmSalaryDetails2018
    Inherits RadForm

    ''' <summary>
    ''' Results are computed from the current row's cells and from shared state, not from e. Every
    ''' cell is read and written by position on dgv.CurrentRow, so the row changed is whichever one
    ''' is current when focus leaves, and dgvedit must name the grid that owns the editor.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(sender As Object, e As EventArgs)
        ' One Try covers the whole handler, so a failure anywhere, from choosing the grid to the
        ' last rounding step, goes to the single Catch at the end.
        Try
            ' If dgvedit names none of the three grids, dgv stays this new grid with no rows or
            ' columns, so the column lookup on its current cell fails and the Catch reports it.
            Dim dgv As New RadGridView
            ' dgvedit must name one of these three grids. The rest of the handler works on that
            ' grid's current row and cell and indexes cells by position.
            Select Case dgvedit
                ' Under Option Compare Text these names match dgvedit whatever its letter case.
                ' The allowances-grid and other-deductions-grid editor handlers store exactly the
                ' strings in the first and third Case here.
                Case "DgvChapterVIAOthers"
                    dgv = DgvChapterVIAOthers
                ' This grid is reached only when dgvedit holds this name, and it is then processed
                ' with the same column positions as the other two.
                Case "DgvChapterVIA80C"
                    dgv = DgvChapterVIA80C
                ' For the allowances grid the same positions 3, 5, 6 and 7 are used, so the rules
                ' below apply to whatever that grid holds in them.
                Case "DGVAllowances"
                    dgv = DGVAllowances
            End Select

            ' sender must be a RadTextBoxEditorElement. Any other sender makes CType throw, which
            ' the Catch reports.
            Dim tb As RadTextBoxEditorElement = CType(sender, RadTextBoxEditorElement)
            ' The column is matched by name first. Only names other than the description and
            ' "Section" names go on to the index tests, so a column with one of those names at
            ' position 5, 6 or 7 skips the amount rules.
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                Case "AllDesc", "Description"
                    If tb.Text.Length > 49 Then
                    End If
                Case "Section"
                    If tb.Text.Length > 6 Then
                    End If
                ' The three If blocks that follow each test dgv.CurrentCell.ColumnIndex, which
                ' none of them changes, so at most one of them runs per call and any other column
                ' index goes straight to the rounding.
                Case Else
                        ' Column positions used below: 3 holds the section description, 5 the
                        ' amount entered, and 6 and 7 the two amounts derived from it. Editing
                        ' column 5 recalculates 6 and 7 from scratch.
                        If dgv.CurrentCell.ColumnIndex = 5 Then
                            ' A row without a section description, or with an empty amount, is
                            ' left untouched. Exit Sub also skips the rounding at the end.
                            If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                                Exit Sub
                            Else
                                If IsDBNull(dgv.CurrentRow.Cells(5).Value) Then
                                    Exit Sub
                                End If
                                ' Option Compare Text makes this match ignore letter case, but the
                                ' wording must otherwise equal the description exactly. Any other
                                ' text falls to Case Else and is copied through uncapped.
                                Select Case CType(dgv.CurrentRow.Cells(3).Value, String)
                                    ' Most section cases below share one shape: an inner Select on
                                    ' the year picks a cap, and years before the first listed
                                    ' bound zero columns 5 to 7. 80CCF, 80D, 80DD, 80GG and 80U do
                                    ' not zero the row.
                                    Case "Deduction under section 80EEA"
                                        ' gCurrentFinyear is compared as a number against the year
                                        ' where the cap starts, so 2019 and every later year share
                                        ' the one 150000 limit.
                                        Select Case gCurrentFinyear
                                            ' From 2019 the section is capped at 150000 in columns
                                            ' 6 and 7, while column 5 keeps what was entered. For
                                            ' example, typing 180000 gives 180000, 150000, 150000.
                                            Case Is >= 2019
                                                ' Cell values are Object, so this comparison is
                                                ' late-bound. A numeric value compares as a number,
                                                ' while text that cannot be read as a number throws
                                                ' and ends in the Catch. Branches that wrap the cell
                                                ' in Val instead read non-numeric text as 0.
                                                If dgv.CurrentRow.Cells(5).Value > 150000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 150000
                                                    dgv.CurrentRow.Cells(7).Value = 150000
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                                End If
                                            Case Else
                                                ' Before the section's first year the whole row is
                                                ' zeroed, including the amount just typed into
                                                ' column 5.
                                                dgv.CurrentRow.Cells(5).Value = 0
                                                dgv.CurrentRow.Cells(6).Value = 0
                                                dgv.CurrentRow.Cells(7).Value = 0
                                        End Select

                                    ' 80EEB follows the 80EEA rule exactly: from 2019, typing
                                    ' 200000 gives 150000 in columns 6 and 7, and 2018 or earlier
                                    ' zeroes all three cells.
                                    Case "Deduction under section 80EEB"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2019
                                                If dgv.CurrentRow.Cells(5).Value > 150000 Then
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

                                    ' 80TTB starts a year earlier, in 2018, with a 50000 cap.
                                    ' Typing 65000 in 2018 leaves column 5 at 65000 and sets 6 and
                                    ' 7 to 50000, while in 2017 the row is zeroed.
                                    Case "Deduction under section 80TTB"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2018
                                                ' At exactly 50000 the Else branch copies the value,
                                                ' which equals the cap, so both branches give the
                                                ' same result at the boundary.
                                                If dgv.CurrentRow.Cells(5).Value > 50000 Then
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

                                    Case "Deduction under section 80GGC"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2018
                                                ' This section has no cap. Both columns receive Val
                                                ' of column 5, so either branch stores the same
                                                ' number, and numeric text is stored as a Double.
                                                If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                                    ' The zero branch stores an integer 0 and the other
                                                    ' branch a Double, so the cell can hold either type
                                                    ' until the rounding converts both to Double.
                                                    dgv.CurrentRow.Cells(6).Value = 0
                                                    dgv.CurrentRow.Cells(7).Value = 0
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                                    dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                                End If
                                            ' Before 2018, 80GGC zeroes the row instead of copying
                                            ' the amount.
                                            Case Else
                                                dgv.CurrentRow.Cells(5).Value = 0
                                                dgv.CurrentRow.Cells(6).Value = 0
                                                dgv.CurrentRow.Cells(7).Value = 0
                                        End Select

                                    ' 80GGA uses the same Val copy as 80GGC, but from 2012.
                                    Case "Deduction under section 80GGA"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2012
                                                ' Val reads only the leading number of text.
                                                ' "12,000" gives 12 because the comma stops it, and
                                                ' "5000abc" gives 5000, so columns 6 and 7 then hold
                                                ' those numbers.
                                                If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                                    dgv.CurrentRow.Cells(6).Value = 0
                                                    dgv.CurrentRow.Cells(7).Value = 0
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                                    dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                                End If
                                            ' Before 2012 the 80GGA row is zeroed.
                                            Case Else
                                                dgv.CurrentRow.Cells(5).Value = 0
                                                dgv.CurrentRow.Cells(6).Value = 0
                                                dgv.CurrentRow.Cells(7).Value = 0
                                        End Select

                                    Case "Deduction under section 80EE"
                                        Select Case gCurrentFinyear
                                            ' Select Case takes the first matching branch, so the
                                            ' 2016 limit must stay above the 2013 one. With the
                                            ' two swapped, 100000 would apply to every year from
                                            ' 2013. Years before 2013 zero the row.
                                            Case Is >= 2016
                                                ' Val picks the branch but CDbl does the copy. Text
                                                ' that Val reads as a small number but CDbl cannot
                                                ' convert, such as "5000abc", throws into the Catch,
                                                ' while "60000abc" is capped to 50000 without error.
                                                If Val(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 50000
                                                    dgv.CurrentRow.Cells(7).Value = 50000
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                                    dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                                End If
                                            ' From 2013 to 2015 the limit is 100000. Typing 70000
                                            ' copies 70000, while the same amount in 2016 or later
                                            ' is cut to 50000.
                                            Case Is >= 2013
                                                If Val(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 100000
                                                    dgv.CurrentRow.Cells(7).Value = 100000
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                                    dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                                End If
                                            Case Else
                                                dgv.CurrentRow.Cells(5).Value = 0
                                                dgv.CurrentRow.Cells(6).Value = 0
                                                dgv.CurrentRow.Cells(7).Value = 0
                                        End Select
                                    ' 80DDB has no cap from 2012: any nonzero amount is copied to
                                    ' columns 6 and 7 as a Double.
                                    Case "Deduction under section 80DDB"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2012
                                                ' Anything Val reads as 0 stores 0 without reaching
                                                ' CDbl, so empty or non-numeric text gives zeros
                                                ' rather than an exception.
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
                                    Case "Deduction under section 80CCG"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2012
                                                If dgv.CurrentRow.Cells(5).Value > 50000 Then
                                                    ' Only half of the amount qualifies, up to 25000.
                                                    ' For example, 30000 gives 15000 and 80000 gives
                                                    ' 25000, and exactly 50000 also gives 25000 through
                                                    ' the halving branch. Halving can leave a half unit:
                                                    ' 25001 gives 12500.5, which the rounding at the end
                                                    ' turns into 12500 when whole units are set.
                                                    dgv.CurrentRow.Cells(6).Value = 25000
                                                    dgv.CurrentRow.Cells(7).Value = 25000
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value / 2
                                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value / 2
                                                End If
                                            ' Years before 2012 zero the row, as for the other
                                            ' sections that have a start year.
                                            Case Else
                                                dgv.CurrentRow.Cells(5).Value = 0
                                                dgv.CurrentRow.Cells(6).Value = 0
                                                dgv.CurrentRow.Cells(7).Value = 0
                                        End Select
                                    Case "Deduction under section 80TTA"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2012
                                                ' The 10000 cap applies from 2012. Earlier years
                                                ' zero the row.
                                                If dgv.CurrentRow.Cells(5).Value > 10000 Then
                                                    ' For example, 12000 gives 12000, 10000 and 10000,
                                                    ' and 8000 is copied unchanged to both columns.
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
                                    Case "Deduction under section 80CCF"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2012
                                                ' From 2012 columns 6 and 7 are forced to 0, but
                                                ' column 5 keeps the entered amount. The other
                                                ' sections clear column 5 as well in their
                                                ' out-of-range years. Before 2012 the cap is 20000.
                                                dgv.CurrentRow.Cells(6).Value = 0
                                                dgv.CurrentRow.Cells(7).Value = 0
                                            Case Else
                                                ' For years before 2012, typing 25000 gives 20000 in
                                                ' columns 6 and 7, and column 5 keeps 25000.
                                                If dgv.CurrentRow.Cells(5).Value > 20000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 20000
                                                    dgv.CurrentRow.Cells(7).Value = 20000
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                                End If
                                        End Select
                                    ' 80D has three limits chosen by year and no year zeroes the
                                    ' row.
                                    Case "Deduction under section 80D"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2018
                                                ' From 2018, for example, 120000 gives 100000 in
                                                ' columns 6 and 7.
                                                If dgv.CurrentRow.Cells(5).Value > 100000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 100000
                                                    dgv.CurrentRow.Cells(7).Value = 100000
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                                End If
                                            ' This is checked after the 2018 branch, so 2015 to
                                            ' 2017 get 60000 and every year up to 2014 falls to
                                            ' the 40000 limit below.
                                            Case 2015, 2016, 2017
                                                If dgv.CurrentRow.Cells(5).Value > 60000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 60000
                                                    dgv.CurrentRow.Cells(7).Value = 60000
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                                End If
                                            Case Else
                                                ' For 2014 and earlier, 45000 gives 40000, and 35000
                                                ' is copied unchanged.
                                                If dgv.CurrentRow.Cells(5).Value > 40000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 40000
                                                    dgv.CurrentRow.Cells(7).Value = 40000
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                                End If
                                        End Select
                                    ' This section has no year condition, so the 100000 cap
                                    ' applies in every financial year.
                                    Case "Deduction under section 80DD"
                                        If dgv.CurrentRow.Cells(5).Value > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If
                                    Case "Deduction under section 80GG"
                                        Select Case gCurrentFinyear
                                            ' From 2016 the cap is 60000. All earlier years use
                                            ' 24000, and no year zeroes the row.
                                            Case Is >= 2016
                                                If dgv.CurrentRow.Cells(5).Value > 60000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 60000
                                                    dgv.CurrentRow.Cells(7).Value = 60000
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                                End If
                                            Case Else
                                                ' In 2015, typing 30000 gives 24000 in both columns.
                                                ' In 2016 the same amount is copied in full because
                                                ' it is under the 60000 cap.
                                                If dgv.CurrentRow.Cells(5).Value > 24000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 24000
                                                    dgv.CurrentRow.Cells(7).Value = 24000
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                                End If
                                        End Select

                                    ' As with 80DD, a fixed 100000 cap applies in every year.
                                    Case "Deduction under section 80U"
                                        If dgv.CurrentRow.Cells(5).Value > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If
                                    ' Sections not listed above are copied through without any cap
                                    ' or year check.
                                    Case Else
                                        ' The value is copied as stored, without Val or CDbl, so
                                        ' text in column 5 reaches columns 6 and 7 unchanged until
                                        ' the rounding's CDbl converts or rejects it.
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End Select
                            End If
                        End If
                        If dgv.CurrentCell.ColumnIndex = 6 Then
                            ' In this block the limits cap column 6 only. Column 5 is not read or
                            ' changed, except by the year rules that zero the row and by the 80GGC
                            ' and 80GGA rules.
                            If IsDBNull(dgv.CurrentRow.Cells(6).Value) Then
                                ' An empty column 6 exits before the copy at the end of this
                                ' block, so column 7 and the rounding are left as they were.
                                Exit Sub
                            Else
                            End If
                            ' The column 6 block checks its own cell before column 3, the reverse
                            ' of the column 5 block. Either empty cell ends the handler.
                            If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                                Exit Sub
                            Else

                                Select Case CType(dgv.CurrentRow.Cells(3).Value, String)
                                    Case "Deduction under section 80EEA"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2019
                                                ' From 2019, typing 180000 into column 6 gives
                                                ' 150000 in 6 and, through the copy below, also in
                                                ' 7.
                                                If dgv.CurrentRow.Cells(6).Value > 150000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 150000
                                                End If
                                            Case Else
                                                ' Before 2019 an edit of column 6 still zeroes
                                                ' column 5 as well, and the copy then leaves 7 at 0.
                                                dgv.CurrentRow.Cells(5).Value = 0
                                                dgv.CurrentRow.Cells(6).Value = 0
                                                dgv.CurrentRow.Cells(7).Value = 0
                                        End Select

                                    ' 80EEB repeats the 80EEA checks on column 6.
                                    Case "Deduction under section 80EEB"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2019
                                                If dgv.CurrentRow.Cells(6).Value > 150000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 150000
                                                End If
                                            Case Else
                                                dgv.CurrentRow.Cells(5).Value = 0
                                                dgv.CurrentRow.Cells(6).Value = 0
                                                dgv.CurrentRow.Cells(7).Value = 0
                                        End Select

                                    Case "Deduction under section 80TTB"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2018
                                                ' Unlike the column 5 rules, this section and 80EE,
                                                ' 80DDB, 80CCG and 80TTA have no branch here for
                                                ' years before their limit starts, so column 6 keeps
                                                ' what was typed in those years.
                                                If dgv.CurrentRow.Cells(6).Value > 50000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 50000
                                                End If
                                        End Select

                                    Case "Deduction under section 80GGC"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2018
                                                ' For this section the value typed in column 6 is
                                                ' always replaced with Val of column 5.
                                                If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                                    ' If column 5 holds the text "2500", column 6
                                                    ' becomes the Double 2500 whatever was typed into 6.
                                                    dgv.CurrentRow.Cells(6).Value = 0
                                                Else
                                                    dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                                End If
                                            Case Else
                                                dgv.CurrentRow.Cells(5).Value = 0
                                                dgv.CurrentRow.Cells(6).Value = 0
                                                dgv.CurrentRow.Cells(7).Value = 0

                                        End Select

                                    ' 80GGA takes column 6 from column 5 in the same way, starting
                                    ' in 2012. Earlier years zero the row.
                                    Case "Deduction under section 80GGA"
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

                                    ' The comparison uses Val, so text such as "120000" is still
                                    ' capped in 2013 to 2015 and becomes the number 100000. A
                                    ' value at or below the cap stays as typed, text included.
                                    Case "Deduction under section 80EE"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2016
                                                If Val(dgv.CurrentRow.Cells(6).Value) > 50000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 50000
                                                End If
                                            Case Is >= 2013
                                                If Val(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 100000
                                                End If
                                        End Select

                                    Case "Deduction under section 80DDB"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2012
                                                ' Anything Val reads as 0, including non-numeric
                                                ' text, is replaced with a numeric 0 so the rounding
                                                ' below can convert it. Other values are not capped.
                                                If Val(dgv.CurrentRow.Cells(6).Value) = 0 Then
                                                    dgv.CurrentRow.Cells(6).Value = 0
                                                End If
                                        End Select

                                    ' Column 6 is capped at 25000 but not halved, unlike the
                                    ' column 5 rule. Typing 40000 gives 25000, and 20000 stays
                                    ' 20000 even if column 5 holds 40000.
                                    Case "Deduction under section 80CCG"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2012
                                                If dgv.CurrentRow.Cells(6).Value > 25000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 25000
                                                End If
                                        End Select

                                    Case "Deduction under section 80TTA"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2012
                                                ' From 2012, 12000 typed into column 6 becomes
                                                ' 10000. Below the cap the typed value stays.
                                                If dgv.CurrentRow.Cells(6).Value > 10000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 10000
                                                End If
                                        End Select
                                    Case "Deduction under section 80CCF"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2012
                                                ' From 2012 column 6 is forced to 0 whatever was
                                                ' typed, and column 7 follows through the copy after
                                                ' this Select.
                                                If Val(dgv.CurrentRow.Cells(6).Value) <> 0 Then
                                                    dgv.CurrentRow.Cells(6).Value = 0
                                                End If
                                            Case Else
                                                ' Before 2012 the 20000 cap applies to column 6
                                                ' alone, so 25000 becomes 20000.
                                                If dgv.CurrentRow.Cells(6).Value > 20000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 20000
                                                End If
                                        End Select
                                    ' 80D keeps the same three year bands as the column 5 rule,
                                    ' 100000, 60000 and 40000, applied here to column 6.
                                    Case "Deduction under section 80D"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2018
                                                If dgv.CurrentRow.Cells(6).Value > 100000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 100000
                                                End If
                                            Case 2015, 2016, 2017
                                                If dgv.CurrentRow.Cells(6).Value > 60000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 60000
                                                End If
                                            Case Else
                                                If dgv.CurrentRow.Cells(6).Value > 40000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 40000
                                                End If
                                        End Select
                                    ' The 80DD cap of 100000 applies to column 6 in every year, as
                                    ' in the column 5 rule.
                                    Case "Deduction under section 80DD"
                                        If dgv.CurrentRow.Cells(6).Value > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                        End If
                                    ' 80GG caps column 6 at 60000 from 2016 and at 24000 before,
                                    ' so 30000 typed in 2015 becomes 24000.
                                    Case "Deduction under section 80GG"
                                        Select Case gCurrentFinyear
                                            Case Is >= 2016
                                                If dgv.CurrentRow.Cells(6).Value > 60000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 60000
                                                End If
                                            Case Else
                                                If dgv.CurrentRow.Cells(6).Value > 24000 Then
                                                    dgv.CurrentRow.Cells(6).Value = 24000
                                                End If
                                        End Select

                                    ' 80U caps column 6 at 100000 in every year.
                                    Case "Deduction under section 80U"
                                        If dgv.CurrentRow.Cells(6).Value > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                        End If

                                End Select
                            End If
                            ' Editing column 6 always overwrites column 7 with the capped column 6
                            ' value. This holds for every section, including ones not listed
                            ' above, so the two columns are equal after this edit.
                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(6).Value
                        End If

                        ' Editing column 7 checks column 3 before its own cell, and either being
                        ' empty ends the handler without rounding.
                        If dgv.CurrentCell.ColumnIndex = 7 Then
                            If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                                Exit Sub
                            Else
                            End If
                            If IsDBNull(dgv.CurrentRow.Cells(7).Value) Then
                                Exit Sub
                            Else
                            End If
                            ' Column 7 is capped on its own here. Column 6 is left as it is,
                            ' except where a year rule zeroes the whole row, so after this edit
                            ' columns 6 and 7 can differ.
                            Select Case CType(dgv.CurrentRow.Cells(3).Value, String)
                                Case "Deduction under section 80EEA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            ' From 2019, typing 180000 into column 7 gives 150000
                                            ' while column 6 keeps its value.
                                            If dgv.CurrentRow.Cells(7).Value > 150000 Then
                                                dgv.CurrentRow.Cells(7).Value = 150000
                                            End If

                                        ' Before 2019 the whole row is zeroed, even though only
                                        ' column 7 was edited.
                                        Case Else
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                    End Select
                                ' 80EEB repeats the 80EEA checks for column 7.
                                Case "Deduction under section 80EEB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If dgv.CurrentRow.Cells(7).Value > 150000 Then
                                                dgv.CurrentRow.Cells(7).Value = 150000
                                            End If

                                        Case Else
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                    End Select

                                ' 80TTB caps column 7 at 50000 from 2018. Earlier years keep the
                                ' typed value, because there is no branch here that zeroes the
                                ' row.
                                Case "Deduction under section 80TTB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If dgv.CurrentRow.Cells(7).Value > 50000 Then
                                                dgv.CurrentRow.Cells(7).Value = 50000
                                            End If
                                    End Select
                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' As in the column 6 block, column 7 for this section
                                            ' always comes from column 5, not from the value
                                            ' typed.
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
                                ' 80GGA also replaces column 7 with Val of column 5 from 2012, and
                                ' earlier years zero the row.
                                Case "Deduction under section 80GGA"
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
                                ' 80EE compares column 7 through Val, using the same order as
                                ' before: 2016 first, then 2013. Before 2013 column 7 keeps what
                                ' was typed.
                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            If Val(dgv.CurrentRow.Cells(7).Value) > 50000 Then
                                                dgv.CurrentRow.Cells(7).Value = 50000
                                            End If
                                        Case Is >= 2013
                                            If Val(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                                dgv.CurrentRow.Cells(7).Value = 100000
                                            End If
                                    End Select
                                ' 80DDB only turns anything Val reads as 0 into a numeric 0. Other
                                ' values stay uncapped.
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If Val(dgv.CurrentRow.Cells(7).Value) = 0 Then
                                                dgv.CurrentRow.Cells(7).Value = 0
                                            End If
                                    End Select
                                ' As in the column 6 block, column 7 is capped at 25000 but not
                                ' halved.
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If dgv.CurrentRow.Cells(7).Value > 25000 Then
                                                dgv.CurrentRow.Cells(7).Value = 25000
                                            End If
                                    End Select
                                ' 80TTA caps column 7 at 10000 from 2012, so 12000 becomes 10000.
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If dgv.CurrentRow.Cells(7).Value > 10000 Then
                                                dgv.CurrentRow.Cells(7).Value = 10000
                                            End If
                                    End Select
                                ' 80CCF sets column 7 to 0 from 2012 and caps it at 20000 in
                                ' earlier years, leaving column 6 unchanged in both cases.
                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' Any value Val reads as nonzero is replaced. Text
                                            ' that Val reads as 0 stays as typed and is then
                                            ' converted or rejected by the rounding.
                                            If Val(dgv.CurrentRow.Cells(7).Value) <> 0 Then
                                                dgv.CurrentRow.Cells(7).Value = 0
                                            End If
                                        Case Else
                                            If dgv.CurrentRow.Cells(7).Value > 20000 Then
                                                dgv.CurrentRow.Cells(7).Value = 20000
                                            End If
                                    End Select
                                ' 80D uses the same three year bands for column 7 as for columns 5
                                ' and 6.
                                Case "Deduction under section 80D"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If dgv.CurrentRow.Cells(7).Value > 100000 Then
                                                dgv.CurrentRow.Cells(7).Value = 100000
                                            End If
                                        Case 2015, 2016, 2017
                                            If dgv.CurrentRow.Cells(7).Value > 60000 Then
                                                dgv.CurrentRow.Cells(7).Value = 60000
                                            End If
                                        Case Else
                                            If dgv.CurrentRow.Cells(7).Value > 40000 Then
                                                dgv.CurrentRow.Cells(7).Value = 40000
                                            End If
                                    End Select
                                ' 80DD caps column 7 at 100000 in every year.
                                Case "Deduction under section 80DD"
                                    If dgv.CurrentRow.Cells(7).Value > 100000 Then
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    End If
                                ' 80GG caps column 7 at 60000 from 2016 and at 24000 in earlier
                                ' years.
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            If dgv.CurrentRow.Cells(7).Value > 60000 Then
                                                dgv.CurrentRow.Cells(7).Value = 60000

                                            End If
                                        Case Else
                                            If dgv.CurrentRow.Cells(7).Value > 24000 Then
                                                dgv.CurrentRow.Cells(7).Value = 24000
                                            End If
                                    End Select
                                ' 80U caps column 7 at 100000 in every year. This Select has no
                                ' Case Else, so sections not named here leave column 7 as typed.
                                Case "Deduction under section 80U"
                                    If dgv.CurrentRow.Cells(7).Value > 100000 Then
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    End If
                            End Select

                        End If
            End Select
            ' Rounding runs after every edit that gets this far, whichever column was edited,
            ' including description and section edits, and it runs after the caps, so a capped
            ' limit stays a whole number. Math.Round here uses banker's rounding: with the flag
            ' set, 12500.5 becomes 12500 and 12501.5 becomes 12502. A DBNull cell among 5 to 7 is
            ' skipped; a non-numeric value throws and is reported by the Catch below.
            If roundoffsalflag = True Then
                ' Math.Round on a Double returns a Double, so after this line column 5 holds a
                ' Double even where a rule above stored an integer. The integer 150000, for
                ' example, is stored back as the Double 150000.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 0)
            Else
                ' With the flag off, amounts keep two decimals: 1234.567 becomes 1234.57, and
                ' 0.125 becomes 0.12 because the default rounding sends an exact half to the even
                ' digit.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 2)
            End If
        Catch ex As Exception
            ' Any exception is only shown to the user. Cells already written before the failure
            ' keep their new values.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class
