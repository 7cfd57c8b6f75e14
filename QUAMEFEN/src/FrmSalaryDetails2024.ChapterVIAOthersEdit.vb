' Keeps each row of the other-deductions grid within yearly limits after an edit. It works only on
' the grid's current row and reads the form-level values gCurrentFinyear and roundoffsalflag. The
' handler runs in three stages in a fixed order: a section-name clear for years before 2012, then
' one of three limit blocks chosen by the column of the current cell, then rounding of the three
' amount columns. Later stages read what earlier ones wrote, so a capped amount is what gets
' rounded. Any exception stops the remaining stages and is reported through ShowMessage, leaving
' the row partly updated.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Microsoft.VisualBasic
Imports System
Imports Telerik.WinControls
Imports Telerik.WinControls.Enumerations
Imports AxMSMAPI
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.SqlClient
Imports Telerik.WinControls.Layouts


Imports System.Drawing.Color

Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' After any edit in the deductions grid, this recalculates the row from the section name in
    ''' column 3 and gCurrentFinyear, then rounds columns 5 to 7. Which column was edited decides
    ''' what changes: a column-5 edit sets columns 6 and 7, a column-6 edit caps 6 and copies it to
    ''' 7, and a column-7 edit caps 7 alone.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit


        ' This applies only when column 3, the section name, was edited and the year is before
        ' 2012. Choosing one of these three sections then clears the row's entry.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            ' The grid's new-row line is not reached through ChildRows, so an edit made there is
            ' read and cleared through MasterView.TableAddNewRow instead. Both branches apply the
            ' same three-name rule.
            With DgvChapterVIAOthers
                If .MasterView.TableAddNewRow.IsCurrent = True Then
                    ' A cell left as Nothing skips the check, so nothing is cleared and the
                    ' handler goes on to the limit and rounding stages.
                    If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        ' Uppercasing both the cell text and each literal makes the match
                        ' case-insensitive on its own, so "deduction under section 80tta" is
                        ' cleared too. Wording and spacing must still match exactly.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "Deduction under section 80TTA".ToUpper(), "Deduction under section 80TTB".ToUpper(), "Deduction under section 80GGC".ToUpper()
                                ' The name becomes an empty string rather than DBNull, so later
                                ' limit checks on this row do not stop at their DBNull test and
                                ' fall to the Case Else copy instead.
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If

                Else
                    ' Here e.RowIndex indexes ChildRows, while the limit stages below read
                    ' CurrentRow instead.
                    If .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        Select Case Me.DgvChapterVIAOthers.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "Deduction under section 80TTA".ToUpper(), "Deduction under section 80TTB".ToUpper(), "Deduction under section 80GGC".ToUpper()
                                ' This is the same clearing as in the new-row branch. While the
                                ' current cell is still column 3, none of the three limit blocks
                                ' runs afterwards, and only rounding touches columns 5 to 7.
                                Me.DgvChapterVIAOthers.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If

                End If
            End With
        End If
        '--------------FOR CALCULATING 80DD and 80DDB
        Try
            ' rad refers to the same grid object as DgvChapterVIAOthers, so every write through
            ' rad changes the grid itself.
            Dim rad As New RadGridView
            rad = DgvChapterVIAOthers


            ' The edited column is read from CurrentCell, not from e.ColumnIndex. If no cell is
            ' current, the cast gives Nothing, and reading ColumnIndex throws into the Catch. Only
            ' columns 6 and 7 are ever capped. Column 5 keeps the typed amount unless the section
            ' is not allowed for the year, in which case all three are set to 0. Example: 80EEA
            ' with 200000 typed for 2019 leaves 200000 in column 5 and puts 150000 in columns 6
            ' and 7.
            If CType(rad.CurrentCell, GridCellElement).ColumnIndex = 5 Then
                ' IsDBNull stops only DBNull. A cell holding Nothing passes, and CDbl turns it
                ' into 0. Non-numeric text makes CDbl throw into the Catch below, while the
                ' branches that compare with Val read such text as 0.
                If IsDBNull(rad.CurrentRow.Cells(3).Value) Then Return
                ' Returning here leaves columns 6 and 7 as they were, so clearing the amount in
                ' column 5 does not clear the allowed amounts.
                If IsDBNull(rad.CurrentRow.Cells(5).Value) Then Return
                ' Option Compare Text at the top of the file makes these string matches
                ' case-insensitive, but wording and spacing must still match exactly. Any other
                ' section name falls to Case Else, and its column-5 amount is copied to columns 6
                ' and 7 with no cap.
                Select Case CStr(rad.CurrentRow.Cells(3).Value)


                    ' Rows for this section are kept only from 2019. An entry of 120000 for 2020
                    ' copies 120000 to columns 6 and 7, while any amount for 2018 zeroes all three
                    ' columns.
                    Case "Deduction under section 80EEA"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 150000 Then
                                    rad.CurrentRow.Cells(6).Value = 150000
                                    rad.CurrentRow.Cells(7).Value = 150000
                                Else
                                    ' This copies the cell's value object as it is, not a
                                    ' converted number, so whatever type column 5 holds reaches
                                    ' columns 6 and 7. The rounding stage converts it with CDbl
                                    ' afterwards.
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                            ' In years before the section applies, the typed amount in column 5 is
                            ' cleared as well, so the row contributes nothing.
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' This branch repeats the 80EEA rules line for line, with the same 2019 start
                    ' and the same 150000 cap. A change to one branch does not reach the other.
                    Case "Deduction under section 80EEB"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 150000 Then
                                    rad.CurrentRow.Cells(6).Value = 150000
                                    rad.CurrentRow.Cells(7).Value = 150000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select


                    ' Capped at 50000 from 2018. Before 2018, all three amounts are zeroed.
                    Case "Deduction under section 80TTB"
                        ' For 2020, an entry of 70000 sets columns 6 and 7 to 50000 and keeps
                        ' 70000 in column 5. For 2017 the row becomes 0, 0, 0.
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 50000 Then
                                    rad.CurrentRow.Cells(6).Value = 50000
                                    rad.CurrentRow.Cells(7).Value = 50000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' From 2018 there is no upper limit. Val reads non-numeric text as 0 instead
                    ' of throwing, so such an entry gives 0 in columns 6 and 7.
                    Case "Deduction under section 80GGC"
                        ' Val reads only the leading digits, so a cell holding the text 12,000
                        ' gives 12 in columns 6 and 7.
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Both branches end with columns 6 and 7 equal to Val of column 5.
                                ' The zero test only decides whether a literal 0 is written.
                                If Val(rad.CurrentRow.Cells(5).Value) = 0 Then
                                    rad.CurrentRow.Cells(6).Value = 0
                                    rad.CurrentRow.Cells(7).Value = 0
                                Else
                                    rad.CurrentRow.Cells(6).Value = Val(rad.CurrentRow.Cells(5).Value)
                                    rad.CurrentRow.Cells(7).Value = Val(rad.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' Same rule as 80GGC, but allowed from 2012.
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear

                            ' For 2011 any entry zeroes the row, and for 2012 an entry of 35000 is
                            ' copied to columns 6 and 7 with no cap.
                            Case Is >= 2012
                                If Val(rad.CurrentRow.Cells(5).Value) = 0 Then
                                    rad.CurrentRow.Cells(6).Value = 0
                                    rad.CurrentRow.Cells(7).Value = 0
                                Else
                                    rad.CurrentRow.Cells(6).Value = Val(rad.CurrentRow.Cells(5).Value)
                                    rad.CurrentRow.Cells(7).Value = Val(rad.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' Select Case takes the first matching Case, so Is >= 2016 must stay above Is
                    ' >= 2013. From 2016 the cap is 50000, from 2013 to 2015 it is 100000, and
                    ' earlier years zero the whole row.
                    Case "Deduction under section 80EE"
                        ' The limit test uses Val but the copy uses CDbl. Text such as 40000abc
                        ' passes the test as 40000, yet CDbl throws on it, and the Catch reports
                        ' the error before anything is written to this row.
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If Val(rad.CurrentRow.Cells(5).Value) > 50000 Then
                                    rad.CurrentRow.Cells(6).Value = 50000
                                    rad.CurrentRow.Cells(7).Value = 50000
                                Else
                                    rad.CurrentRow.Cells(6).Value = CDbl(rad.CurrentRow.Cells(5).Value)
                                    rad.CurrentRow.Cells(7).Value = CDbl(rad.CurrentRow.Cells(5).Value)
                                End If
                            ' This case is reached only for 2013 to 2015, because later years stop
                            ' at the case above. An entry of 120000 for 2014 gives 100000 in
                            ' columns 6 and 7.
                            Case Is >= 2013
                                If Val(rad.CurrentRow.Cells(5).Value) > 100000 Then
                                    rad.CurrentRow.Cells(6).Value = 100000
                                    rad.CurrentRow.Cells(7).Value = 100000
                                Else
                                    rad.CurrentRow.Cells(6).Value = CDbl(rad.CurrentRow.Cells(5).Value)
                                    rad.CurrentRow.Cells(7).Value = CDbl(rad.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' From 2018 the cap is 100000, and from 2015 to 2017 it is 80000. From 2012 to
                    ' 2014 the entry is copied with no cap, and earlier years zero the row.
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear

                            ' For 2019, an entry of 90000 stays 90000 in columns 6 and 7. The same
                            ' entry for 2016 is cut to 80000 by the next case.
                            Case Is >= 2018
                                If Val(rad.CurrentRow.Cells(5).Value) > 100000 Then
                                    rad.CurrentRow.Cells(6).Value = 100000
                                    rad.CurrentRow.Cells(7).Value = 100000
                                Else
                                    rad.CurrentRow.Cells(6).Value = CDbl(rad.CurrentRow.Cells(5).Value)
                                    rad.CurrentRow.Cells(7).Value = CDbl(rad.CurrentRow.Cells(5).Value)
                                End If
                            ' Select Case tests its cases in order, so these three listed years
                            ' are caught here after failing the 2018 test and never reach the
                            ' zeroing Case Else.
                            Case 2015, 2016, 2017
                                If Val(rad.CurrentRow.Cells(5).Value) > 80000 Then
                                    rad.CurrentRow.Cells(6).Value = 80000
                                    rad.CurrentRow.Cells(7).Value = 80000
                                Else
                                    rad.CurrentRow.Cells(6).Value = CDbl(rad.CurrentRow.Cells(5).Value)
                                    rad.CurrentRow.Cells(7).Value = CDbl(rad.CurrentRow.Cells(5).Value)
                                End If
                            ' For these years both branches leave columns 6 and 7 equal to column
                            ' 5, so 150000 entered for 2013 is copied without a cap.
                            Case 2012, 2013, 2014
                                If Val(rad.CurrentRow.Cells(5).Value) = 0 Then
                                    rad.CurrentRow.Cells(6).Value = 0
                                    rad.CurrentRow.Cells(7).Value = 0
                                Else
                                    rad.CurrentRow.Cells(6).Value = CDbl(rad.CurrentRow.Cells(5).Value)
                                    rad.CurrentRow.Cells(7).Value = CDbl(rad.CurrentRow.Cells(5).Value)
                                End If

                            ' Only years before 2012 arrive here, since every year from 2012 on
                            ' matches one of the cases above.
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' From 2012, columns 6 and 7 get half the typed amount, but any entry over
                    ' 50000 sets them to 25000. For example, 20000 gives 10000 and 60000 gives
                    ' 25000. Halving happens only on a column-5 edit; edits to column 6 or 7 are
                    ' only capped at 25000.
                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' At exactly 50000 the halving branch also gives 25000, so the two
                                ' branches agree at the boundary and the allowed amount never
                                ' drops as the entry rises.
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 50000 Then
                                    rad.CurrentRow.Cells(6).Value = 25000
                                    rad.CurrentRow.Cells(7).Value = 25000
                                Else
                                    rad.CurrentRow.Cells(6).Value = CDbl(rad.CurrentRow.Cells(5).Value) / 2
                                    rad.CurrentRow.Cells(7).Value = CDbl(rad.CurrentRow.Cells(5).Value) / 2
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' Capped at 10000 from 2012. Earlier years zero all three amounts.
                    Case "Deduction under section 80TTA"
                        ' An entry of 12000 for 2013 gives 10000 in columns 6 and 7, while 8000 is
                        ' copied unchanged.
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 10000 Then
                                    rad.CurrentRow.Cells(6).Value = 10000
                                    rad.CurrentRow.Cells(7).Value = 10000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' Here the year test runs the other way. From 2012, columns 6 and 7 become 0
                    ' while column 5 keeps the entry. Before 2012 they are capped at 20000.
                    Case "Deduction under section 80CCF"
                        ' For 2010, an entry of 30000 gives 20000 in columns 6 and 7. For 2015,
                        ' the same 30000 stays in column 5 while columns 6 and 7 become 0.
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 20000 Then
                                    rad.CurrentRow.Cells(6).Value = 20000
                                    rad.CurrentRow.Cells(7).Value = 20000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                        End Select


                    ' No year zeroes this section. Every year before 2015 falls to the 40000 cap.
                    Case "Deduction under section 80D"
                        ' For 2016, 75000 is cut to 60000. For 2019 it is copied as 75000, and for
                        ' 2010 it is cut to 40000.
                        Select Case gCurrentFinyear

                            Case Is >= 2018
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 100000 Then
                                    rad.CurrentRow.Cells(6).Value = 100000
                                    rad.CurrentRow.Cells(7).Value = 100000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                            Case 2015, 2016, 2017
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 60000 Then
                                    rad.CurrentRow.Cells(6).Value = 60000
                                    rad.CurrentRow.Cells(7).Value = 60000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 40000 Then
                                    rad.CurrentRow.Cells(6).Value = 40000
                                    rad.CurrentRow.Cells(7).Value = 40000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    ' 125000 from 2015, 100000 before.
                    Case "Deduction under section 80DD"
                        ' For 2014, an entry of 110000 is cut to 100000. For 2016 the same entry
                        ' is copied unchanged.
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 125000 Then
                                    rad.CurrentRow.Cells(6).Value = 125000
                                    rad.CurrentRow.Cells(7).Value = 125000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 100000 Then
                                    rad.CurrentRow.Cells(6).Value = 100000
                                    rad.CurrentRow.Cells(7).Value = 100000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    ' 60000 from 2016, 24000 before.
                    Case "Deduction under section 80GG"
                        ' For 2016, an entry of 70000 is cut to 60000. For 2015, an entry of 30000
                        ' is cut to 24000.
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 60000 Then
                                    rad.CurrentRow.Cells(6).Value = 60000
                                    rad.CurrentRow.Cells(7).Value = 60000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 24000 Then
                                    rad.CurrentRow.Cells(6).Value = 24000
                                    rad.CurrentRow.Cells(7).Value = 24000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If

                        End Select
                    ' The 50000 cap applies in every year; no year test is made for this section.
                    Case "Deduction under section 80CCD(1B)"
                        ' An entry of 65000 gives 50000 in columns 6 and 7 whatever the year.
                        If CDbl(rad.CurrentRow.Cells(5).Value) > 50000 Then
                            rad.CurrentRow.Cells(6).Value = 50000
                            rad.CurrentRow.Cells(7).Value = 50000
                        Else
                            rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                            rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                        End If
                    ' Same limits as 80DD: 125000 from 2015, 100000 before.
                    Case "Deduction under section 80U"
                        ' For 2014, an entry of 110000 is cut to 100000, and for 2016 it is copied
                        ' unchanged, matching the 80DD branch.
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 125000 Then
                                    rad.CurrentRow.Cells(6).Value = 125000
                                    rad.CurrentRow.Cells(7).Value = 125000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(5).Value) > 100000 Then
                                    rad.CurrentRow.Cells(6).Value = 100000
                                    rad.CurrentRow.Cells(7).Value = 100000
                                Else
                                    rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                                    rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    ' A row whose name was cleared to an empty string by the first stage also
                    ' lands here, so its amount is copied with no limit.
                    Case Else
                        rad.CurrentRow.Cells(6).Value = rad.CurrentRow.Cells(5).Value
                        rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(5).Value
                End Select
            End If
            ' A column-6 edit applies the same yearly caps to column 6 only, without comparing it
            ' with column 5. Column 7 is then overwritten by the copy after this Select Case.
            If CType(rad.CurrentCell, GridCellElement).ColumnIndex = 6 Then

                ' In this block the amount is tested for DBNull before the section name, the
                ' reverse of the column-5 block. Either Return skips both the copy to column 7 and
                ' the rounding.
                If IsDBNull(rad.CurrentRow.Cells(6).Value) Then Return
                If IsDBNull(rad.CurrentRow.Cells(3).Value) Then Return
                ' Each branch here changes only column 6 unless it zeroes the row. The section
                ' list mirrors the column-5 and column-7 blocks, so a section added to one block
                ' gets no limit on the other columns until it is added there too.
                Select Case CStr(rad.CurrentRow.Cells(3).Value)
                    Case "Deduction under section 80EEA"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                ' Only the cap is applied. Column 5 keeps its earlier entry, so it
                                ' can differ from the allowed amount in columns 6 and 7.
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 150000 Then rad.CurrentRow.Cells(6).Value = 150000

                            ' A column-6 edit for a year before 2019 still clears all three
                            ' columns, matching the column-5 rule.
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80EEB"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 150000 Then rad.CurrentRow.Cells(6).Value = 150000

                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' This block has no Case Else, so for years before 2018 a column-6 edit keeps
                    ' the typed amount instead of zeroing the row. The copy after the block then
                    ' puts that amount into column 7 too.
                    Case "Deduction under section 80TTB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 50000 Then rad.CurrentRow.Cells(6).Value = 50000
                        End Select
                    ' Column 6 is reset from column 5, so a value typed into column 6 for this
                    ' section is replaced.
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(rad.CurrentRow.Cells(5).Value) = 0 Then
                                    rad.CurrentRow.Cells(6).Value = 0
                                Else
                                    rad.CurrentRow.Cells(6).Value = Val(rad.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If Val(rad.CurrentRow.Cells(5).Value) = 0 Then
                                    rad.CurrentRow.Cells(6).Value = 0
                                Else
                                    rad.CurrentRow.Cells(6).Value = Val(rad.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' Years before 2013 have no case in this block, so a column-6 entry for 2012
                    ' is kept as typed and copied to column 7.
                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If Val(rad.CurrentRow.Cells(6).Value) > 50000 Then rad.CurrentRow.Cells(6).Value = 50000
                            Case Is >= 2013
                                If Val(rad.CurrentRow.Cells(6).Value) > 100000 Then
                                    rad.CurrentRow.Cells(6).Value = 100000

                                End If
                        End Select
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(rad.CurrentRow.Cells(6).Value) > 100000 Then rad.CurrentRow.Cells(6).Value = 100000
                            Case 2015, 2016, 2017
                                If Val(rad.CurrentRow.Cells(6).Value) > 80000 Then
                                    rad.CurrentRow.Cells(6).Value = 80000
                                End If
                            ' For these years column 6 is written only when Val already reads it
                            ' as 0, so a typed amount stays as entered. Years before 2012 have no
                            ' case and keep it as well.
                            Case 2012, 2013, 2014
                                If Val(rad.CurrentRow.Cells(6).Value) = 0 Then

                                    rad.CurrentRow.Cells(6).Value = 0

                                End If

                        End Select
                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 25000 Then rad.CurrentRow.Cells(6).Value = 25000
                        End Select
                    ' A column-6 entry of 12000 for 2013 becomes 10000. Before 2012 the typed
                    ' amount stays.
                    Case "Deduction under section 80TTA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 10000 Then rad.CurrentRow.Cells(6).Value = 10000
                        End Select
                    Case "Deduction under section 80CCF"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' From 2012, any non-zero column 6 is forced back to 0.
                                If Not Val(rad.CurrentRow.Cells(6).Value) = 0 Then rad.CurrentRow.Cells(6).Value = 0

                            ' Before 2012 a column-6 entry above 20000 is cut to 20000, for
                            ' example 30000 for 2010.
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 20000 Then rad.CurrentRow.Cells(6).Value = 20000
                        End Select

                    ' These are the same three tiers as the column-5 block: 100000 from 2018,
                    ' 60000 for 2015 to 2017, and 40000 for every earlier year.
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear

                            Case Is >= 2018
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 100000 Then rad.CurrentRow.Cells(6).Value = 100000

                            Case 2015, 2016, 2017

                                If CDbl(rad.CurrentRow.Cells(6).Value) > 60000 Then rad.CurrentRow.Cells(6).Value = 60000
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 40000 Then rad.CurrentRow.Cells(6).Value = 40000
                        End Select
                    ' For 2014, a column-6 entry of 110000 becomes 100000, and the copy after the
                    ' block sets column 7 to 100000 as well.
                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 125000 Then rad.CurrentRow.Cells(6).Value = 125000
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 100000 Then rad.CurrentRow.Cells(6).Value = 100000
                        End Select
                    ' For 2015, a column-6 entry of 30000 becomes 24000, and that value is then
                    ' copied to column 7.
                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 60000 Then rad.CurrentRow.Cells(6).Value = 60000
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 24000 Then rad.CurrentRow.Cells(6).Value = 24000
                        End Select

                    ' The 50000 cap on column 6 applies whatever the year.
                    Case "Deduction under section 80CCD(1B)"
                        If CDbl(rad.CurrentRow.Cells(6).Value) > 50000 Then rad.CurrentRow.Cells(6).Value = 50000
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 125000 Then rad.CurrentRow.Cells(6).Value = 125000
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(6).Value) > 100000 Then rad.CurrentRow.Cells(6).Value = 100000
                        End Select
                End Select
                ' This runs for every section, matched or not. After a column-6 edit, column 7
                ' always equals the capped column 6, replacing whatever was typed there.
                rad.CurrentRow.Cells(7).Value = rad.CurrentRow.Cells(6).Value
            End If

            ' A column-7 edit caps column 7 alone and leaves column 6 unchanged, so the two can
            ' end up different.
            If CType(rad.CurrentCell, GridCellElement).ColumnIndex = 7 Then
                ' Here the section name is tested before the amount. A DBNull in either one
                ' returns before rounding.
                If IsDBNull(rad.CurrentRow.Cells(3).Value) Then Return
                If IsDBNull(rad.CurrentRow.Cells(7).Value) Then Return
                ' Sections without a case in this block, such as 80TTB, keep the typed column-7
                ' amount. Column 6 is changed by a column-7 edit only through the branches that
                ' zero the whole row.
                Select Case CStr(rad.CurrentRow.Cells(3).Value)
                    Case "Deduction under section 80EEA"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                ' For 2020, a column-7 entry of 180000 becomes 150000 while column
                                ' 6 keeps its value.
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 150000 Then rad.CurrentRow.Cells(7).Value = 150000
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80EEB"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 150000 Then rad.CurrentRow.Cells(7).Value = 150000
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' Column 7 is reset from column 5, so a value typed into column 7 for this
                    ' section is replaced.
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(rad.CurrentRow.Cells(5).Value) = 0 Then
                                    rad.CurrentRow.Cells(7).Value = 0
                                Else
                                    rad.CurrentRow.Cells(7).Value = Val(rad.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If Val(rad.CurrentRow.Cells(5).Value) = 0 Then
                                    rad.CurrentRow.Cells(7).Value = 0
                                Else
                                    rad.CurrentRow.Cells(7).Value = Val(rad.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rad.CurrentRow.Cells(5).Value = 0
                                rad.CurrentRow.Cells(6).Value = 0
                                rad.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' As in the column-6 block, years before 2013 have no case here, so the typed
                    ' column-7 amount stays.
                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If Val(rad.CurrentRow.Cells(7).Value) > 50000 Then rad.CurrentRow.Cells(7).Value = 50000
                            Case Is >= 2013
                                If Val(rad.CurrentRow.Cells(7).Value) > 100000 Then rad.CurrentRow.Cells(7).Value = 100000
                        End Select
                    ' For 2016, a column-7 entry of 90000 becomes 80000. For 2012 to 2014 the
                    ' amount stays as typed unless Val reads it as 0.
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(rad.CurrentRow.Cells(7).Value) > 100000 Then rad.CurrentRow.Cells(7).Value = 100000
                            Case 2015, 2016, 2017
                                If Val(rad.CurrentRow.Cells(7).Value) > 80000 Then rad.CurrentRow.Cells(7).Value = 80000
                            Case 2012, 2013, 2014
                                If Val(rad.CurrentRow.Cells(7).Value) = 0 Then
                                    rad.CurrentRow.Cells(7).Value = 0
                                End If
                        End Select
                    ' A column-7 entry of 30000 for 2013 becomes 25000 with no halving. Years
                    ' before 2012 keep the typed amount.
                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 25000 Then rad.CurrentRow.Cells(7).Value = 25000
                        End Select
                    ' A column-7 entry of 12000 for 2013 becomes 10000. Before 2012 the amount
                    ' stays as typed.
                    Case "Deduction under section 80TTA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 10000 Then rad.CurrentRow.Cells(7).Value = 10000
                        End Select
                    ' For 2010, a column-7 entry of 30000 becomes 20000.
                    Case "Deduction under section 80CCF"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' From 2012, any non-zero column 7 is forced back to 0.
                                If Not Val(rad.CurrentRow.Cells(7).Value) = 0 Then rad.CurrentRow.Cells(7).Value = 0
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 20000 Then rad.CurrentRow.Cells(7).Value = 20000
                        End Select
                    ' These are the same tiers as the other two blocks, applied to column 7 only:
                    ' 100000, 60000 and 40000.
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 100000 Then rad.CurrentRow.Cells(7).Value = 100000
                            Case 2015, 2016, 2017
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 60000 Then rad.CurrentRow.Cells(7).Value = 60000
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 40000 Then rad.CurrentRow.Cells(7).Value = 40000
                        End Select
                    ' For 2016, a column-7 entry of 130000 becomes 125000, and column 6 is left as
                    ' it was.
                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 125000 Then rad.CurrentRow.Cells(7).Value = 125000
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 100000 Then rad.CurrentRow.Cells(7).Value = 100000
                        End Select
                    ' For 2016, a column-7 entry of 70000 becomes 60000. For 2015 the limit is
                    ' 24000.
                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 60000 Then rad.CurrentRow.Cells(7).Value = 60000
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 24000 Then rad.CurrentRow.Cells(7).Value = 24000
                        End Select


                    ' The 50000 cap on column 7 applies in every year, and column 6 is left as it
                    ' was.
                    Case "Deduction under section 80CCD(1B)"
                        If CDbl(rad.CurrentRow.Cells(7).Value) > 50000 Then rad.CurrentRow.Cells(7).Value = 50000
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 125000 Then rad.CurrentRow.Cells(7).Value = 125000
                            Case Else
                                If CDbl(rad.CurrentRow.Cells(7).Value) > 100000 Then rad.CurrentRow.Cells(7).Value = 100000
                        End Select
                End Select
            End If
            ' Rounding runs after whichever branch above ran, and also when some other column was
            ' edited. An empty amount stored as DBNull therefore becomes 0 here. The early Return
            ' statements above skip rounding entirely. Math.Round rounds halves to even by
            ' default: with the flag set, 2.5 becomes 2 and 3.5 becomes 4, and an 80CCG entry of
            ' 20001 halves to 10000.5 and rounds to 10000. Every cap is a whole number, so
            ' rounding never lifts a capped amount above its limit.
            If roundoffsalflag = True Then
                ' CDbl turns a cell holding Nothing into 0 but throws on blank or non-numeric
                ' text. Such text in any of the three columns ends the handler in the Catch, after
                ' the earlier cells of this step are already rounded.
                rad.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(rad.CurrentRow.Cells(5).Value), 0, rad.CurrentRow.Cells(5).Value)), 0)
                rad.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(rad.CurrentRow.Cells(6).Value), 0, rad.CurrentRow.Cells(6).Value)), 0)
                rad.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(rad.CurrentRow.Cells(7).Value), 0, rad.CurrentRow.Cells(7).Value)), 0)
            Else
                ' With the flag off, amounts keep two decimals. For example, 1234.567 becomes
                ' 1234.57, and an 80CCG half such as 10000.5 stays as it is.
                rad.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(rad.CurrentRow.Cells(5).Value), 0, rad.CurrentRow.Cells(5).Value)), 2)
                rad.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(rad.CurrentRow.Cells(6).Value), 0, rad.CurrentRow.Cells(6).Value)), 2)
                rad.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(rad.CurrentRow.Cells(7).Value), 0, rad.CurrentRow.Cells(7).Value)), 2)
            End If
        Catch ex As Exception
            ' Values written before the exception stay in the row. The handler only shows the
            ' message and ends.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)

        End Try

        '----------End of Code
    End Sub

End Class
