' Keeps the amount columns of the Chapter VI-A grid consistent after each cell edit, using the
' description in column 3 and the year in gCurrentFinyear to pick a ceiling for each listed
' section. Column 5 drives columns 6 and 7, column 6 drives column 7, and column 7 is adjusted
' alone, so the edited column decides which cells change. After the capping, the three amount
' cells are rounded to whole units or two decimals according to roundoffsalflag, and an exception
' ends in ShowMessage with the error text and sProdName. Option Compare Text makes every string
' Select Case in this file ignore letter case. gCurrentFinyear, roundoffsalflag and sProdName are
' state that this handler only reads.
Option Compare Text

Imports System
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data


Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles the end of an edit in the Chapter VI-A grid. Column 3 holds the deduction
    ''' description, and columns 5, 6 and 7 hold the amounts. Edits cascade rightward only: editing
    ''' column 5 rewrites 6 and 7, editing column 6 rewrites 7, and editing column 7 touches only 7.
    ''' The amounts are always rounded at the end, whichever column was edited.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit

        ' This pre-check runs only when the description column itself was edited and the year is
        ' before 2012. `And` does not short-circuit, so both operands are always evaluated.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then

            ' Inside this block e.ColumnIndex is 3, because the enclosing If requires it, so each
            ' cell read and written below is the description cell of the edited row.
            With DgvChapterVIAOthers

                ' The add-new row is not among ChildRows, so it is read through TableAddNewRow
                ' instead of by e.RowIndex.
                If .MasterView.TableAddNewRow.IsCurrent Then

                    ' The Nothing guard keeps ToString from failing on an untouched new-row cell.
                    ' A DBNull value passes the guard, but its ToString is an empty string, which
                    ' matches none of the three descriptions, so nothing is cleared.
                    If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        ' Both sides are upper-cased, so the description text matches in any
                        ' letter case.
                        If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper = "Deduction under section 80TTA".ToUpper Or .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper = "Deduction under section 80TTB".ToUpper Or .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper = "Deduction under section 80GGC".ToUpper Then
                            ' For these three descriptions in a pre-2012 year, cell 4 of the row
                            ' being added is blanked.
                            .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End If
                    End If

                Else

                    ' Existing rows get the same Nothing guard, with the row found through
                    ' ChildRows at e.RowIndex rather than through TableAddNewRow.
                    If Not .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        ' Or evaluates all three comparisons, so the cell value is converted and
                        ' upper-cased three times; the result is the same as with OrElse because
                        ' none of the operands has side effects.
                        If .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper = "Deduction under section 80TTA".ToUpper Or .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper = "Deduction under section 80TTB".ToUpper Or .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper = "Deduction under section 80GGC".ToUpper Then
                            ' The cell written is the one at e.ColumnIndex, which is the
                            ' description cell itself, so choosing one of these three descriptions
                            ' in a pre-2012 year leaves the description empty.
                            .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End If
                    End If


                End If

            End With

        End If

        ' Any conversion failure from here on is caught below and shown as a message. Cells
        ' already assigned before the failure keep their new values.
        Try

            Dim dgv As New RadGridView

            ' From this point dgv refers to the form's grid itself, so each assignment through
            ' dgv.CurrentRow updates DgvChapterVIAOthers directly. The reads and writes below go
            ' through CurrentRow and CurrentCell rather than e.RowIndex and e.ColumnIndex, so they
            ' act on whichever row and cell are current when CellEndEdit fires.
            dgv = DgvChapterVIAOthers

            ' The switch uses the current cell's column, not e.ColumnIndex. The description and
            ' section columns skip all capping but still fall through to the rounding below.
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                ' Column names are compared under Option Compare Text too, so a column named
                ' "description" or "ALLDESC" also matches here. Both names lead to an empty case,
                ' so an edit in such a column goes straight to the rounding step.
                Case "AllDesc", "Description"

                ' A column named Section likewise skips capping; only the rounding below touches
                ' the row after such an edit.
                Case "Section"

                ' Every other column reaches this branch, including columns other than 5, 6 and 7.
                ' The three If blocks below test the current index, which no cell assignment here
                ' changes, so at most one of them runs, and for any other column none does and the
                ' code moves on to rounding.
                Case Else

                    ' Editing column 5 rewrites both 6 and 7 from it, so any manual values in 6 or
                    ' 7 are overwritten here.
                    If dgv.CurrentCell.ColumnIndex = 5 Then

                        ' These early returns also skip the rounding step. A cell holding Nothing
                        ' rather than DBNull passes these checks; CDbl then reads it as 0.
                        If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then Return
                        ' A DBNull amount in column 5 also ends the handler, so clearing column 5
                        ' to DBNull leaves 6 and 7 with their earlier values and nothing is
                        ' rounded.
                        If IsDBNull(dgv.CurrentRow.Cells(5).Value) Then Return

                        ' Under Option Compare Text this Select Case matches descriptions without
                        ' regard to letter case. A description that matches no case falls to Case
                        ' Else and is copied uncapped.
                        Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                            ' Each section case below has the same shape: an inner Select on the
                            ' year, then a comparison of column 5 with the ceiling, writing either
                            ' the ceiling or column 5's value into both 6 and 7. The ceilings, the
                            ' threshold years and the conversion function, CDbl or Val, are what
                            ' differ.
                            Case "Deduction under section 80EEA"

                                ' Case Is >= 2019 takes 2019 and every later year; any smaller
                                ' value falls to Case Else. Every year Select in this handler
                                ' reads the same way.
                                Select Case gCurrentFinyear

                                    ' Cap of 150000 from 2019 on. For example, 180000 in column 5
                                    ' gives 150000 in 6 and 7, while 90000 is copied as is. Column
                                    ' 5 itself is never capped.
                                    Case Is >= 2019
                                        ' CDbl throws InvalidCastException for text it cannot
                                        ' parse, for example "abc"; control then jumps to the
                                        ' Catch, and 6 and 7 keep the values they had before this
                                        ' edit.
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 150000 Then
                                            dgv.CurrentRow.Cells(6).Value = 150000
                                            dgv.CurrentRow.Cells(7).Value = 150000
                                        Else
                                            ' This branch copies the cell object itself, not a
                                            ' converted number, so 6 and 7 hold exactly what
                                            ' column 5 holds until the rounding step stores all
                                            ' three as Double.
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If

                                    ' Before the threshold year the whole row is zeroed, including
                                    ' the amount just typed in column 5. The same pattern repeats
                                    ' for the other year-gated sections below.
                                    Case Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0

                                End Select

                            ' 80EEB is handled exactly as 80EEA: the same 150000 ceiling, the same
                            ' 2019 threshold and the same zeroing of the row for earlier years.
                            Case "Deduction under section 80EEB"

                                Select Case gCurrentFinyear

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

                            ' For 80TTB the ceiling is 50000 from 2018. For example, 62000 in
                            ' column 5 gives 50000 in 6 and 7, while 48000 is copied unchanged; in
                            ' 2017 the whole row becomes 0.
                            Case "Deduction under section 80TTB"

                                Select Case gCurrentFinyear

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

                            ' 80GGC has no ceiling; from 2018 the amount is only passed through
                            ' Val, and earlier years zero the row.
                            Case "Deduction under section 80GGC"

                                Select Case gCurrentFinyear

                                    Case Is >= 2018
                                        ' Val returns 0 for text that does not start with a
                                        ' number, where CDbl would throw. So non-numeric input
                                        ' here zeroes 6 and 7 instead of reaching the error
                                        ' message.
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        Else
                                            ' Val parses only the leading numeric part of the
                                            ' value's string form and returns a Double, so 6 and 7
                                            ' receive a number even when column 5 holds text;
                                            ' "2500.75" gives 2500.75 and "12abc" gives 12.
                                            dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                            dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        End If

                                    Case Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0

                                End Select

                            ' 80GGA uses the same Val-based copy as 80GGC with no ceiling, but its
                            ' threshold is 2012 instead of 2018; for example, 7000 typed in 2014
                            ' is copied to 6 and 7, while in 2011 the row becomes 0.
                            Case "Deduction under section 80GGA"

                                Select Case gCurrentFinyear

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

                            ' For 80EE the ceiling is 100000 from 2013. For example, 120000 gives
                            ' 100000 in 6 and 7; in 2012 or earlier the whole row is zeroed.
                            Case "Deduction under section 80EE"

                                Select Case gCurrentFinyear

                                    Case Is >= 2013
                                        ' The comparison uses Val, but the copy below uses CDbl. A
                                        ' value that Val reads as within the cap but CDbl cannot
                                        ' convert still ends in the error message.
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

                            ' 80DDB has three capped or uncapped tiers by year. The cases are
                            ' checked in order, so 2018 and later never reach the 2015–2017
                            ' branch.
                            Case "Deduction under section 80DDB"

                                ' For example, 95000 typed in 2020 is copied as 95000, the same
                                ' amount in 2016 becomes 80000, and in 2013 it is copied unchanged
                                ' because that tier has no ceiling.
                                Select Case gCurrentFinyear

                                    Case Is >= 2018
                                        If Val(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                            dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                        End If

                                    ' Listing exact values means this tier covers 2015 to 2017
                                    ' only; 2014 and below go on to the next case.
                                    Case 2015, 2016, 2017
                                        If Val(dgv.CurrentRow.Cells(5).Value) > 80000 Then
                                            dgv.CurrentRow.Cells(6).Value = 80000
                                            dgv.CurrentRow.Cells(7).Value = 80000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                            dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                        End If

                                    ' For 2012–2014 no cap applies; column 5 is copied as a Double
                                    ' into 6 and 7.
                                    Case 2012, 2013, 2014
                                        ' A value whose Val is 0, such as text with no leading
                                        ' digits, writes the literal 0 into 6 and 7 without
                                        ' calling CDbl, so such text does not reach the error
                                        ' message in this tier.
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                            dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                        End If

                                    ' Years below 2012 reach this case, and the row is zeroed as
                                    ' for the other year-gated sections.
                                    Case Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0

                                End Select

                            ' 80CCG allows half of column 5, at most 25000. For example, 30000
                            ' gives 15000 in 6 and 7 and 80000 gives 25000; at exactly 50000 the
                            ' halving branch also gives 25000, so the two branches agree at the
                            ' boundary.
                            Case "Deduction under section 80CCG"

                                Select Case gCurrentFinyear

                                    Case Is >= 2012
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                            dgv.CurrentRow.Cells(6).Value = 25000
                                            dgv.CurrentRow.Cells(7).Value = 25000
                                        Else
                                            ' Halving can leave a fraction, for example 25001
                                            ' gives 12500.5; the rounding step then decides
                                            ' whether that fraction is kept.
                                            dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                            dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                        End If

                                    Case Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0

                                End Select

                            ' For 80TTA the ceiling is 10000 from 2012; 12500 becomes 10000 in 6
                            ' and 7 and 8000 is copied.
                            Case "Deduction under section 80TTA"

                                Select Case gCurrentFinyear

                                    Case Is >= 2012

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

                            ' For 80CCF the year test runs the other way. From 2012 on, 6 and 7
                            ' are forced to 0 while column 5 keeps the typed amount. Only earlier
                            ' years get the 20000 cap.
                            Case "Deduction under section 80CCF"

                                Select Case gCurrentFinyear

                                    Case Is >= 2012
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0

                                    Case Else
                                        ' Years before 2012 get the 20000 ceiling: 25000 becomes
                                        ' 20000 in 6 and 7, and 15000 is copied.
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 20000 Then
                                            dgv.CurrentRow.Cells(6).Value = 20000
                                            dgv.CurrentRow.Cells(7).Value = 20000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If

                                End Select

                            ' Three year tiers apply. For example, 75000 typed in 2016 becomes
                            ' 60000 in 6 and 7, but stays 75000 in 2018 under the 100000 cap.
                            ' Years before 2015 use 40000.
                            Case "Deduction under section 80D"

                                Select Case gCurrentFinyear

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

                                    ' This Case Else covers every year below 2015 with a 40000
                                    ' ceiling, pre-2012 years included, so 80D never zeroes the
                                    ' row the way the year-gated sections do; for example, 45000
                                    ' in 2010 gives 40000.
                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 40000 Then
                                            dgv.CurrentRow.Cells(6).Value = 40000
                                            dgv.CurrentRow.Cells(7).Value = 40000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If

                                End Select

                            ' 80DD and 80U share the same limits: 125000 from 2015, and 100000
                            ' before.
                            Case "Deduction under section 80DD"

                                ' For example, 140000 typed in 2016 gives 125000 in 6 and 7, while
                                ' 110000 typed in 2014 gives 100000.
                                Select Case gCurrentFinyear

                                    Case Is >= 2015
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 125000 Then
                                            dgv.CurrentRow.Cells(6).Value = 125000
                                            dgv.CurrentRow.Cells(7).Value = 125000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If

                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If

                                End Select

                            ' The 80GG tier boundary is 2016, not 2015 as for 80DD and 80U.
                            Case "Deduction under section 80GG"

                                ' For example, 30000 in 2015 gives 24000 in 6 and 7, but the same
                                ' amount in 2016 is copied unchanged under the 60000 ceiling.
                                Select Case gCurrentFinyear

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

                            ' 80CCD(1B) has no year test, so the 50000 cap applies in every year.
                            Case "Deduction under section 80CCD(1B)"

                                ' For example, 65000 gives 50000 in 6 and 7 and 42000 is copied
                                ' unchanged.
                                If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                    dgv.CurrentRow.Cells(6).Value = 50000
                                    dgv.CurrentRow.Cells(7).Value = 50000
                                Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End If

                            ' 80U repeats the 80DD rule: 125000 from 2015 and 100000 before, with
                            ' no zeroing in any year.
                            Case "Deduction under section 80U"

                                Select Case gCurrentFinyear

                                    Case Is >= 2015
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 125000 Then
                                            dgv.CurrentRow.Cells(6).Value = 125000
                                            dgv.CurrentRow.Cells(7).Value = 125000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If

                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If

                                End Select

                            ' Unlisted descriptions are copied from column 5 into 6 and 7 without
                            ' any cap.
                            Case Else
                                ' Because of Option Compare Text, a description that differs from
                                ' a listed one only in letter case still takes that section's
                                ' case, so only different text, for example "Deduction under
                                ' section 80C", is copied here.
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value

                        End Select

                    End If

                    ' Editing column 6 caps only column 6 itself. Column 7 is then overwritten
                    ' from it after the Select, so 7 always equals the capped 6.
                    If dgv.CurrentCell.ColumnIndex = 6 Then

                        ' Here column 6 is checked before the description, the reverse of the
                        ' column 5 block; either DBNull returns before column 7 is synchronised
                        ' and before rounding.
                        If IsDBNull(dgv.CurrentRow.Cells(6).Value) Then Return
                        If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then Return

                        ' In this block only column 6 is capped, except where a year-gated section
                        ' zeroes the whole row; column 5 keeps what was typed earlier. For
                        ' example, with 80TTA in 2015, column 5 at 12000 and 15000 typed into
                        ' column 6, column 6 becomes 10000, column 7 is then set to 10000, and
                        ' column 5 stays 12000.
                        Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                            Case "Deduction under section 80EEA"

                                Select Case gCurrentFinyear

                                    Case Is >= 2019
                                        ' For example, 160000 typed into column 6 in 2019 becomes
                                        ' 150000, and column 7 then follows it to 150000.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 150000 Then
                                            dgv.CurrentRow.Cells(6).Value = 150000
                                        End If

                                    ' Before 2019 this resets column 5 as well, although only
                                    ' column 6 was edited.
                                    Case Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0

                                End Select

                            Case "Deduction under section 80EEB"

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

                            ' There is no Case Else here, so before 2018 the typed value in column
                            ' 6 is left as entered rather than zeroed. The same holds for 80EE,
                            ' 80CCG and 80TTA below.
                            Case "Deduction under section 80TTB"

                                Select Case gCurrentFinyear

                                    Case Is >= 2018
                                        ' For example, 55000 typed into column 6 in 2018 becomes
                                        ' 50000.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 50000 Then
                                            dgv.CurrentRow.Cells(6).Value = 50000
                                        End If

                                End Select

                            ' For 80GGC and 80GGA, column 6 is reset from column 5 rather than
                            ' capped. Whatever was typed into column 6 is discarded.
                            Case "Deduction under section 80GGC"

                                Select Case gCurrentFinyear

                                    Case Is >= 2018
                                        ' The value typed into column 6 is not read here: 6 is
                                        ' recomputed from Val of column 5, so with column 5 at
                                        ' 3000 any entry in 6 turns back into 3000.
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

                            Case "Deduction under section 80GGA"

                                Select Case gCurrentFinyear

                                    Case Is >= 2012
                                        ' As for 80GGC, column 6 is rebuilt from column 5, here
                                        ' from 2012 on; in earlier years the row is zeroed.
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

                            Case "Deduction under section 80EE"

                                Select Case gCurrentFinyear

                                    Case Is >= 2013
                                        ' The test uses Val, and an amount within the ceiling is
                                        ' left as the typed object, so no CDbl call happens in
                                        ' this branch; 90000 stays 90000 and 130000 becomes
                                        ' 100000.
                                        If Val(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                        End If

                                End Select

                            Case "Deduction under section 80DDB"

                                Select Case gCurrentFinyear

                                    Case Is >= 2018
                                        ' The column 6 tiers for 80DDB match the column 5 tiers:
                                        ' 100000 from 2018 and 80000 for 2015 to 2017.
                                        If Val(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                        End If

                                    Case 2015, 2016, 2017
                                        If Val(dgv.CurrentRow.Cells(6).Value) > 80000 Then
                                            dgv.CurrentRow.Cells(6).Value = 80000
                                        End If

                                    ' Years 2012 to 2014 arrive here because later years were
                                    ' taken by the two cases above. No ceiling applies; a value
                                    ' whose Val is 0, such as text with no leading digits, is
                                    ' stored as the number 0. Years before 2012 match no case and
                                    ' keep the typed value.
                                    Case Is >= 2012
                                        If Val(dgv.CurrentRow.Cells(6).Value) = 0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                        End If

                                End Select

                            Case "Deduction under section 80CCG"

                                Select Case gCurrentFinyear

                                    Case Is >= 2012
                                        ' Unlike a column 5 edit, no halving is applied here;
                                        ' column 6 is only limited to 25000, so 20000 typed with
                                        ' column 5 at 10000 stays 20000.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 25000 Then
                                            dgv.CurrentRow.Cells(6).Value = 25000
                                        End If

                                End Select

                            Case "Deduction under section 80TTA"

                                Select Case gCurrentFinyear

                                    Case Is >= 2012
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 10000 Then
                                            dgv.CurrentRow.Cells(6).Value = 10000
                                        End If

                                End Select

                            ' From 2012 on, any nonzero entry in column 6 is forced back to 0.
                            Case "Deduction under section 80CCF"

                                Select Case gCurrentFinyear

                                    Case Is >= 2012
                                        If Val(dgv.CurrentRow.Cells(6).Value) <> 0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                        End If

                                    Case Else
                                        ' Years before 2012 cap column 6 at 20000, so 25000
                                        ' becomes 20000.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 20000 Then
                                            dgv.CurrentRow.Cells(6).Value = 20000
                                        End If

                                End Select

                            Case "Deduction under section 80D"

                                Select Case gCurrentFinyear

                                    Case Is >= 2018
                                        ' Column 6 uses the same three 80D tiers as column 5; for
                                        ' example, 70000 typed in 2016 becomes 60000.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                        End If

                                    Case 2015, 2016, 2017
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 60000 Then
                                            dgv.CurrentRow.Cells(6).Value = 60000
                                        End If

                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 40000 Then
                                            dgv.CurrentRow.Cells(6).Value = 40000
                                        End If

                                End Select

                            Case "Deduction under section 80DD"

                                Select Case gCurrentFinyear

                                    Case Is >= 2015
                                        ' For example, 130000 typed into column 6 becomes 125000
                                        ' in 2015 and 100000 in 2014.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 125000 Then
                                            dgv.CurrentRow.Cells(6).Value = 125000
                                        End If

                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                        End If

                                End Select

                            Case "Deduction under section 80GG"

                                Select Case gCurrentFinyear

                                    Case Is >= 2016
                                        ' 80GG switches tiers at 2016 here too: 30000 typed into
                                        ' column 6 in 2015 becomes 24000.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 60000 Then
                                            dgv.CurrentRow.Cells(6).Value = 60000
                                        End If

                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 24000 Then
                                            dgv.CurrentRow.Cells(6).Value = 24000
                                        End If

                                End Select

                            Case "Deduction under section 80CCD(1B)"

                                ' No year test here either, so 60000 typed into column 6 becomes
                                ' 50000 in any year.
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 50000 Then
                                    dgv.CurrentRow.Cells(6).Value = 50000
                                End If

                            Case "Deduction under section 80U"

                                Select Case gCurrentFinyear

                                    Case Is >= 2015
                                        ' 80U mirrors 80DD in this block as well.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 125000 Then
                                            dgv.CurrentRow.Cells(6).Value = 125000
                                        End If

                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                        End If

                                End Select

                        End Select

                        ' This runs for every description, including unmatched ones, and after the
                        ' capping above, so column 7 receives the already capped value.
                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(6).Value

                    End If

                    ' Editing column 7 caps only column 7. Columns 5 and 6 are left untouched
                    ' except in the zero-out branches for earlier years.
                    If dgv.CurrentCell.ColumnIndex = 7 Then

                        ' The column 7 block checks the description before the amount, as the
                        ' column 5 block does; either DBNull return skips rounding.
                        If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then Return

                        If IsDBNull(dgv.CurrentRow.Cells(7).Value) Then Return

                        ' Only column 7 changes in this block apart from the zeroing branches, so
                        ' 7 can end up different from 6. For example, with 80D in 2016, column 6
                        ' at 55000 and 70000 typed into column 7, column 7 becomes 60000 while
                        ' column 6 stays 55000.
                        Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                            Case "Deduction under section 80EEA"

                                Select Case gCurrentFinyear

                                    Case Is >= 2019
                                        ' For example, 175000 typed into column 7 in 2020 becomes
                                        ' 150000.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 150000 Then
                                            dgv.CurrentRow.Cells(7).Value = 150000
                                        End If

                                    ' Before 2019 an edit of column 7 also clears columns 5 and 6.
                                    Case Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0

                                End Select

                            Case "Deduction under section 80EEB"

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

                            Case "Deduction under section 80TTB"

                                Select Case gCurrentFinyear

                                    Case Is >= 2018
                                        ' For example, 52000 typed into column 7 in 2018 becomes
                                        ' 50000; in earlier years it stays as typed because there
                                        ' is no Case Else.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 50000 Then
                                            dgv.CurrentRow.Cells(7).Value = 50000
                                        End If

                                End Select

                            ' As in the column 6 branch, column 7 is reset from column 5 and the
                            ' typed value is discarded.
                            Case "Deduction under section 80GGC"

                                Select Case gCurrentFinyear

                                    Case Is >= 2018
                                        ' With column 5 at 4000, any value typed into column 7
                                        ' becomes 4000; column 6 is left as it was.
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

                            Case "Deduction under section 80GGA"

                                Select Case gCurrentFinyear

                                    Case Is >= 2012
                                        ' 80GGA rebuilds column 7 from column 5 from 2012 on,
                                        ' leaving column 6 unchanged.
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

                            Case "Deduction under section 80EE"

                                Select Case gCurrentFinyear

                                    Case Is >= 2013
                                        ' As for column 6, Val is used for the test and a value
                                        ' within 100000 stays as typed; for 80EE, years before
                                        ' 2013 match no case and keep the typed value.
                                        If Val(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        End If

                                End Select

                            Case "Deduction under section 80DDB"

                                Select Case gCurrentFinyear

                                    Case Is >= 2018
                                        ' The 80DDB tiers for column 7 are 100000 from 2018 and
                                        ' 80000 for 2015 to 2017; 90000 typed in 2016 becomes
                                        ' 80000.
                                        If Val(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        End If

                                    Case 2015, 2016, 2017
                                        If Val(dgv.CurrentRow.Cells(7).Value) > 80000 Then
                                            dgv.CurrentRow.Cells(7).Value = 80000
                                        End If

                                    ' Years 2012 to 2014 reach this case with no ceiling; a value
                                    ' whose Val is 0 is stored as the number 0, and years before
                                    ' 2012 keep the typed value.
                                    Case Is >= 2012
                                        If Val(dgv.CurrentRow.Cells(7).Value) = 0 Then
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        End If

                                End Select

                            Case "Deduction under section 80CCG"

                                Select Case gCurrentFinyear

                                    Case Is >= 2012
                                        ' Column 7 is limited to 25000 without halving, so it can
                                        ' exceed half of column 5.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 25000 Then
                                            dgv.CurrentRow.Cells(7).Value = 25000
                                        End If

                                End Select

                            Case "Deduction under section 80TTA"

                                Select Case gCurrentFinyear

                                    Case Is >= 2012
                                        ' For example, 11000 typed into column 7 from 2012 on
                                        ' becomes 10000.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 10000 Then
                                            dgv.CurrentRow.Cells(7).Value = 10000
                                        End If

                                End Select

                            Case "Deduction under section 80CCF"

                                Select Case gCurrentFinyear

                                    ' From 2012 on, any nonzero entry in column 7 is forced back
                                    ' to 0.
                                    Case Is >= 2012
                                        If Val(dgv.CurrentRow.Cells(7).Value) <> 0 Then
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        End If

                                    Case Else
                                        ' Years before 2012 cap column 7 at 20000.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 20000 Then
                                            dgv.CurrentRow.Cells(7).Value = 20000
                                        End If

                                End Select

                            Case "Deduction under section 80D"

                                Select Case gCurrentFinyear

                                    Case Is >= 2018
                                        ' The same three 80D tiers apply as in the other two
                                        ' blocks; 45000 typed into column 7 in 2013 becomes 40000.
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

                            Case "Deduction under section 80DD"

                                Select Case gCurrentFinyear

                                    Case Is >= 2015
                                        ' 80DD limits column 7 to 125000 from 2015 and 100000
                                        ' before.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 125000 Then
                                            dgv.CurrentRow.Cells(7).Value = 125000
                                        End If

                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        End If

                                End Select

                            Case "Deduction under section 80GG"

                                Select Case gCurrentFinyear

                                    Case Is >= 2016
                                        ' 80GG limits column 7 to 60000 from 2016 and 24000
                                        ' before.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 60000 Then
                                            dgv.CurrentRow.Cells(7).Value = 60000
                                        End If

                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 24000 Then
                                            dgv.CurrentRow.Cells(7).Value = 24000
                                        End If

                                End Select

                            Case "Deduction under section 80CCD(1B)"

                                ' 80CCD(1B) limits column 7 to 50000 in every year.
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 50000 Then
                                    dgv.CurrentRow.Cells(7).Value = 50000
                                End If

                            Case "Deduction under section 80U"

                                Select Case gCurrentFinyear

                                    Case Is >= 2015
                                        ' 80U limits column 7 exactly as 80DD does.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 125000 Then
                                            dgv.CurrentRow.Cells(7).Value = 125000
                                        End If

                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        End If

                                End Select

                            ' Unmatched descriptions keep the typed column 7 value uncapped.
                            Case Else

                        End Select

                    End If

            End Select

            ' Rounding applies to all three amount cells on every edit. It uses Math.Round's
            ' default midpoint-to-even rule, so 2.5 becomes 2 and 3.5 becomes 4 when rounding to
            ' whole units. A DBNull cell is skipped.
            If roundoffsalflag = True Then
                ' With roundoffsalflag True each amount becomes a whole number; for example, the
                ' 80CCG half of 25001, 12500.5, becomes 12500. A cell holding Nothing is not
                ' DBNull, so CDbl turns it into 0 and 0 is written back. A value CDbl cannot
                ' convert throws here and reaches the Catch after the capping writes have already
                ' been made.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 0)

            Else
                ' Otherwise amounts keep two decimals, so 12500.5 stays 12500.5 and 1234.567
                ' becomes 1234.57.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 2)

            End If

        Catch ex As Exception
            ' Failures are reported to the user and not rethrown, so the grid keeps whatever
            ' values were written before the exception.
            ShowMessage(ex.Message, Windows.Forms.MessageBoxButtons.OK, sProdName, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
End Class
