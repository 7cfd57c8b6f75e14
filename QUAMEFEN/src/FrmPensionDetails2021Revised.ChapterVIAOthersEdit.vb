' Keeps the three amount columns of the Chapter VI-A grid in step after each cell edit. A
' gross-amount edit derives the qualifying and deductible amounts from it. A qualifying-amount
' edit caps that value and copies it into the deductible column. A deductible-amount edit caps
' only that column. The cap is picked first by matching the row's description text and then by the
' year in gCurrentFinyear, and roundoffsalflag then decides whether amounts keep whole numbers or
' two decimals.
Option Compare Text

Imports Telerik.WinControls.UI

Imports TelerikData

Imports System.Drawing.Color
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports LicenseModule
Imports GenricClass
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.WebRequestMethods
Imports Telerik.WinControls.Data

Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Handles the end of an edit on the Chapter VI-A grid. Column 3 holds the section description,
    ''' and columns 5, 6 and 7 hold the gross, qualifying and deductible amounts. The limits depend
    ''' on the description text and on gCurrentFinyear. All three amounts are rounded at the end
    ''' unless the edit exits early.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit

        ' This runs only when column 3 was edited for a year before 2012. For the sections named
        ' below, it blanks a cell, and then the capping and rounding below still run.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            ' For years from 2012 on, and for edits in any column but 3, this whole block is
            ' skipped and the description stays as chosen. The block also sits outside the Try
            ' below, so an exception raised here, for example by an e.RowIndex that ChildRows
            ' cannot index, is not caught by the handler's Catch and never reaches ShowMessage.
            With DgvChapterVIAOthers
                ' The new-row line is read through TableAddNewRow, not ChildRows. e.RowIndex is
                ' used only for rows already in the grid.
                If .MasterView.TableAddNewRow.IsCurrent Then
                    ' A DBNull value passes this Nothing check. Its ToString is an empty string,
                    ' which matches none of the three names, so nothing is blanked.
                    If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        ' Option Compare Text already makes string matching in Select Case ignore
                        ' case. The same holds for the unconverted Chapterdesc matches below, so
                        ' "deduction under section 80d" still selects the 80D rules.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            ' Only these three names are blanked. The column 5 rules further down
                            ' give 80TTA nothing before 2012, and 80TTB and 80GGC nothing before
                            ' 2018. So for the years that reach this code, all three would zero
                            ' their amounts on a gross edit. Any other description, including one
                            ' with slightly different wording, is left as chosen.
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                ' On the new-row line, the chosen description in column 3 itself
                                ' is blanked.
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                Else
                    ' A DBNull in an existing row behaves as on the new-row line: its empty text
                    ' matches no name and the cell stays as it is.
                    If .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        ' Matching is on the whole text, so leading or trailing spaces in the
                        ' description stop a match even though case does not.
                        Select Case .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                ' On an existing row, the chosen description in column 3 itself is
                                ' blanked.
                                .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                End If
            End With
        End If

        ' Only the code from here on is guarded by the Catch below. Because the later branches
        ' test the current column index for 5, 6 or 7, a description edit in column 3 itself runs
        ' none of them and reaches only the rounding step.
        Try
            Dim dgv As New RadGridView
            ' dgv is a second reference to the form's grid, so every write below changes
            ' DgvChapterVIAOthers itself, and each CType(dgv, RadGridView) cast returns that same
            ' grid.
            dgv = DgvChapterVIAOthers
            ' The branch keys on the grid's current cell, not on e. So it relies on the current
            ' cell still being the one whose edit just ended.
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                ' Column names are matched as text, so under Option Compare Text the case of a
                ' column's Name does not matter. These empty cases, and the Section case below,
                ' send the edit past all the amount logic. If the grid has no current cell,
                ' reading its ColumnIndex raises an exception, which the Catch reports.
                Case "AllDesc", "Description"
                Case "Section"
                ' All other columns land here. The three If blocks below all test the same
                ' CurrentCell.ColumnIndex, and none of them moves the current cell, so at most one
                ' block runs per edit. An edit in any column other than 5, 6 or 7 runs none of
                ' them and goes straight to rounding.
                Case Else
                    ' A gross-amount edit recomputes both column 6 and column 7 from column 5.
                    ' Values typed earlier into those columns are overwritten.
                    If dgv.CurrentCell.ColumnIndex = 5 Then
                        ' A DBNull description or gross leaves the row untouched, with no capping
                        ' and no rounding. Exit Sub inside the Try skips the rounding step. A cell
                        ' holding Nothing passes this check and falls through to the default rule
                        ' or to the Catch.
                        If IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(3).Value) Then
                            Exit Sub
                        End If
                        If IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) Then
                            Exit Sub
                        End If
                        ' Assigning the cell's Object to a String converts it implicitly, so a
                        ' non-string description is matched by its text form.
                        Dim Chapterdesc As String
                        ' The description must match one of the texts below word for word, apart
                        ' from case. Any other wording reaches the default rule, which applies no
                        ' cap.
                        Chapterdesc = CType(dgv, RadGridView).CurrentRow.Cells(3).Value
                        ' Most sections follow one pattern: column 5 is tested once against the
                        ' limit. Above it, columns 6 and 7 both get the limit, otherwise both get
                        ' the gross, and years before the section's first year zero all three.
                        ' 80CCG halves, and 80GGC and 80GGA copy without a cap.
                        Select Case Chapterdesc
                            Case "Deduction under section 80EEA"
                                ' No upper year bound exists, so every year from 2019 onward uses
                                ' the same limit.
                                Select Case gCurrentFinyear
                                    ' From 2019 the limit is 150000. A gross of 200000 sets
                                    ' columns 6 and 7 to 150000, while 120000 is copied as is.
                                    Case Is >= 2019
                                        ' The comparison is late-bound: the cell holds an Object,
                                        ' so a numeric string is converted to a number before it
                                        ' is compared with 150000. A gross of exactly 150000 is
                                        ' not greater and is copied unchanged.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 150000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 150000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 150000
                                        Else
                                            ' Columns 6 and 7 receive whatever column 5 holds, in
                                            ' its own type. The rounding step later rewrites all
                                            ' three as Double.
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                    ' For years before the section applies, the gross the user
                                    ' just typed is wiped together with the other two amounts.
                                    Case Else
                                        ' Zeroing writes the Integer 0 into each cell, which the
                                        ' rounding step then rewrites as a Double 0.
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80EEB follows the 80EEA rules exactly: a 150000 limit from 2019, and
                            ' all three amounts zeroed for earlier years.
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 150000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 150000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 150000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80TTB is limited to 50000 from 2018. A gross of 65000 in 2018 gives
                            ' 50000 in columns 6 and 7, while 40000 is copied. Any gross before
                            ' 2018 is wiped to 0 together with the other two amounts.
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 50000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 50000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 50000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Val reads unparseable text as 0, which zeroes both
                                        ' amounts here. The plain comparisons in other branches
                                        ' would instead throw into the Catch.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) = 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                        Else
                                            ' No cap applies to 80GGC. The stored amount is Val's
                                            ' Double, not the cell's original object.
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80GGA has no limit from 2012. Both amounts take the numeric value of
                            ' the gross, read with Val, and earlier years zero all three columns.
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Val stops at the first character it cannot read as part
                                        ' of a number, so a gross held as the text 2500x gives
                                        ' 2500 in both columns.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) = 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80EE is capped at 100000 from 2013 and zeroed for earlier years. A
                            ' gross of 130000 gives 100000, while 90000 is copied.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        ' The test reads the gross with Val, but the copy below
                                        ' uses CDbl. Text that Val reads as 0 therefore reaches
                                        ' CDbl in the Else branch, where CDbl raises an exception
                                        ' that the Catch reports.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 100000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 100000
                                        Else
                                            ' CDbl stores a Double here, unlike the plain copies
                                            ' used for most other sections, which keep the cell's
                                            ' own type until rounding.
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CDbl(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CDbl(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' With a gross of 120000, 2019 gives 100000, 2016 gives
                                        ' 80000 and 2013 gives the full 120000, while 2011 zeroes
                                        ' the row.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 100000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 100000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CDbl(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CDbl(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                        End If
                                    ' The order of the cases matters. 2018 and later take the
                                    ' 100000 limit before 2015 to 2017 are tested.
                                    Case 2015, 2016, 2017
                                        ' A gross of exactly 80000 is not above the limit and is
                                        ' copied as a Double.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) > 80000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 80000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 80000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CDbl(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CDbl(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                        End If
                                    ' For 2012 to 2014, 80DDB is copied from the gross without a
                                    ' limit. Years before 2012 fall to Case Else and are zeroed.
                                    Case 2012, 2013, 2014
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) = 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CDbl(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CDbl(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select

                            ' 80CCG applies from 2012. Earlier years zero all three amounts, as
                            ' the other late-starting sections do.
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 50000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 25000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 25000
                                        Else
                                            ' The gross is tested against 50000, twice the 25000
                                            ' cap. At or below it, half the gross is used.
                                            ' So 20000 gives 10000 and 50000 gives 25000, while
                                            ' 60000 gives 25000. An odd gross such as 20001 gives
                                            ' 10000.5, which the final rounding turns into 10000
                                            ' under roundoffsalflag.
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value / 2
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value / 2
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80TTA is limited to 10000 from 2012. A gross of 12500 gives 10000,
                            ' while 7500 is copied unchanged.
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 10000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 10000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 10000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select

                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    ' From 2012, 80CCF allows nothing. Columns 6 and 7 become 0,
                                    ' but the gross in column 5 is kept.
                                    Case Is >= 2012
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                    Case Else
                                        ' Only years before 2012 reach this 20000 limit.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 20000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 20000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 20000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                End Select
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    ' 80D has three tiers: 100000 from 2018, 60000 for 2015 to
                                    ' 2017, and 40000 for every other year, including all years
                                    ' before 2015.
                                    Case Is >= 2018
                                        ' For example, a gross of 75000 gives 75000 in 2018, 60000
                                        ' in 2016 and 40000 in 2014.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 100000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 100000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                    Case 2015, 2016, 2017 'assessment year2015-2016, 2016-2017 and 2017-2018
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 60000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 60000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 60000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 40000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 40000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 40000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                End Select
                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    ' 80DD allows 125000 from 2015 and 100000 for every earlier
                                    ' year. 80U below follows the same two tiers.
                                    Case Is >= 2015
                                        ' For example, a gross of 140000 gives 125000 in 2015 or
                                        ' later and 100000 before 2015.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 125000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 125000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 125000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 100000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 100000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                End Select

                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    ' 80GG allows 60000 from 2016 and 24000 for every earlier
                                    ' year.
                                    Case Is >= 2016
                                        ' For example, a gross of 30000 is copied in full from
                                        ' 2016 but cut to 24000 in 2015.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 60000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 60000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 60000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 24000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 24000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 24000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                End Select

                            ' 80CCD(1B) is capped at 50000 whatever the year.
                            Case "Deduction under section 80CCD(1B)"
                                ' With no year switch, this limit holds even in years where other
                                ' sections are zeroed. A gross of 70000 gives 50000, and 45000 is
                                ' copied, in any year.
                                If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 50000 Then
                                    CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 50000
                                    CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 50000
                                Else
                                    CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                    CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                End If
                            ' For example, a 80U gross of 110000 is copied from 2015 but cut to
                            ' 100000 before it.
                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 125000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 125000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 125000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(5).Value > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 100000
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 100000
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                        End If
                                End Select

                            ' Sections without a rule here pass the gross through uncapped to both
                            ' columns 6 and 7.
                            Case Else
                                ' A row whose description was blanked by the column 3 step above,
                                ' or whose wording matches no case, lands here and takes the gross
                                ' unchanged in both columns.
                                CType(dgv, RadGridView).CurrentRow.Cells(6).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value
                                CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(5).Value

                        End Select
                    End If
                    ' A qualifying-amount edit caps only column 6 against the section limit. The
                    ' gross in column 5 is not consulted except for 80GGC and 80GGA.
                    If dgv.CurrentCell.ColumnIndex = 6 Then
                        ' Here the qualifying amount is checked for DBNull before the description.
                        ' If either one is DBNull, the handler ends with no capping, no copy to
                        ' column 7 and no rounding.
                        If IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(6).Value) Then
                            Exit Sub
                        End If
                        If IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(3).Value) Then
                            Exit Sub
                        End If
                        Dim Chapterdesc As String
                        ' This uses the same implicit String conversion and whole-text match as
                        ' the column 5 block.
                        Chapterdesc = CType(dgv, RadGridView).CurrentRow.Cells(3).Value
                        ' For capped sections, values at or below the limit are kept as typed. So
                        ' a qualifying amount larger than the gross survives here as long as it is
                        ' within the section limit.
                        Select Case Chapterdesc
                            Case "Deduction under section 80EEA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' For example, 180000 typed in 2020 becomes 150000, while
                                        ' 120000 stays.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 150000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 150000
                                        End If
                                    Case Else
                                        ' Even though only column 6 was edited, a year before 2019
                                        ' clears all three amounts for 80EEA.
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select

                            ' 80EEB again mirrors 80EEA: a 150000 limit from 2019 and the whole
                            ' row zeroed before it.
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 150000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 150000
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    ' From 2018 a qualifying 60000 for 80TTB becomes 50000, and
                                    ' 45000 stays.
                                    Case Is >= 2018
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 50000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 50000
                                        End If

                                    ' Before 2018, a column 6 entry for 80TTB is left as typed.
                                    ' Column 7 still copies it below.
                                    Case Else

                                End Select
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' For 80GGC, a column 6 edit is discarded and replaced by
                                        ' the numeric value of column 5. So the qualifying amount
                                        ' always mirrors the gross from 2018 on.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) = 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' A gross that Val reads as 0 sets the qualifying amount
                                        ' to 0, whatever was typed into column 6.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) = 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0

                                        Else
                                            ' For 80GGA, the typed qualifying amount is replaced
                                            ' by the numeric value of the gross.
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)

                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80EE caps at 100000 from 2013 and reads the typed value with Val.
                            ' Text that Val cannot read counts as 0, so it is left in place until
                            ' the rounding step's CDbl, which raises an exception for it that the
                            ' Catch reports.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(6).Value) > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 100000

                                        End If
                                    ' Before 2013, a column 6 entry for 80EE is left as typed.
                                    Case Else
                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' For example, a qualifying 90000 for 80DDB stays in 2019,
                                        ' becomes 80000 in 2016 and stays in 2013.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(6).Value) > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(6).Value) > 80000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 80000
                                        End If
                                    ' This case is reached only for 2012 to 2014, because later
                                    ' years match the earlier cases. It writes 0 only over a value
                                    ' that is already 0, so any qualifying amount stands uncapped.
                                    Case Is >= 2012
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(6).Value) = 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        End If
                                    ' Before 2012, a column 6 entry for 80DDB is left as typed,
                                    ' whereas a column 5 edit for those years zeroes the row.
                                    Case Else
                                End Select

                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' In this branch the 25000 cap is applied to the typed
                                        ' value without halving, so 20000 stays 20000.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 25000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 25000
                                        End If

                                    Case Else
                                End Select
                            ' Before 2012 no cap applies to 80TTA here, although a column 5 edit
                            ' for those years zeroes the row.
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 10000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 10000
                                        End If

                                    Case Else

                                End Select
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' From 2012, any nonzero 80CCF qualifying amount is forced
                                        ' to 0.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(6).Value) <> 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        End If
                                    Case Else
                                        ' Before 2012 the 20000 limit applies to 80CCF, so a
                                        ' qualifying 25000 becomes 20000 and 15000 stays.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 20000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 20000

                                        End If
                                End Select
                            ' These are the same three 80D tiers as in the column 5 block. A typed
                            ' 70000 stays in 2018, becomes 60000 in 2017 and 40000 in 2014.
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017 'assessment year2015-2016, 2016-2017 and 2017-2018
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 60000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 60000

                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 40000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 40000

                                        End If
                                End Select
                            ' For 80DD, a typed 130000 becomes 125000 from 2015 and 100000
                            ' earlier, while 90000 stays in any year.
                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 125000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 125000

                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 100000

                                        End If
                                End Select

                            ' For 80GG, a typed 30000 stays from 2016 and becomes 24000 earlier.
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 60000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 60000

                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 24000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 24000

                                        End If
                                End Select
                            Case "Deduction under section 80CCD(1B)"
                                Select Case gCurrentFinyear
                                    ' Case Else is the only case, so the 50000 limit applies in
                                    ' every year.
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 50000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 50000


                                        End If
                                End Select
                            ' 80U uses the same limits and year split as 80DD: a typed 130000
                            ' becomes 125000 from 2015 and 100000 earlier.
                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 125000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 125000

                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(6).Value > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 100000

                                        End If
                                End Select
                            ' Unlisted sections keep the typed qualifying amount uncapped, and
                            ' column 7 still copies it.
                            Case Else
                        End Select
                        ' After a column 6 edit, column 7 always takes the capped or zeroed column
                        ' 6 value. Any separate entry in column 7 is replaced, even when no cap
                        ' applied.
                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = CType(dgv, RadGridView).CurrentRow.Cells(6).Value
                    End If
                    ' A column 7 edit is held only to the section limit, never to column 6. With
                    ' 80TTA, a qualifying 5000 and a typed deductible of 8000 leaves 8000. Column
                    ' 6 changes here only in the branches that zero all three amounts.
                    If dgv.CurrentCell.ColumnIndex = 7 Then
                        ' Here the description is checked before the deductible amount. If either
                        ' one is DBNull, the handler ends without capping or rounding.
                        If IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(3).Value) Then
                            Exit Sub
                        End If
                        If IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(7).Value) Then
                            Exit Sub
                        End If
                        Dim Chapterdesc As String
                        Chapterdesc = CType(dgv, RadGridView).CurrentRow.Cells(3).Value
                        Select Case Chapterdesc
                            Case "Deduction under section 80EEA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' Only column 7 is capped here, so the deductible amount
                                        ' may differ from the qualifying amount afterwards.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 150000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 150000
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80EEB again matches 80EEA: column 7 is capped at 150000 from 2019,
                            ' and all three amounts are zeroed before it.
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 150000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 150000
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            ' From 2018 a deductible 55000 for 80TTB becomes 50000. Earlier years
                            ' leave the typed value, unlike a gross edit, which zeroes the row.
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 50000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 50000
                                        End If

                                    Case Else

                                End Select
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' For 80GGC, the deductible amount is taken from the gross
                                        ' in column 5, and the typed value is discarded.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) = 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                        Else
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) = 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                        Else
                                            ' For 80GGA, the deductible amount likewise mirrors
                                            ' the gross from 2012 on.
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = Val(CType(dgv, RadGridView).CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        CType(dgv, RadGridView).CurrentRow.Cells(5).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(6).Value = 0
                                        CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                End Select
                            ' For 80EE, a typed 120000 becomes 100000 from 2013, and earlier years
                            ' keep the typed value.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(7).Value) > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 100000
                                        End If
                                    Case Else
                                End Select
                            ' For example, a deductible 95000 for 80DDB stays in 2018, becomes
                            ' 80000 in 2017 and stays in 2012.
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(7).Value) > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(7).Value) > 80000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 80000
                                        End If
                                    ' This is reached only for 2012 to 2014. It leaves any nonzero
                                    ' deductible amount as typed.
                                    Case Is >= 2012
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(7).Value) = 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                        End If
                                    Case Else
                                End Select
                            ' For 80CCG, a typed 30000 becomes 25000 from 2012. The halving used
                            ' for gross edits does not apply here either.
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 25000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 25000
                                        End If

                                    Case Else
                                End Select
                            ' For 80TTA, a typed 15000 becomes 10000 from 2012. Before 2012 the
                            ' typed value stays.
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 10000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 10000
                                        End If

                                    Case Else

                                End Select
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' From 2012, any nonzero 80CCF deductible amount is forced
                                        ' to 0.
                                        If Val(CType(dgv, RadGridView).CurrentRow.Cells(7).Value) <> 0 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 0
                                        End If
                                    Case Else
                                        ' Before 2012 the 80CCF deductible amount is held to
                                        ' 20000, so 25000 becomes 20000.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 20000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 20000

                                        End If
                                End Select
                            ' These are the same three 80D tiers used in the other two blocks. A
                            ' typed 70000 stays in 2018, becomes 60000 in 2016 and 40000 in 2014.
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017 'assessment year2015-2016, 2016-2017 and 2017-2018
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 60000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 60000

                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 40000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 40000

                                        End If
                                End Select
                            ' For 80DD, a typed 130000 becomes 125000 from 2015 and 100000
                            ' earlier.
                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 125000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 125000

                                        End If

                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 100000

                                        End If
                                End Select

                            ' For 80GG, a typed 30000 stays from 2016 and becomes 24000 earlier.
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 60000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 60000


                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 24000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 24000

                                        End If
                                End Select
                            Case "Deduction under section 80CCD(1B)"
                                Select Case gCurrentFinyear
                                    Case Else
                                        ' The 50000 limit for 80CCD(1B) applies in every year.
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 50000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 50000

                                        End If
                                End Select
                            ' For 80U, the limits match 80DD: a typed 130000 becomes 125000 from
                            ' 2015 and 100000 earlier.
                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 125000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 125000


                                        End If
                                    Case Else
                                        If CType(dgv, RadGridView).CurrentRow.Cells(7).Value > 100000 Then
                                            CType(dgv, RadGridView).CurrentRow.Cells(7).Value = 100000


                                        End If
                                End Select
                            ' Unlisted sections leave the typed deductible amount untouched, apart
                            ' from the rounding that follows.
                            Case Else
                        End Select
                    End If
            End Select

            ' Rounding runs after every edit that gets this far, including edits to the AllDesc,
            ' Description and Section columns. Math.Round with no mode rounds halves to even. With
            ' roundoffsalflag set, 12500.5 becomes 12500 and 12501.5 becomes 12502. Otherwise
            ' amounts keep two decimals, so 10000.125 becomes 10000.12. A DBNull in any of columns
            ' 5 to 7 is left as is. A cell holding Nothing is written back as 0.
            If roundoffsalflag = True Then
                ' CDbl raises an exception for text it cannot parse. The Catch then reports it,
                ' and the remaining rounding lines for this row do not run, so a column that was
                ' not yet reached keeps its unrounded value.
                If Not IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) Then CType(dgv, RadGridView).CurrentRow.Cells(5).Value = Math.Round(CDbl(CType(dgv, RadGridView).CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(6).Value) Then CType(dgv, RadGridView).CurrentRow.Cells(6).Value = Math.Round(CDbl(CType(dgv, RadGridView).CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(7).Value) Then CType(dgv, RadGridView).CurrentRow.Cells(7).Value = Math.Round(CDbl(CType(dgv, RadGridView).CurrentRow.Cells(7).Value), 0)
            Else
                ' With two decimals, 1234.567 becomes 1234.57. A value that already has two or
                ' fewer decimals is unchanged, except that it becomes a Double.
                If Not IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(5).Value) Then CType(dgv, RadGridView).CurrentRow.Cells(5).Value = Math.Round(CDbl(CType(dgv, RadGridView).CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(6).Value) Then CType(dgv, RadGridView).CurrentRow.Cells(6).Value = Math.Round(CDbl(CType(dgv, RadGridView).CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(CType(dgv, RadGridView).CurrentRow.Cells(7).Value) Then CType(dgv, RadGridView).CurrentRow.Cells(7).Value = Math.Round(CDbl(CType(dgv, RadGridView).CurrentRow.Cells(7).Value), 2)
            End If

        Catch Exx As Exception
            ' An exception stops processing at the failing statement. Cells already written in
            ' this call keep their new values, and only the message is shown.
            ShowMessage(Exx.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
            ' Leaves the Try at once. With nothing after End Try, the handler then returns.
            Exit Try
        End Try


    End Sub


End Class
