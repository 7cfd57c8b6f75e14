' After each finished cell edit in the DgvChapterVIAOthers grid, one handler keeps the current
' row's deduction amounts in line with its section text in column 3 and the financial year in
' gCurrentFinyear. An edit to column 3 for a year before 2012 first blanks three section names.
' The grid's current cell then picks one path: an edit in column 5 derives columns 6 and 7 from
' it, an edit in column 6 caps that cell and copies it to column 7, and an edit in column 7 caps
' only that cell. A path that reaches the end rounds columns 5 to 7 according to roundoffsalflag,
' and an exception is shown through ShowMessage.
Option Compare Text

Imports DataAccessLayer
Imports System.Data.SqlClient
Imports GenricClass

Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Column 3 holds the section text and column 5 the amount entered, while columns 6 and 7 hold
    ''' derived amounts that this handler writes. gCurrentFinyear and roundoffsalflag are only read
    ''' here, never changed.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit

        ' This block runs only when column 3 is edited for a year before 2012. It runs before the
        ' amount checks below, and those checks still run.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            ' Inside the With, .MasterView and .ChildRows refer to DgvChapterVIAOthers, and
            ' e.ColumnIndex is 3, the section cell that was just edited.
            With DgvChapterVIAOthers
                ' The row still being added is read through TableAddNewRow. Committed rows are
                ' read through ChildRows with e.RowIndex.
                If .MasterView.TableAddNewRow.IsCurrent = True Then
                    ' A Nothing value is skipped, so ToString is never called on it. A DBNull
                    ' value passes this test, but its text is empty and matches no case.
                    If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        ' Both sides are upper-cased, so case is ignored in this match even apart
                        ' from Option Compare Text.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString().ToUpper()
                            ' Blanking the text leaves the row and its amounts in place. Later
                            ' edits in columns 5 to 7 then see an empty section, which matches
                            ' none of the named cases below.
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                            Case "Deduction under section 80GGC".ToUpper
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                Else
                    ' For a committed row the three sections share one case, with the same effect
                    ' as the two cases above.
                    If Not .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        Select Case .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().ToUpper()
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper,
                            "Deduction under section 80GGC".ToUpper
                                .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                End If
            End With
        End If

        ' Any exception here ends the handler through the Catch, including a text amount passed to
        ' CDbl or a missing current row. The rounding step is then skipped.
        Try
            ' After the next line, dgv and DgvChapterVIAOthers name the same grid, so each write
            ' through dgv changes the form's own grid.
            Dim dgv As New Telerik.WinControls.UI.RadGridView
            dgv = DgvChapterVIAOthers
            ' The branch is chosen by the grid's current cell, not by e.ColumnIndex. Only one of
            ' the column 5, 6 and 7 blocks runs per event, because setting cell values does not
            ' move the current cell.
            If dgv.CurrentCell.ColumnIndex = 5 Then
                ' Exit Sub here also skips the rounding at the end, so a DBNull section or amount
                ' leaves the other amounts exactly as they were. Only DBNull is caught by this
                ' check. A cell holding Nothing goes on into the conversions below.
                If IsDBNull(dgv.CurrentRow.Cells(3).Value) = True Then
                    Exit Sub
                End If
                ' An empty string in column 5 is not DBNull. CDbl raises on it and the Catch shows
                ' the error, while the sections read through Val take it as 0.
                If IsDBNull(dgv.CurrentRow.Cells(5).Value) = True Then
                    Exit Sub
                End If
                ' Option Compare Text makes these string cases match without regard to case, but
                ' every other character must match exactly. A section text that matches no case
                ' here, including one with a small spelling change, falls to Case Else and gets no
                ' cap at all.
                Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                    ' For 2019 and later the compare converts with CDbl, but the copy writes the
                    ' column 5 cell object itself, so columns 6 and 7 get the same value type as
                    ' column 5 until the rounding step converts them.
                    Case "Deduction under section 80EEA"
                        If CInt(gCurrentFinyear) >= 2019 Then
                            ' Example: for 2019 or later, 175000 gives 150000 in both columns 6
                            ' and 7, while 120000 is copied as it is.
                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 150000 Then
                                dgv.CurrentRow.Cells(6).Value = 150000
                                dgv.CurrentRow.Cells(7).Value = 150000
                            Else
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End If
                        Else
                            ' For years before the section applies, the entered amount in column 5
                            ' is also set to 0, not just the derived amounts. The row keeps its
                            ' section text but carries no amount.
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If
                    ' 80EEB follows the 80EEA rule exactly, with the same 2019 start and the same
                    ' 150000 cap.
                    Case "Deduction under section 80EEB"
                        If CInt(gCurrentFinyear) >= 2019 Then
                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 150000 Then
                                dgv.CurrentRow.Cells(6).Value = 150000
                                dgv.CurrentRow.Cells(7).Value = 150000
                            Else
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End If
                        Else
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If
                    Case "Deduction under section 80TTB"
                        ' 80TTB and 80GGC start at 2018, and 80EEA and 80EEB at 2019. Before those
                        ' years the row is cleared.
                        If CInt(gCurrentFinyear) >= 2018 Then
                            ' For example, from 2018 on, 62000 gives 50000 in columns 6 and 7, and
                            ' 41000 is copied as it is.
                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                dgv.CurrentRow.Cells(6).Value = 50000
                                dgv.CurrentRow.Cells(7).Value = 50000
                            Else
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End If
                        Else
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If
                    Case "Deduction under section 80GGC"
                        If CInt(gCurrentFinyear) >= 2018 Then
                            ' Val reads only the leading digits of text and gives 0 for text that
                            ' is not a number, so text here never raises. The sections that use
                            ' CDbl instead raise on such text, and the Catch below reports it.
                            If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                ' Val returns 0 for a zero, empty or non-numeric column 5, so
                                ' columns 6 and 7 get a numeric 0 instead of a copy of that text.
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0

                            Else
                                ' 80GGC has no upper limit, so the whole amount is copied and
                                ' 90000 gives 90000. Writing Val's result stores a Double, not the
                                ' original cell object.
                                dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)

                            End If
                        Else
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If
                    ' 80GGA uses the same no-limit copy as 80GGC but starts at 2012 instead of
                    ' 2018. Earlier years clear the row.
                    Case "Deduction under section 80GGA"
                        If CInt(gCurrentFinyear) >= 2012 Then
                            If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0

                            Else
                                dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)

                            End If
                        Else
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If
                    Case "Deduction under section 80EE"
                        ' Select Case takes the first case that matches, so the 2016 case must
                        ' stay above the 2013 case. With the order swapped, 2016 and later would
                        ' get the 100000 cap. Examples: for 2014, 120000 gives 100000; for 2017,
                        ' 120000 gives 50000. Years before 2013 clear the whole row.
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2016
                                ' The compare uses Val but the copy uses CDbl. Text that begins
                                ' with digits passes the Val test and then raises in CDbl, which
                                ' ends the handler in the Catch with columns 6 and 7 unchanged.
                                If Val(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                    dgv.CurrentRow.Cells(6).Value = 50000
                                    dgv.CurrentRow.Cells(7).Value = 50000
                                Else
                                    dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                    dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                End If

                            ' Reached only for 2013 to 2015, because 2016 and later match the case
                            ' above.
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
                    Case "Deduction under section 80DDB"
                        ' The case order matters here too. 2018 and later cap at 100000, 2015 to
                        ' 2017 at 80000, 2012 to 2014 copy the amount with no limit, and any other
                        ' year clears the row.
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2018
                                If Val(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                Else
                                    dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                    dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                End If
                            ' For 2016, 95000 gives 80000. For 2019 the same amount is copied,
                            ' since it is under 100000.
                            Case 2015, 2016, 2017
                                If Val(dgv.CurrentRow.Cells(5).Value) > 80000 Then
                                    dgv.CurrentRow.Cells(6).Value = 80000
                                    dgv.CurrentRow.Cells(7).Value = 80000

                                Else
                                    dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                    dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)

                                End If
                            ' A zero from Val writes 0 without calling CDbl, so text with no
                            ' leading digits becomes 0 here instead of raising. Any other amount
                            ' is copied with no limit.
                            Case 2012, 2013, 2014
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

                    ' From 2012 on, 80CCG allows half the amount, up to 25000. For example, 30000
                    ' gives 15000, 50000 gives exactly 25000, and 80000 is held at 25000. Earlier
                    ' years clear the row.
                    Case "Deduction under section 80CCG"
                        If CInt(gCurrentFinyear) >= 2012 Then
                            If (CDbl(dgv.CurrentRow.Cells(5).Value)) > 50000 Then
                                dgv.CurrentRow.Cells(6).Value = 25000
                                dgv.CurrentRow.Cells(7).Value = 25000
                            Else


                                ' The division gives a Double even from integer or numeric-text
                                ' input, and it can leave a half. For example, 12345 gives 6172.5,
                                ' which the whole-rupee rounding below turns into 6172.
                                dgv.CurrentRow.Cells(6).Value = (CDbl(dgv.CurrentRow.Cells(5).Value)) / 2
                                dgv.CurrentRow.Cells(7).Value = (CDbl(dgv.CurrentRow.Cells(5).Value)) / 2
                            End If
                        Else
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If
                    Case "Deduction under section 80TTA"
                        ' For 2012 and later the limit is 10000. For example, 12500 gives 10000,
                        ' and 8000 is copied as it is.
                        If CInt(gCurrentFinyear) >= 2012 Then
                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 10000 Then
                                dgv.CurrentRow.Cells(6).Value = 10000
                                dgv.CurrentRow.Cells(7).Value = 10000
                            Else
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End If
                        Else
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If
                    Case "Deduction under section 80CCF"
                        ' From 2012 on, 80CCF allows nothing: columns 6 and 7 become 0 while
                        ' column 5 keeps what was entered. For earlier years the limit is 20000,
                        ' so 25000 gives 20000.
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2012
                                ' Column 5 is not read in this branch, so a text amount gives 0
                                ' here without raising. The rounding step still converts column 5
                                ' itself.
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                            Case Else
                                If CDbl(dgv.CurrentRow.Cells(5).Value) > 20000 Then
                                    dgv.CurrentRow.Cells(6).Value = 20000
                                    dgv.CurrentRow.Cells(7).Value = 20000
                                Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    Case "Deduction under section 80D"
                        ' Three tiers apply, and the first matching case wins: 2018 and later
                        ' 100000, 2015 to 2017 60000, all other years 40000. Years before 2015
                        ' fall to Case Else and are capped, not cleared.
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2018
                                ' For example, 115000 gives 100000 for 2018 or later, 60000 for
                                ' 2016 and 40000 for 2013.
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

                            Case Else
                                If CDbl(dgv.CurrentRow.Cells(5).Value) > 40000 Then
                                    dgv.CurrentRow.Cells(6).Value = 40000
                                    dgv.CurrentRow.Cells(7).Value = 40000
                                Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    Case "Deduction under section 80DD"
                        ' From 2015 the limit is 125000, and before that 100000. For example,
                        ' 130000 gives 125000 for 2016 but 100000 for 2013.
                        Select Case CInt(gCurrentFinyear)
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
                    Case "Deduction under section 80GG"
                        ' From 2016 the limit is 60000, and before that 24000. For example, 30000
                        ' gives 30000 for 2017 but 24000 for 2014.
                        Select Case CInt(gCurrentFinyear)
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
                    ' 80CCD(1B) has one cap of 50000 with no year check, so it applies to every
                    ' financial year.
                    Case "Deduction under section 80CCD(1B)"
                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                            dgv.CurrentRow.Cells(6).Value = 50000
                            dgv.CurrentRow.Cells(7).Value = 50000
                        Else
                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                        End If
                    Case "Deduction under section 80U"
                        ' The tiers match 80DD: 125000 from 2015, and 100000 for earlier years.
                        Select Case CInt(gCurrentFinyear)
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


                    ' Sections not listed get no limit: columns 6 and 7 take the column 5 value
                    ' unchanged.
                    Case Else
                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value

                End Select
            End If
            ' Column 6 is capped against the same section and year limits as the column 5 path,
            ' and then copied into column 7.
            If dgv.CurrentCell.ColumnIndex = 6 Then
                ' Here the amount cell is tested before the section cell. Either one holding
                ' DBNull ends the handler before the copy into column 7 and before rounding.
                If IsDBNull(dgv.CurrentRow.Cells(6).Value) = True Then
                    Exit Sub
                End If
                If IsDBNull(dgv.CurrentRow.Cells(3).Value) = True Then
                    Exit Sub
                End If
                ' There is no Case Else, so a section with no case below keeps whatever was typed
                ' in column 6, with no cap.
                Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                    ' Only column 6 is capped. Column 5 is not read, so the two can differ. For
                    ' 2019 and later, 175000 typed here gives 150000 whatever column 5 holds.
                    Case "Deduction under section 80EEA"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2019
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 150000 Then
                                    dgv.CurrentRow.Cells(6).Value = 150000
                                End If
                            ' Before 2019 all three amounts are cleared, as in the column 5 path.
                            Case Else
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                        End Select


                    Case "Deduction under section 80EEB"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2019
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 150000 Then
                                    dgv.CurrentRow.Cells(6).Value = 150000
                                End If
                            Case Else
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' Before 2018 this case changes nothing, so the typed amount stays. The column
                    ' 5 path clears the row for those years.
                    Case "Deduction under section 80TTB"
                        If CInt(gCurrentFinyear) >= 2018 Then
                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 50000 Then
                                dgv.CurrentRow.Cells(6).Value = 50000
                            End If
                        End If
                    Case "Deduction under section 80GGC"
                        If CInt(gCurrentFinyear) >= 2018 Then
                            ' For 80GGC, column 6 is always reset from column 5. An amount typed
                            ' into column 6 is replaced by the column 5 amount, or by 0 when
                            ' column 5 is empty or not numeric.
                            If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                dgv.CurrentRow.Cells(6).Value = 0
                            Else
                                dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                            End If
                        Else
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If

                    ' 80GGA follows the same rule: column 6 is reset from column 5, and a column 6
                    ' edit does not stick.
                    Case "Deduction under section 80GGA"
                        If CInt(gCurrentFinyear) >= 2012 Then
                            If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                dgv.CurrentRow.Cells(6).Value = 0
                            Else
                                dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                            End If
                        Else
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If
                    Case "Deduction under section 80EE"
                        ' In the column 6 and column 7 blocks for 80EE there is no branch for
                        ' years before 2013, so those years keep whatever amount was typed.
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2016

                                ' Val drives the compare and no value is converted, so a text
                                ' amount under the cap stays text until the rounding step converts
                                ' it. For 2016 or later, 70000 gives 50000.
                                If Val(dgv.CurrentRow.Cells(6).Value) > 50000 Then
                                    dgv.CurrentRow.Cells(6).Value = 50000
                                End If
                            Case Is >= 2013
                                If Val(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                End If

                        End Select

                    ' No branch covers years before 2012, so those years keep the typed amount.
                    ' For 2012 to 2014 the test only rewrites a value that Val reads as 0 to a
                    ' numeric 0, and nothing is capped.
                    Case "Deduction under section 80DDB"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2018

                                If Val(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                End If
                            Case 2015, 2016, 2017
                                If Val(dgv.CurrentRow.Cells(6).Value) > 80000 Then
                                    dgv.CurrentRow.Cells(6).Value = 80000
                                End If

                            Case 2012, 2013, 2014
                                If Val(dgv.CurrentRow.Cells(6).Value) = 0 Then
                                    dgv.CurrentRow.Cells(6).Value = 0
                                End If

                        End Select

                    ' Column 6 is treated as the already-halved amount, so the 25000 cap applies
                    ' with no division. For example, 30000 typed here gives 25000 and 20000 stays.
                    ' Before 2012 nothing changes.
                    Case "Deduction under section 80CCG"
                        If CInt(gCurrentFinyear) >= 2012 Then
                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 25000 Then
                                dgv.CurrentRow.Cells(6).Value = 25000
                            End If
                        End If
                    ' Before 2012 the typed 80TTA amount is kept here as well.
                    Case "Deduction under section 80TTA"
                        If CInt(gCurrentFinyear) >= 2012 Then
                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 10000 Then
                                dgv.CurrentRow.Cells(6).Value = 10000
                            End If
                        End If

                    ' From 2012, any amount that Val reads as nonzero becomes 0. Text that Val
                    ' reads as 0 is left as it is and reaches the rounding step unconverted.
                    Case "Deduction under section 80CCF"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2012
                                If Val(dgv.CurrentRow.Cells(6).Value) <> 0 Then
                                    dgv.CurrentRow.Cells(6).Value = 0
                                End If
                            Case Else
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 20000 Then
                                    dgv.CurrentRow.Cells(6).Value = 20000
                                End If
                        End Select


                    ' The 80D tiers from the column 5 path apply to column 6 directly. For
                    ' example, 70000 typed here gives 60000 for 2016 and 40000 for 2013.
                    Case "Deduction under section 80D"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2018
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
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2015
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 125000 Then
                                    dgv.CurrentRow.Cells(6).Value = 125000
                                End If
                            Case Else
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select
                    ' For example, 65000 typed here gives 60000 for 2017 and 24000 for 2014.
                    Case "Deduction under section 80GG"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2016
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 60000 Then
                                    dgv.CurrentRow.Cells(6).Value = 60000
                                End If
                            Case Else
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 24000 Then
                                    dgv.CurrentRow.Cells(6).Value = 24000
                                End If
                        End Select

                    ' 55000 typed here gives 50000 in column 6, and the copy below then puts 50000
                    ' in column 7 too.
                    Case "Deduction under section 80CCD(1B)"
                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 50000 Then
                            dgv.CurrentRow.Cells(6).Value = 50000
                        End If
                    Case "Deduction under section 80U"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2015
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 125000 Then
                                    dgv.CurrentRow.Cells(6).Value = 125000
                                End If
                            Case Else
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select
                End Select
                ' This runs for every section, including ones not listed above. Editing column 6
                ' always overwrites column 7 with the capped column 6 amount, so any separate
                ' value the user had typed in column 7 is lost.
                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(6).Value
            End If

            ' Column 7 is capped on its own against the same limits. Column 6 is left as it is,
            ' except where a year rule clears the whole row, so after this edit the two columns
            ' can differ.
            If dgv.CurrentCell.ColumnIndex = 7 Then
                If IsDBNull(dgv.CurrentRow.Cells(3).Value) = True Then
                    Exit Sub
                End If
                If IsDBNull(dgv.CurrentRow.Cells(7).Value) = True Then
                    Exit Sub
                End If
                ' There is no Case Else, so for a section with no case below, the typed column 7
                ' amount is kept as it is.
                Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                    ' For 2019 and later, 160000 typed here gives 150000, while column 6 may still
                    ' hold a different amount.
                    Case "Deduction under section 80EEA"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2019
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 150000 Then
                                    dgv.CurrentRow.Cells(7).Value = 150000
                                End If
                            Case Else
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                        End Select


                    Case "Deduction under section 80EEB"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2019
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 150000 Then
                                    dgv.CurrentRow.Cells(7).Value = 150000
                                End If
                            Case Else
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' When column 7 is edited for 80GGC or 80GGA, column 7 is likewise reset from
                    ' column 5, not from column 6.
                    Case "Deduction under section 80GGC"
                        If CInt(gCurrentFinyear) >= 2018 Then
                            ' Column 7 gets the whole column 5 amount through Val, with no cap, so
                            ' 90000 in column 5 gives 90000 here whatever was typed.
                            If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                dgv.CurrentRow.Cells(7).Value = 0
                            Else
                                dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                            End If
                        Else
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If
                    Case "Deduction under section 80GGA"
                        If CInt(gCurrentFinyear) >= 2012 Then
                            If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                dgv.CurrentRow.Cells(7).Value = 0
                            Else
                                dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                            End If
                        Else
                            dgv.CurrentRow.Cells(5).Value = 0
                            dgv.CurrentRow.Cells(6).Value = 0
                            dgv.CurrentRow.Cells(7).Value = 0
                        End If
                    ' As in the column 6 path, years before 2013 match no case and the typed
                    ' amount is kept. For 2016 or later, 70000 gives 50000. For 2014 it stays
                    ' 70000.
                    Case "Deduction under section 80EE"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2016
                                If Val(dgv.CurrentRow.Cells(7).Value) > 50000 Then
                                    dgv.CurrentRow.Cells(7).Value = 50000
                                End If
                            Case Is >= 2013
                                If Val(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select
                    ' The same 80DDB tiers as the column 6 path apply here. For example, for 2016,
                    ' 95000 gives 80000.
                    Case "Deduction under section 80DDB"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2018
                                If Val(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case 2015, 2016, 2017
                                If Val(dgv.CurrentRow.Cells(7).Value) > 80000 Then
                                    dgv.CurrentRow.Cells(7).Value = 80000
                                End If
                            Case 2012, 2013, 2014
                                If Val(dgv.CurrentRow.Cells(7).Value) = 0 Then
                                    dgv.CurrentRow.Cells(7).Value = 0
                                End If
                        End Select

                    ' Column 7 is compared with 25000 directly, without halving, so 30000 gives
                    ' 25000. Before 2012 nothing changes.
                    Case "Deduction under section 80CCG"
                        If CInt(gCurrentFinyear) >= 2012 Then
                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 25000 Then
                                dgv.CurrentRow.Cells(7).Value = 25000
                            End If
                        End If
                    Case "Deduction under section 80TTA"
                        If CInt(gCurrentFinyear) >= 2012 Then
                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 10000 Then
                                dgv.CurrentRow.Cells(7).Value = 10000
                            End If
                        End If

                    ' From 2012, column 7 becomes 0 for any amount that Val reads as nonzero,
                    ' while column 6 keeps whatever it held.
                    Case "Deduction under section 80CCF"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2012
                                If Val(dgv.CurrentRow.Cells(7).Value) <> 0 Then
                                    dgv.CurrentRow.Cells(7).Value = 0
                                End If
                            Case Else
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 20000 Then
                                    dgv.CurrentRow.Cells(7).Value = 20000
                                End If
                        End Select

                    Case "Deduction under section 80D"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2018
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
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2015
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 125000 Then
                                    dgv.CurrentRow.Cells(7).Value = 125000
                                End If
                            Case Else
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select

                    ' For example, 65000 typed here gives 60000 for 2017, and 30000 gives 24000
                    ' for 2014.
                    Case "Deduction under section 80GG"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2016
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 60000 Then
                                    dgv.CurrentRow.Cells(7).Value = 60000
                                End If
                            Case Else
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 24000 Then
                                    dgv.CurrentRow.Cells(7).Value = 24000
                                End If
                        End Select

                    Case "Deduction under section 80CCD(1B)"
                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 50000 Then
                            dgv.CurrentRow.Cells(7).Value = 50000
                        End If
                    Case "Deduction under section 80U"
                        Select Case CInt(gCurrentFinyear)
                            Case Is >= 2015
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 125000 Then
                                    dgv.CurrentRow.Cells(7).Value = 125000
                                End If
                            Case Else
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select
                End Select
            End If


            ' Rounding runs after every edit that reaches this point, whatever column was edited.
            ' Editing the section text in column 3 therefore also rounds columns 5 to 7 and turns
            ' any DBNull amount there into 0. A whole-rupee setting rounds 1234.56 to 1235.
            ' Math.Round sends an exact half to the even neighbour, so 1234.5 becomes 1234 and
            ' 1235.5 becomes 1236. The caps above are checked on the unrounded value. Every cap is
            ' a whole number, so rounding never lifts a capped amount above its limit.
            If roundoffsalflag = True Then
                ' CDbl converts the chosen value under the current culture. A numeric string
                ' converts and Nothing becomes 0. Other text raises and goes to the Catch, and any
                ' column rounded before it keeps its rounded value.
                dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(dgv.CurrentRow.Cells(5).Value) = True, 0, dgv.CurrentRow.Cells(5).Value)), 0)
                dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(dgv.CurrentRow.Cells(6).Value) = True, 0, dgv.CurrentRow.Cells(6).Value)), 0)
                dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(dgv.CurrentRow.Cells(7).Value) = True, 0, dgv.CurrentRow.Cells(7).Value)), 0)
            Else
                ' With the flag off, amounts keep two decimal places. For example, 1234.567
                ' becomes 1234.57, and 6172.5 from an 80CCG half stays 6172.5.
                dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(dgv.CurrentRow.Cells(5).Value) = True, 0, dgv.CurrentRow.Cells(5).Value)), 2)
                dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(dgv.CurrentRow.Cells(6).Value) = True, 0, dgv.CurrentRow.Cells(6).Value)), 2)
                dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(dgv.CurrentRow.Cells(7).Value) = True, 0, dgv.CurrentRow.Cells(7).Value)), 2)
            End If
        Catch ex As Exception
            ' The error is shown to the user and the handler ends. Cells changed before the
            ' exception keep their new values.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
End Class
