' Clamps and copies the amount columns of the DgvChapterVIAOthers grid after each cell edit. The
' text in column 3 and the global gCurrentFinyear pick a ceiling for each amount. Editing column 5
' derives columns 6 and 7 from it, editing column 6 caps it and copies it into column 7, and
' editing column 7 caps only that cell. Before that, a column-3 edit in a year below 2012 blanks
' any of three listed descriptions. Columns 5 to 7 are then rounded to whole numbers or two
' decimals according to roundoffsalflag, and exceptions inside the Try are shown to the user
' rather than raised. Option Compare Text makes every string Select Case here case-insensitive.
Option Compare Text
Imports TelerikData.DatabseModule
Imports TelerikData.GeneralModule
Imports TelerikData
Imports System.Security.Cryptography
Imports DataAccessLayer.Datalayer
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports System.Object
Imports System.Windows.Forms
Imports Telerik.WinControls.UI.Localization
Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Columns are used by index: 3 holds the text matched against the literal deduction strings, 5
    ''' the entered amount, and 6 and 7 the two derived amounts. The work splits into a description
    ''' check that sits outside the Try and the amount logic inside it. The amount logic writes back
    ''' into the same row it reads.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit
        ' Acts only on edits to column 3 while gCurrentFinyear is below 2012. For example, with
        ' year 2011 and column 3 set to "Deduction under section 80TTA", the cell ends up blank.
        ' And evaluates both comparisons, which is harmless here because neither has side effects.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            With DgvChapterVIAOthers
                ' The add-new row is reached through TableAddNewRow. Every other row is addressed
                ' as ChildRows(e.RowIndex) in the Else branch.
                If .MasterView.TableAddNewRow.IsCurrent = True Then
                    ' Skips an empty cell. Calling ToString on Nothing would throw, and this block
                    ' is not inside the Try.
                    If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing = False Then
                        ' Both sides are upper-cased. With Option Compare Text the match would be
                        ' case-insensitive anyway, so "deduction under section 80ggc" is caught as
                        ' well.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End Select

                    End If
                Else
                    ' Applies the same test to an existing row, indexing ChildRows with the
                    ' event's RowIndex.
                    If .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing = False Then
                        Select Case .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End Select

                    End If
                End If
            End With
        End If
        ' Everything from here on is guarded. A conversion failure, such as CDbl on text that is
        ' not a number, goes to the Catch, and the remaining steps for this edit are skipped,
        ' including the rounding.
        Try


            ' Once the next line runs, rd refers to DgvChapterVIAOthers itself, so every write
            ' below lands in that grid's current row.
            Dim rd As New Telerik.WinControls.UI.RadGridView
            rd = DgvChapterVIAOthers
            ' From here the column comes from the grid's current cell, not from e.ColumnIndex as
            ' above. Column 5 is the source: the chosen rule recomputes both 6 and 7 from it.
            If rd.CurrentCell.ColumnIndex = 5 Then
                ' A DBNull description or amount ends the handler at once, which also skips the
                ' rounding at the end of the Try.
                If IsDBNull(rd.CurrentRow.Cells(3).Value) = True Then Exit Sub
                If IsDBNull(rd.CurrentRow.Cells(5).Value) = True Then Exit Sub

                ' Matching uses the full description text. Any description not listed falls to the
                ' Case Else at the bottom, which copies column 5 without a ceiling. Every year
                ' Select in this block has a branch for every year, so columns 6 and 7 are always
                ' rewritten here.
                Select Case CStr(rd.CurrentRow.Cells(3).Value)
                    Case "Deduction under section 80EEA"

                        ' Case Is >= 2019 is checked first. Any earlier year falls to Case Else,
                        ' which zeroes the entered amount as well as the derived ones.
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                ' The ceiling is 150000. An entry of 200000 gives 150000 in
                                ' columns 6 and 7, while 90000 is copied as is. The Else copies
                                ' the cell's own value object rather than a converted Double.
                                If CDbl(rd.CurrentRow.Cells(5).Value) > 150000 Then
                                    rd.CurrentRow.Cells(6).Value = 150000
                                    rd.CurrentRow.Cells(7).Value = 150000
                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' Follows the same rule as 80EEA: from 2019 the amount is capped at 150000,
                    ' and earlier years zero all three amounts.
                    Case "Deduction under section 80EEB"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(rd.CurrentRow.Cells(5).Value) > 150000 Then
                                    rd.CurrentRow.Cells(6).Value = 150000
                                    rd.CurrentRow.Cells(7).Value = 150000
                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' From 2018 the ceiling is 50000, so an entry of 64000 gives 50000. Before
                    ' 2018 all three amounts are zeroed.
                    Case "Deduction under section 80TTB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If CDbl(rd.CurrentRow.Cells(5).Value) > 50000 Then
                                    rd.CurrentRow.Cells(6).Value = 50000
                                    rd.CurrentRow.Cells(7).Value = 50000
                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' From 2018 there is no ceiling: columns 6 and 7 take Val of column 5. Val
                    ' reads the leading number in the text and gives 0 where there is none,
                    ' whereas CDbl throws. Before 2018 the three amounts are zeroed.
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' The zero test only decides whether a literal 0 is written. The
                                ' Else writes the same Val result, so both branches end with Val
                                ' of column 5.
                                If Val(rd.CurrentRow.Cells(5).Value) = 0 Then
                                    rd.CurrentRow.Cells(6).Value = 0
                                    rd.CurrentRow.Cells(7).Value = 0
                                Else
                                    rd.CurrentRow.Cells(6).Value = Val(rd.CurrentRow.Cells(5).Value)
                                    rd.CurrentRow.Cells(7).Value = Val(rd.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' Uses the same copy-through rule as 80GGC, but from 2012. Earlier years zero
                    ' all three amounts.
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If Val(rd.CurrentRow.Cells(5).Value) = 0 Then
                                    rd.CurrentRow.Cells(6).Value = 0
                                    rd.CurrentRow.Cells(7).Value = 0
                                Else
                                    rd.CurrentRow.Cells(6).Value = Val(rd.CurrentRow.Cells(5).Value)
                                    rd.CurrentRow.Cells(7).Value = Val(rd.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' Year bands are tested in order and the first match wins. From 2016 the cap
                    ' is 50000, from 2013 to 2015 it is 100000, and any year before 2013 zeroes
                    ' all three. For example, 80000 entered is kept in 2014 but becomes 50000 in
                    ' 2017.
                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If Val(rd.CurrentRow.Cells(5).Value) > 50000 Then
                                    rd.CurrentRow.Cells(6).Value = 50000
                                    rd.CurrentRow.Cells(7).Value = 50000
                                Else
                                    ' CDbl stores a Double here, unlike the raw object copy used
                                    ' for 80EEA and several later cases.
                                    rd.CurrentRow.Cells(6).Value = CDbl(rd.CurrentRow.Cells(5).Value)
                                    rd.CurrentRow.Cells(7).Value = CDbl(rd.CurrentRow.Cells(5).Value)
                                End If

                            Case Is >= 2013
                                If Val(rd.CurrentRow.Cells(5).Value) > 100000 Then
                                    rd.CurrentRow.Cells(6).Value = 100000
                                    rd.CurrentRow.Cells(7).Value = 100000
                                Else
                                    rd.CurrentRow.Cells(6).Value = CDbl(rd.CurrentRow.Cells(5).Value)
                                    rd.CurrentRow.Cells(7).Value = CDbl(rd.CurrentRow.Cells(5).Value)
                                End If

                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' Has four bands. From 2018 the cap is 100000 and from 2015 to 2017 it is
                    ' 80000. From 2012 to 2014 the amount is copied without a cap, since both
                    ' branches of the zero test write it. Earlier years zero all three. For
                    ' example, 90000 becomes 80000 in 2016 but stays 90000 in 2018.
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(rd.CurrentRow.Cells(5).Value) > 100000 Then
                                    rd.CurrentRow.Cells(6).Value = 100000
                                    rd.CurrentRow.Cells(7).Value = 100000
                                Else
                                    rd.CurrentRow.Cells(6).Value = CDbl(rd.CurrentRow.Cells(5).Value)
                                    rd.CurrentRow.Cells(7).Value = CDbl(rd.CurrentRow.Cells(5).Value)
                                End If
                            Case 2015, 2016, 2017
                                If Val(rd.CurrentRow.Cells(5).Value) > 80000 Then
                                    rd.CurrentRow.Cells(6).Value = 80000
                                    rd.CurrentRow.Cells(7).Value = 80000
                                Else
                                    rd.CurrentRow.Cells(6).Value = CDbl(rd.CurrentRow.Cells(5).Value)
                                    rd.CurrentRow.Cells(7).Value = CDbl(rd.CurrentRow.Cells(5).Value)
                                End If
                            Case 2012, 2013, 2014
                                If Val(rd.CurrentRow.Cells(5).Value) = 0 Then
                                    rd.CurrentRow.Cells(6).Value = 0
                                    rd.CurrentRow.Cells(7).Value = 0
                                Else
                                    rd.CurrentRow.Cells(6).Value = CDbl(rd.CurrentRow.Cells(5).Value)
                                    rd.CurrentRow.Cells(7).Value = CDbl(rd.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' The rule applies from 2012. Any earlier year zeroes all three amounts.
                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case Is >= 2012

                                ' The 50000 boundary lines up with the 25000 ceiling because half
                                ' of 50000 is exactly 25000. The derived value therefore rises
                                ' smoothly with the entry until it reaches the cap.
                                If CDbl(rd.CurrentRow.Cells(5).Value) > 50000 Then

                                    rd.CurrentRow.Cells(6).Value = 25000
                                    rd.CurrentRow.Cells(7).Value = 25000
                                Else
                                    ' At or below 50000, columns 6 and 7 get half of the amount,
                                    ' so 10000 entered gives 5000. Above 50000 both are set to
                                    ' 25000.
                                    rd.CurrentRow.Cells(6).Value = (CDbl(rd.CurrentRow.Cells(5).Value)) / 2
                                    rd.CurrentRow.Cells(7).Value = (CDbl(rd.CurrentRow.Cells(5).Value)) / 2
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' From 2012 the cap is 10000: 12500 gives 10000 and 8000 is copied. Earlier
                    ' years zero all three amounts.
                    Case "Deduction under section 80TTA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(rd.CurrentRow.Cells(5).Value) > 10000 Then
                                    rd.CurrentRow.Cells(6).Value = 10000
                                    rd.CurrentRow.Cells(7).Value = 10000
                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' Here the year bands run the other way. From 2012 columns 6 and 7 are forced
                    ' to 0, while earlier years cap the entry at 20000.
                    Case "Deduction under section 80CCF"
                        Select Case gCurrentFinyear
                            ' Column 5 keeps what was entered; only the derived cells are cleared.
                            Case Is >= 2012
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                            Case Else

                                If CDbl(rd.CurrentRow.Cells(5).Value) > 20000 Then

                                    rd.CurrentRow.Cells(6).Value = 20000
                                    rd.CurrentRow.Cells(7).Value = 20000

                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                        End Select

                    ' No year zeroes this deduction. From 2018 the cap is 100000, from 2015 to
                    ' 2017 it is 60000, and every other year, including those before 2015, uses
                    ' 40000. For example, 75000 gives 75000, 60000 and 40000 in those three bands.
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018

                                If CDbl(rd.CurrentRow.Cells(5).Value) > 100000 Then
                                    rd.CurrentRow.Cells(6).Value = 100000
                                    rd.CurrentRow.Cells(7).Value = 100000

                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                            Case 2015, 2016, 2017
                                If CDbl(rd.CurrentRow.Cells(5).Value) > 60000 Then
                                    rd.CurrentRow.Cells(6).Value = 60000
                                    rd.CurrentRow.Cells(7).Value = 60000

                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If

                            ' Case Else also covers years before 2015, so those get the 40000 cap
                            ' rather than a zeroed row.
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(5).Value) > 40000 Then
                                    rd.CurrentRow.Cells(6).Value = 40000
                                    rd.CurrentRow.Cells(7).Value = 40000

                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    ' From 2015 the cap is 125000, and earlier years use 100000. For example,
                    ' 110000 is kept in 2016 but becomes 100000 in 2014.
                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case Is >= 2015

                                If CDbl(rd.CurrentRow.Cells(5).Value) > 125000 Then
                                    rd.CurrentRow.Cells(6).Value = 125000
                                    rd.CurrentRow.Cells(7).Value = 125000
                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(5).Value) > 100000 Then
                                    rd.CurrentRow.Cells(6).Value = 100000
                                    rd.CurrentRow.Cells(7).Value = 100000
                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                        End Select

                    ' From 2016 the cap is 60000, and earlier years use 24000. For example, 30000
                    ' is kept in 2016 but becomes 24000 in 2015.
                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case Is >= 2016

                                If CDbl(rd.CurrentRow.Cells(5).Value) > 60000 Then
                                    rd.CurrentRow.Cells(6).Value = 60000
                                    rd.CurrentRow.Cells(7).Value = 60000

                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value

                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(5).Value) > 24000 Then
                                    rd.CurrentRow.Cells(6).Value = 24000
                                    rd.CurrentRow.Cells(7).Value = 24000
                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                        End Select

                    ' This is the only listed description with no year check: the 50000 ceiling
                    ' applies for every gCurrentFinyear.
                    Case "Deduction under section 80CCD(1B)"

                        If CDbl(rd.CurrentRow.Cells(5).Value) > 50000 Then
                            rd.CurrentRow.Cells(6).Value = 50000
                            rd.CurrentRow.Cells(7).Value = 50000

                        Else
                            rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                            rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                        End If

                    ' Uses the same bands and ceilings as 80DD: 125000 from 2015 and 100000
                    ' before.
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case Is >= 2015

                                If CDbl(rd.CurrentRow.Cells(5).Value) > 125000 Then
                                    rd.CurrentRow.Cells(6).Value = 125000
                                    rd.CurrentRow.Cells(7).Value = 125000
                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(5).Value) > 100000 Then
                                    rd.CurrentRow.Cells(6).Value = 100000
                                    rd.CurrentRow.Cells(7).Value = 100000
                                Else
                                    rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                                    rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    ' Any other description passes column 5 through to columns 6 and 7 unchanged
                    ' and uncapped.
                    Case Else
                        rd.CurrentRow.Cells(6).Value = rd.CurrentRow.Cells(5).Value
                        rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(5).Value
                End Select

            End If
            ' On a column 6 edit, the typed value is capped with the ceilings used in the column-5
            ' rules and then copied to column 7 after the Select. Column 5 is not recomputed,
            ' except where a year branch zeroes all three amounts.
            If rd.CurrentCell.ColumnIndex = 6 Then
                ' DBNull in either cell ends the handler before any capping or rounding.
                If IsDBNull(rd.CurrentRow.Cells(6).Value) = True Then Exit Sub
                If IsDBNull(rd.CurrentRow.Cells(3).Value) = True Then Exit Sub


                ' Unlike the column-5 block, several Selects here have no branch for some years:
                ' 80TTB before 2018, 80EE before 2013, 80DDB, 80CCG and 80TTA before 2012. In
                ' those years the typed column 6 value is left as is and still copied to column 7.
                Select Case CStr(rd.CurrentRow.Cells(3).Value)
                    Case "Deduction under section 80EEA"

                        ' Before 2019 the edit is undone entirely: columns 5, 6 and 7 become 0,
                        ' and the copy after this Select writes 0 into column 7 again.
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 150000 Then
                                    rd.CurrentRow.Cells(6).Value = 150000
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select

                    Case "Deduction under section 80EEB"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 150000 Then
                                    rd.CurrentRow.Cells(6).Value = 150000
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' From 2018 the value is capped at 50000.
                    Case "Deduction under section 80TTB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 50000 Then
                                    rd.CurrentRow.Cells(6).Value = 50000
                                End If
                        End Select
                    ' For 80GGC, as for 80GGA below, the typed column 6 value is discarded and
                    ' reset from Val of column 5. Typing 500 against an entry of 2000 leaves 2000.
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(rd.CurrentRow.Cells(5).Value) = 0 Then
                                    rd.CurrentRow.Cells(6).Value = 0
                                Else
                                    rd.CurrentRow.Cells(6).Value = Val(rd.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' Resets column 6 from column 5 from 2012, and zeroes all three amounts in
                    ' earlier years.
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If Val(rd.CurrentRow.Cells(5).Value) = 0 Then
                                    rd.CurrentRow.Cells(6).Value = 0
                                Else
                                    rd.CurrentRow.Cells(6).Value = Val(rd.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' The first matching band wins, so from 2016 the cap is 50000 and from 2013 to
                    ' 2015 it is 100000.
                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If Val(rd.CurrentRow.Cells(6).Value) > 50000 Then
                                    rd.CurrentRow.Cells(6).Value = 50000
                                End If
                            Case Is >= 2013
                                If Val(rd.CurrentRow.Cells(6).Value) > 100000 Then
                                    rd.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select
                    ' The ceilings are 100000 from 2018 and 80000 from 2015 to 2017.
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(rd.CurrentRow.Cells(6).Value) > 100000 Then
                                    rd.CurrentRow.Cells(6).Value = 100000
                                End If

                            Case 2015, 2016, 2017
                                If Val(rd.CurrentRow.Cells(6).Value) > 80000 Then
                                    rd.CurrentRow.Cells(6).Value = 80000
                                End If
                            ' For 2012 to 2014 the zero test only writes 0 over 0, so any typed
                            ' value passes through uncapped.
                            Case 2012, 2013, 2014
                                If Val(rd.CurrentRow.Cells(6).Value) = 0 Then
                                    rd.CurrentRow.Cells(6).Value = 0
                                End If
                        End Select
                    ' Column 6 is only capped at 25000. It is not re-derived as half of column 5,
                    ' so a typed value below the cap stays even if it differs from half the entry.
                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 25000 Then
                                    rd.CurrentRow.Cells(6).Value = 25000
                                End If
                        End Select
                    Case "Deduction under section 80TTA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 10000 Then
                                    rd.CurrentRow.Cells(6).Value = 10000
                                End If
                        End Select
                    ' From 2012 any non-zero value is replaced by 0. Before 2012 the ceiling is
                    ' 20000.
                    Case "Deduction under section 80CCF"

                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If Val(rd.CurrentRow.Cells(6).Value) <> 0 Then
                                    rd.CurrentRow.Cells(6).Value = 0
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 20000 Then
                                    rd.CurrentRow.Cells(6).Value = 20000
                                End If
                        End Select
                    ' Uses the same three bands as the column-5 rule for 80D: 100000 from 2018,
                    ' 60000 from 2015 to 2017, and 40000 otherwise.
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 100000 Then
                                    rd.CurrentRow.Cells(6).Value = 100000
                                End If
                            Case 2015, 2016, 2017
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 60000 Then
                                    rd.CurrentRow.Cells(6).Value = 60000
                                End If

                            Case Else
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 40000 Then
                                    rd.CurrentRow.Cells(6).Value = 40000
                                End If
                        End Select
                    ' The cap is 125000 from 2015 and 100000 for any earlier year.
                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 125000 Then
                                    rd.CurrentRow.Cells(6).Value = 125000
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 100000 Then
                                    rd.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select
                    ' The cap is 60000 from 2016 and 24000 for earlier years.
                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 60000 Then
                                    rd.CurrentRow.Cells(6).Value = 60000
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 24000 Then
                                    rd.CurrentRow.Cells(6).Value = 24000
                                End If
                        End Select

                    ' The ceiling of 50000 applies for every year, as in the column-5 rule.
                    Case "Deduction under section 80CCD(1B)"
                        If CDbl(rd.CurrentRow.Cells(6).Value) > 50000 Then
                            rd.CurrentRow.Cells(6).Value = 50000
                        End If

                    ' The cap is 125000 from 2015 and 100000 before.
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 125000 Then
                                    rd.CurrentRow.Cells(6).Value = 125000
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(6).Value) > 100000 Then
                                    rd.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select
                End Select

                ' This copy runs after every description case, including descriptions with no case
                ' here, so column 7 mirrors column 6 whenever this block completes. For example,
                ' 70000 typed for 80D in 2016 leaves 60000 in both.
                rd.CurrentRow.Cells(7).Value = rd.CurrentRow.Cells(6).Value
            End If

            ' On a column 7 edit, only column 7 is capped and column 6 is left as is, so the two
            ' can differ afterwards. For example, 80TTA in 2015 with column 6 at 9000 and column 7
            ' typed as 15000 ends with 9000 and 10000.
            If rd.CurrentCell.ColumnIndex = 7 Then
                ' Uses the same DBNull exits as the other blocks. Nothing is copied back to column
                ' 6 afterwards.
                If IsDBNull(rd.CurrentRow.Cells(3).Value) = True Then Exit Sub
                If IsDBNull(rd.CurrentRow.Cells(7).Value) = True Then Exit Sub

                ' 80TTB has no case in this Select, so a column 7 value typed for it is kept
                ' uncapped, as it is for any unlisted description.
                Select Case CStr(rd.CurrentRow.Cells(3).Value)
                    Case "Deduction under section 80EEA"

                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 150000 Then
                                    rd.CurrentRow.Cells(7).Value = 150000
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' From 2019 the cap is 150000. Earlier years zero all three amounts.
                    Case "Deduction under section 80EEB"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 150000 Then
                                    rd.CurrentRow.Cells(7).Value = 150000
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' As in the column-6 block, column 7 is reset from Val of column 5 rather than
                    ' kept as typed. Earlier years zero all three amounts.
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(rd.CurrentRow.Cells(5).Value) = 0 Then
                                    rd.CurrentRow.Cells(7).Value = 0
                                Else
                                    rd.CurrentRow.Cells(7).Value = Val(rd.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0

                        End Select

                    ' Resets column 7 from column 5 from 2012, and zeroes all three amounts before
                    ' that.
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If Val(rd.CurrentRow.Cells(5).Value) = 0 Then
                                    rd.CurrentRow.Cells(7).Value = 0
                                Else
                                    rd.CurrentRow.Cells(7).Value = Val(rd.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                rd.CurrentRow.Cells(5).Value = 0
                                rd.CurrentRow.Cells(6).Value = 0
                                rd.CurrentRow.Cells(7).Value = 0

                        End Select

                    ' From 2016 the cap is 50000 and from 2013 to 2015 it is 100000. Before 2013
                    ' there is no branch, so the typed value stays.
                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If Val(rd.CurrentRow.Cells(7).Value) > 50000 Then
                                    rd.CurrentRow.Cells(7).Value = 50000
                                End If
                            Case Is >= 2013
                                If Val(rd.CurrentRow.Cells(7).Value) > 100000 Then
                                    rd.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select

                    ' The cap is 100000 from 2018 and 80000 from 2015 to 2017.
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(rd.CurrentRow.Cells(7).Value) > 100000 Then
                                    rd.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case 2015, 2016, 2017
                                If Val(rd.CurrentRow.Cells(7).Value) > 80000 Then
                                    rd.CurrentRow.Cells(7).Value = 80000
                                End If

                            ' From 2012 to 2014 no ceiling applies. Before 2012 there is no branch
                            ' at all.
                            Case 2012, 2013, 2014
                                If Val(rd.CurrentRow.Cells(7).Value) = 0 Then
                                    rd.CurrentRow.Cells(7).Value = 0
                                End If

                        End Select

                    ' The cap is 25000 from 2012. Column 7 is not tied to half of column 5 here
                    ' either.
                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 25000 Then
                                    rd.CurrentRow.Cells(7).Value = 25000
                                End If
                        End Select

                    ' The cap is 10000 from 2012, and earlier years keep the typed value.
                    Case "Deduction under section 80TTA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 10000 Then
                                    rd.CurrentRow.Cells(7).Value = 10000
                                End If
                        End Select

                    ' From 2012 any non-zero value is forced to 0. Earlier years cap it at 20000.
                    Case "Deduction under section 80CCF"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If Val(rd.CurrentRow.Cells(7).Value) <> 0 Then
                                    rd.CurrentRow.Cells(7).Value = 0
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 20000 Then
                                    rd.CurrentRow.Cells(7).Value = 20000
                                End If
                        End Select

                    ' The cap is 100000 from 2018 and 60000 from 2015 to 2017. Every other year,
                    ' including those before 2015, uses 40000.
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 100000 Then
                                    rd.CurrentRow.Cells(7).Value = 100000
                                End If

                            Case 2015, 2016, 2017
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 60000 Then
                                    rd.CurrentRow.Cells(7).Value = 60000
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 40000 Then
                                    rd.CurrentRow.Cells(7).Value = 40000
                                End If
                        End Select


                    ' The cap is 125000 from 2015 and 100000 for earlier years.
                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 125000 Then
                                    rd.CurrentRow.Cells(7).Value = 125000
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 100000 Then
                                    rd.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select
                    ' The cap is 60000 from 2016 and 24000 before.
                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 60000 Then
                                    rd.CurrentRow.Cells(7).Value = 60000
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 24000 Then
                                    rd.CurrentRow.Cells(7).Value = 24000
                                End If
                        End Select
                    ' The 50000 ceiling applies regardless of gCurrentFinyear.
                    Case "Deduction under section 80CCD(1B)"

                        If CDbl(rd.CurrentRow.Cells(7).Value) > 50000 Then
                            rd.CurrentRow.Cells(7).Value = 50000
                        End If
                    ' The cap is 125000 from 2015 and 100000 before.
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 125000 Then
                                    rd.CurrentRow.Cells(7).Value = 125000
                                End If
                            Case Else
                                If CDbl(rd.CurrentRow.Cells(7).Value) > 100000 Then
                                    rd.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select

                End Select
            End If

            ' Rounding runs after any edit that reaches this point, whichever column was edited,
            ' so an edit to column 3 also rounds the amounts. DBNull amounts become 0 here, and a
            ' non-numeric value makes CDbl throw, which the Catch then reports.
            If roundoffsalflag = True Then
                ' Rounds to whole numbers when roundoffsalflag is set. Math.Round with no mode
                ' argument rounds midpoints to even, so 2.5 becomes 2 and 3.5 becomes 4.
                rd.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(rd.CurrentRow.Cells(5).Value) = True, 0, rd.CurrentRow.Cells(5).Value)), 0)
                rd.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(rd.CurrentRow.Cells(6).Value) = True, 0, rd.CurrentRow.Cells(6).Value)), 0)
                rd.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(rd.CurrentRow.Cells(7).Value) = True, 0, rd.CurrentRow.Cells(7).Value)), 0)
            Else
                ' Otherwise rounds to two decimals with the same midpoint rule, so 10.125 becomes
                ' 10.12.
                rd.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(rd.CurrentRow.Cells(5).Value) = True, 0, rd.CurrentRow.Cells(5).Value)), 2)
                rd.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(rd.CurrentRow.Cells(6).Value) = True, 0, rd.CurrentRow.Cells(6).Value)), 2)
                rd.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(rd.CurrentRow.Cells(7).Value) = True, 0, rd.CurrentRow.Cells(7).Value)), 2)

            End If
        Catch ex As Exception
            ' Reports the message through modCommon.ShowMessage with an OK button and a Hand icon.
            ' Cells written before the failure keep their new values, because nothing here
            ' restores them.
            modCommon.ShowMessage(ex.Message, MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

End Class
