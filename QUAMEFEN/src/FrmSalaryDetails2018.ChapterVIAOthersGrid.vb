' Keeps the three amount columns of the other-deductions grid in line with the section named in
' each row and with the year in gCurrentFinyear. A single CellEndEdit handler does three things in
' order. First, for years before 2012, it clears a few section names. Then, depending on which
' amount column holds the current cell, it derives or caps the claimed, qualifying and deductible
' figures. Last, it rounds them according to roundoffsalflag. The amount logic reads and writes
' only the grid's current row, and errors raised inside its Try are shown through ShowMessage with
' sProdName instead of being passed on to the grid.
Option Compare Text
Imports DataAccessLayer
Imports TaxPro
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Telerik.WinControls


Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm


#Region "Grid Events"

    ''' <summary>
    ''' Runs when any cell of the other-deductions grid leaves edit mode. Column 3 holds the section
    ''' name; columns 5, 6 and 7 hold the claimed, qualifying and deductible amounts. Editing column
    ''' 5 fills 6 and 7. Editing 6 caps 6 and copies it into 7. Editing 7 caps only 7. The caps
    ''' depend on the section and on gCurrentFinyear. Every path that reaches the end of the Try
    ''' rounds all three amounts.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit
        ' Checked only when the section name in column 3 changes and the year is before 2012. This
        ' block is outside the Try, so an exception raised here is not handled by the Catch below.
        ' The amount logic further down also gives these three sections nothing before 2012.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            ' The new-row slot is a separate row object from the grid's child rows. When that slot
            ' is current, the edited value has to be read from TableAddNewRow and not from
            ' ChildRows.
            With DgvChapterVIAOthers
                ' In the new-row case the value is read from TableAddNewRow. Any other row is
                ' addressed through ChildRows by e.RowIndex.
                If .MasterView.TableAddNewRow.IsCurrent = True Then 'implies that sender is grid not child grid layout
                    ' Testing for Nothing first keeps ToString from failing on an empty new-row
                    ' cell. A DBNull value passes this test, and its ToString gives an empty
                    ' string, which matches none of the three names.
                    If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        ' Both sides are upper-cased, so this match also ignores case.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            ' These are the three sections blanked for years before 2012. The list
                            ' must match the one in the ChildRows branch below so that new and
                            ' committed rows are treated alike. Under Option Compare Text the
                            ' ToUpper calls do not change which Case matches.
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                ' The cell is set to an empty string, not DBNull, so a later
                                ' column 5 edit on this row does not stop at the IsDBNull check.
                                ' The empty name reaches Case Else, where 6 and 7 copy column 5
                                ' without any cap.
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                                ' Visual Basic Case blocks do not fall through, so Exit Select
                                ' only leaves the Select early. With a single Case, nothing else
                                ' would have run anyway.
                                Exit Select
                        End Select
                    End If
                Else
                    ' For a row already in the grid, the same Nothing guard runs before the name
                    ' is read through ToString.
                    If Not .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        ' A non-string value is turned into text by ToString before ToUpper, so a
                        ' number stored in the section cell can match none of the names.
                        Select Case .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            ' Same three names as the new-row branch. A section added to one list
                            ' needs adding to the other, or the two kinds of row will disagree.
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                ' Only the name is cleared here. This block writes nothing to
                                ' columns 5 to 7, so any amounts already on the row stay until one
                                ' of them is edited again.
                                .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                                Exit Select
                        End Select
                    End If
                End If
            End With
        End If

        ' From here on, the current row and current cell are used rather than the event arguments.
        ' An edit in a column other than 5, 6 or 7 skips the three branches and goes straight to
        ' the rounding step.
        Try
            Dim DgvChildGrid As New RadGridView
            ' DgvChildGrid is set to DgvChapterVIAOthers itself, so every write below goes to that
            ' grid's current row.
            DgvChildGrid = DgvChapterVIAOthers
            ' The branch uses the grid's current cell, not e.ColumnIndex. The three column checks
            ' are separate Ifs, but only one can match a given cell.
            If DgvChildGrid.CurrentCell.ColumnIndex = 5 Then
                ' A DBNull in the section or the amount ends the handler at once, before the
                ' rounding at the end. A Nothing value is not caught here.
                If IsDBNull(DgvChildGrid.CurrentRow.Cells(3).Value) Then Exit Sub
                ' Both the section and the amount must be non-DBNull before the Select. CStr of a
                ' Nothing section gives Nothing, which the string Cases treat as an empty string,
                ' so it falls to Case Else. CDbl of a Nothing amount gives 0.
                If IsDBNull(DgvChildGrid.CurrentRow.Cells(5).Value) Then Exit Sub
                ' Option Compare Text makes these string Cases ignore case, but spelling and
                ' spacing must match exactly. A section that matches no Case goes to Case Else,
                ' where 6 and 7 take column 5 with no cap.
                Select Case CStr(DgvChildGrid.CurrentRow.Cells(3).Value)
                    ' 80EEA: from gCurrentFinyear 2019 the claim is capped at 150000, and earlier
                    ' years clear the row. Example for 2020: a claim of 200000 gives 150000 in
                    ' both 6 and 7, while 90000 is copied as entered.
                    Case "Deduction under section 80EEA"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                ' Exactly 150000 is not above the cap, so it takes the Else branch
                                ' and is copied unchanged. 150000.01 is replaced by 150000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 150000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 150000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 150000
                                Else
                                    ' The raw cell object is copied rather than a converted
                                    ' number. The rounding at the end turns it into a Double.
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    ' After a column 5 edit that gets past the checks, each branch
                                    ' of this Select writes the same value to 6 and 7. Only a
                                    ' later direct edit of 6 or 7 can make them differ.
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                            ' Before 2019 this section gives nothing. The entered amount in column
                            ' 5 is zeroed along with 6 and 7, so the user's figure is not kept.
                            ' The other sections with a year-gated Case Else behave the same way.
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' 80EEB follows the same rules as 80EEA. Example for 2018: a claim of 30000
                    ' leaves the row as 0, 0 and 0.
                    Case "Deduction under section 80EEB"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 150000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 150000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 150000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' 80TTB: capped at 50000 from 2018, and earlier years clear the row. Example
                    ' for 2019: 65000 gives 50000 in 6 and 7. For 2016, any claim becomes 0 across
                    ' 5, 6 and 7.
                    Case "Deduction under section 80TTB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 50000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 50000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 50000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' 80GGC: from 2018, 6 and 7 take the numeric value of column 5 as a Double,
                    ' and earlier years clear the row. Example: an entry of 12500 gives 12500 in
                    ' both, with no upper limit.
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Val reads only the leading number, so an empty or non-numeric
                                ' entry gives 0 here instead of an exception. No cap applies: 6
                                ' and 7 follow column 5 exactly.
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) = 0 Then
                                    ' A zero or unreadable entry sets 6 and 7 to 0. Column 5 keeps
                                    ' its own value until the rounding step converts it.
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 0
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = Val(DgvChildGrid.CurrentRow.Cells(5).Value)
                                    DgvChildGrid.CurrentRow.Cells(7).Value = Val(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' 80GGA: no cap from 2012 on. The pre-2012 name-clearing block does not list
                    ' 80GGA, so in earlier years the name stays and this Case Else clears the
                    ' amounts instead.
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' As for 80GGC, there is no cap from 2012 on. Non-numeric text
                                ' counts as 0 through Val.
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) = 0 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 0
                                Else
                                    ' Val returns a Double, so 6 and 7 receive a number even when
                                    ' column 5 held numeric text.
                                    DgvChildGrid.CurrentRow.Cells(6).Value = Val(DgvChildGrid.CurrentRow.Cells(5).Value)
                                    DgvChildGrid.CurrentRow.Cells(7).Value = Val(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0

                        End Select
                    ' 80EE: capped at 50000 from 2016 and at 100000 from 2013 to 2015. Years
                    ' before 2013 clear the row.
                    Case "Deduction under section 80EE"
                        ' Select Case takes the first Case that matches, so Is >= 2016 must stay
                        ' above Is >= 2013. In the other order, a 2017 claim of 120000 would be
                        ' capped at 100000 instead of 50000.
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                ' The test uses Val while the copy uses CDbl. An entry above the
                                ' cap is replaced by 50000 whatever follows its leading digits. An
                                ' entry at or under the cap must be fully numeric for CDbl to
                                ' succeed.
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) > 50000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 50000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 50000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value)
                                    DgvChildGrid.CurrentRow.Cells(7).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            ' Reached only for 2013, 2014 and 2015, since later years matched the
                            ' Case above. Example for 2014: 120000 gives 100000, and 80000 is
                            ' copied.
                            Case Is >= 2013
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 100000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value)
                                    DgvChildGrid.CurrentRow.Cells(7).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            ' Years before 2013 zero all three cells, so a claim typed for 2012 is
                            ' not kept.
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0

                        End Select
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            ' Example for 2019: 130000 gives 100000 in 6 and 7, and 60000 is
                            ' copied through CDbl.
                            Case Is >= 2018
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 100000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value)
                                    DgvChildGrid.CurrentRow.Cells(7).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            ' Both ends of a To range are included. From 2012 to 2014 there is no
                            ' cap, and years before 2012 zero all three cells.
                            Case 2015 To 2017
                                ' Example for 2016: 90000 gives 80000, and 70000 is copied.
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) > 80000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 80000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 80000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value)
                                    DgvChildGrid.CurrentRow.Cells(7).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            Case 2012 To 2014
                                ' In this band both branches end with column 5's number in 6 and
                                ' 7. The Val test only decides whether 0 is written directly, so
                                ' non-numeric text becomes 0 here instead of reaching CDbl and
                                ' throwing.
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) = 0 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 0
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value)
                                    DgvChildGrid.CurrentRow.Cells(7).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0

                        End Select
                    ' 80CCG: the halving and capping rule applies from 2012, and earlier years
                    ' clear the row.
                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' Above 50000 the amount is capped. At or below 50000, only half
                                ' the entered amount is taken. Examples: 60000 gives 25000, and
                                ' 20000 gives 10000. Edits made directly to column 6 or 7 are only
                                ' capped at 25000 and never halved.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 50000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 25000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 25000
                                Else
                                    ' Halving can produce fractions. With roundoffsalflag set, 333
                                    ' gives 166.5, which the rounding step turns into 166 because
                                    ' halves go to the even neighbour.
                                    DgvChildGrid.CurrentRow.Cells(6).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) / 2
                                    DgvChildGrid.CurrentRow.Cells(7).Value = CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) / 2
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0

                        End Select
                    ' 80TTA: capped at 10000 from 2012, and earlier years clear the row. Example:
                    ' 15000 gives 10000, and 8000 is copied as the raw cell value.
                    Case "Deduction under section 80TTA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 10000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 10000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 10000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80CCF"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' From 2012 the qualifying and deductible amounts are forced to 0,
                                ' but the entered amount in column 5 is kept. Before 2012 they are
                                ' capped at 20000.
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                            ' Before 2012 the cap is 20000. A claim of 25000 gives 20000 in 6 and
                            ' 7, and 15000 is copied.
                            Case Else
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 20000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 20000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 20000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    ' Caps by year: 100000 from 2018, 60000 from 2015 to 2017, and 40000 for every
                    ' earlier year, since Case Else has no lower bound.
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Example for 2020: a claim of 120000 gives 100000, and 75000 is
                                ' copied.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 100000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                            Case 2015 To 2017
                                ' Reached only for 2015, 2016 and 2017. Example: 75000 gives
                                ' 60000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 60000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 60000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 60000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                ' Example for 2013: 45000 gives 40000. The same cap applies to any
                                ' earlier year, such as 2005.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 40000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 40000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 40000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                        End Select

                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            ' The cap is 125000 from 2015 and 100000 for all earlier years. 80U
                            ' below uses the same limits.
                            Case Is >= 2015
                                ' Example for 2016: a claim of 150000 gives 125000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 125000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 125000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 125000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                ' Example for 2014: 110000 gives 100000, while 90000 is copied.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 100000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                        End Select

                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            ' The cap is 60000 from 2016 and 24000 for all earlier years.
                            Case Is >= 2016
                                ' Example for 2017: a claim of 72000 gives 60000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 60000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 60000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 60000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                ' Example for 2015: 30000 gives 24000, and 20000 is copied.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 24000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 24000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 24000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                        End Select


                    Case "Deduction under section 80CCD(1B)"
                        ' There is no year check, so the 50000 cap applies in every financial
                        ' year.
                        If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 50000 Then
                            ' Example: 70000 gives 50000 in both 6 and 7, whatever gCurrentFinyear
                            ' holds.
                            DgvChildGrid.CurrentRow.Cells(6).Value = 50000
                            DgvChildGrid.CurrentRow.Cells(7).Value = 50000
                        Else
                            DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                            DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                        End If
                    ' 80U repeats the 80DD limits, so a change to one set of limits needs the same
                    ' change here and in the column 6 and column 7 branches below.
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                ' Example for 2016: a claim of 140000 gives 125000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 125000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 125000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 125000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                ' Example for 2014: 110000 gives 100000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(5).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 100000
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                    DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    ' Names not listed here, including the empty string left by the pre-2012
                    ' block, copy column 5 into 6 and 7 as the raw cell value, with no cap.
                    Case Else

                        DgvChildGrid.CurrentRow.Cells(6).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                        DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(5).Value
                End Select
            End If

            ' A typed qualifying amount is capped in place for each listed section. Only the 80GGC
            ' and 80GGA Cases read column 5. A name with no Case here keeps the typed value, which
            ' is then copied to column 7.
            If DgvChildGrid.CurrentCell.ColumnIndex = 6 Then
                ' A DBNull in column 6 or in the section ends the handler before column 7 is
                ' touched and before rounding.
                If IsDBNull(DgvChildGrid.CurrentRow.Cells(6).Value) Then Exit Sub
                If IsDBNull(DgvChildGrid.CurrentRow.Cells(3).Value) Then Exit Sub
                Select Case CStr(DgvChildGrid.CurrentRow.Cells(3).Value)
                    ' 80EEA example for 2019: typing 170000 gives 150000 in 6 and then in 7.
                    ' Before 2019, editing 6 clears 5, 6 and 7, just as a column 5 edit does.
                    Case "Deduction under section 80EEA"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 150000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 150000
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' 80EEB behaves exactly as 80EEA in this branch.
                    Case "Deduction under section 80EEB"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 150000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 150000
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80TTB"
                        ' Years before 2018 have no Case here, so column 6 keeps the typed value.
                        ' A column 5 edit in those years zeroes the whole row instead.
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Example for 2018: typing 60000 gives 50000, which is then copied
                                ' to 7.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 50000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 50000
                                End If
                        End Select
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Column 6 is rebuilt from column 5, so a value typed into column
                                ' 6 for this section is discarded.
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) = 0 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = Val(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            ' Before 2018 the whole row is cleared, matching the column 5 path.
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' As for 80GGC, column 6 always takes column 5, and years before
                                ' 2012 zero the row.
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) = 0 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                Else
                                    DgvChildGrid.CurrentRow.Cells(6).Value = Val(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select

                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            ' Same order rule as for a column 5 edit. Is >= 2016 must come before
                            ' Is >= 2013. Years before 2013 have no Case here, so column 6 keeps
                            ' the typed value.
                            Case Is >= 2016
                                ' Example for 2017: typing 70000 gives 50000. For 2014 the same
                                ' 70000 stays, because the cap there is 100000.
                                If Val(DgvChildGrid.CurrentRow.Cells(6).Value) > 50000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 50000
                                End If
                            Case Is >= 2013
                                If Val(DgvChildGrid.CurrentRow.Cells(6).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select

                    ' 80DDB: the 2012 to 2014 Case writes only when Val reads 0, which replaces
                    ' non-numeric text with 0 and leaves numbers as typed. Years before 2012 have
                    ' no Case, so the typed value is kept, unlike on a column 5 edit.
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Example for 2018: typing 120000 gives 100000. For 2016, the
                                ' 80000 cap below applies instead.
                                If Val(DgvChildGrid.CurrentRow.Cells(6).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 100000
                                End If
                            Case 2015 To 2017
                                If Val(DgvChildGrid.CurrentRow.Cells(6).Value) > 80000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 80000
                                End If
                            Case 2012 To 2014
                                If Val(DgvChildGrid.CurrentRow.Cells(6).Value) = 0 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                End If
                        End Select
                    Case "Deduction under section 80CCG"
                        ' Years before 2012 have no Case, so column 6 keeps the typed value
                        ' without halving or a cap.
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' Example: typing 40000 gives 25000, not the 20000 that halving
                                ' would produce on a column 5 edit.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 25000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 25000
                                End If
                        End Select
                    Case "Deduction under section 80TTA"
                        ' Years before 2012 have no Case here, so the typed value stands. A column
                        ' 5 edit zeroes the row for those years.
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' Example for 2015: typing 12000 gives 10000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 10000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 10000
                                End If
                        End Select
                    Case "Deduction under section 80CCF"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' From 2012 any non-zero qualifying amount is reset to 0. Earlier
                                ' years cap it at 20000.
                                If Not Val(DgvChildGrid.CurrentRow.Cells(6).Value) = 0 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                End If
                            Case Else
                                ' Before 2012: typing 22000 gives 20000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 20000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 20000
                                End If
                        End Select
                    ' Same year caps as on a column 5 edit. Example for 2016: typing 65000 gives
                    ' 60000.
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 100000
                                End If
                            Case 2015 To 2017
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 60000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 60000
                                End If
                            Case Else
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 40000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 40000
                                End If
                        End Select
                    ' Same caps as the column 5 path for 80DD. Example for 2014: typing 105000
                    ' gives 100000.
                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 125000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 125000
                                End If
                            Case Else
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select
                    ' Example for 2016: typing 61000 gives 60000. For 2015, the 24000 cap applies.
                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 60000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 60000
                                End If
                            Case Else
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 24000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 24000
                                End If
                        End Select
                    ' The 50000 cap again applies in every year. Example: typing 55000 gives
                    ' 50000.
                    Case "Deduction under section 80CCD(1B)"
                        If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 50000 Then
                            DgvChildGrid.CurrentRow.Cells(6).Value = 50000
                        End If
                    ' Same limits as 80DD. Example for 2015: typing 130000 gives 125000.
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 125000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 125000
                                End If
                            Case Else
                                If CDbl(DgvChildGrid.CurrentRow.Cells(6).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select


                End Select
                ' This runs for every section, including names that match no Case. Editing column
                ' 6 therefore always replaces column 7 with the capped column 6 value.
                DgvChildGrid.CurrentRow.Cells(7).Value = DgvChildGrid.CurrentRow.Cells(6).Value
            End If

            ' Column 7 is held only to the section cap. It is not compared with column 6, and
            ' nothing is copied back to 5 or 6.
            If DgvChildGrid.CurrentCell.ColumnIndex = 7 Then
                ' A DBNull section or deductible amount ends the handler with no rounding. As with
                ' column 6, a name with no Case here keeps the typed value.
                If IsDBNull(DgvChildGrid.CurrentRow.Cells(3).Value) Then Exit Sub
                If IsDBNull(DgvChildGrid.CurrentRow.Cells(7).Value) Then Exit Sub
                Select Case CStr(DgvChildGrid.CurrentRow.Cells(3).Value)
                    ' 80EEA example for 2021: typing 160000 in 7 gives 150000 while 6 keeps its
                    ' own value. Before 2019 the whole row is cleared.
                    Case "Deduction under section 80EEA"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 150000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 150000
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' 80EEB behaves exactly as 80EEA in this branch.
                    Case "Deduction under section 80EEB"
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 150000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 150000
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' Years before 2018 have no Case, so a typed deductible amount stays even
                    ' though a column 5 edit would clear the row. Example for 2018: 52000 gives
                    ' 50000.
                    Case "Deduction under section 80TTB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 50000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 50000
                                End If
                        End Select

                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Column 7 is rebuilt from column 5, discarding the typed value,
                                ' as for column 6 above.
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) = 0 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 0
                                Else
                                    DgvChildGrid.CurrentRow.Cells(7).Value = Val(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' Column 7 always takes column 5 from 2012 on. Non-numeric text
                                ' counts as 0 through Val.
                                If Val(DgvChildGrid.CurrentRow.Cells(5).Value) = 0 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 0
                                Else
                                    DgvChildGrid.CurrentRow.Cells(7).Value = Val(DgvChildGrid.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                DgvChildGrid.CurrentRow.Cells(5).Value = 0
                                DgvChildGrid.CurrentRow.Cells(6).Value = 0
                                DgvChildGrid.CurrentRow.Cells(7).Value = 0
                        End Select

                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            ' Same order rule again: Is >= 2016 before Is >= 2013, or years from
                            ' 2016 would get the 100000 cap.
                            Case Is >= 2016
                                ' Example for 2016: typing 51000 gives 50000.
                                If Val(DgvChildGrid.CurrentRow.Cells(7).Value) > 50000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 50000
                                End If
                            ' Reached for 2013 to 2015. Example: typing 101000 gives 100000.
                            ' Before 2013 no Case applies and the value stays.
                            Case Is >= 2013
                                If Val(DgvChildGrid.CurrentRow.Cells(7).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select
                    ' 80DDB follows the column 6 rules: capped from 2015, non-numeric text turned
                    ' into 0 from 2012 to 2014, and left as typed before 2012.
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(DgvChildGrid.CurrentRow.Cells(7).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case 2015 To 2017
                                If Val(DgvChildGrid.CurrentRow.Cells(7).Value) > 80000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 80000
                                End If
                            Case 2012 To 2014
                                If Val(DgvChildGrid.CurrentRow.Cells(7).Value) = 0 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 0
                                End If
                        End Select

                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' Capped at 25000 with no halving. Example: 30000 gives 25000,
                                ' even if column 6 holds less.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 25000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 25000
                                End If
                        End Select
                    Case "Deduction under section 80TTA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' Example: typing 11000 gives 10000. Before 2012 the value stays
                                ' as typed.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 10000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 10000
                                End If
                        End Select
                    Case "Deduction under section 80CCF"
                        Select Case gCurrentFinyear
                            ' From 2012 any non-zero deductible amount is reset to 0. Column 5 and
                            ' column 6 are not touched.
                            Case Is >= 2012
                                If Not Val(DgvChildGrid.CurrentRow.Cells(7).Value) = 0 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 0
                                End If
                            Case Else
                                ' Before 2012: typing 21000 gives 20000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 20000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 20000
                                End If
                        End Select
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Example for 2018: typing 101000 gives 100000. For 2012, 41000
                                ' gives 40000 through Case Else.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case 2015 To 2017
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 60000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 60000
                                End If
                            Case Else
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 40000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 40000
                                End If
                        End Select
                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                ' Example for 2015: typing 126000 gives 125000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 125000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 125000
                                End If
                            Case Else
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select
                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                ' Example for 2017: typing 65000 gives 60000. For 2010, 25000
                                ' gives 24000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 60000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 60000
                                End If
                            Case Else
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 24000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 24000
                                End If
                        End Select
                    Case "Deduction under section 80CCD(1B)"
                        ' Exactly 50000 is not above the cap and stays as typed.
                        If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 50000 Then
                            DgvChildGrid.CurrentRow.Cells(7).Value = 50000
                        End If
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case Is >= 2015
                                ' Example for 2013: typing 101000 falls to Case Else and gives
                                ' 100000.
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 125000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 125000
                                End If
                            Case Else
                                If CDbl(DgvChildGrid.CurrentRow.Cells(7).Value) > 100000 Then
                                    DgvChildGrid.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select

                End Select
            End If
            ' Rounding runs after any edit that passes the checks above, including edits to
            ' columns other than 5 to 7. Any of the three cells can therefore still be DBNull
            ' here, and IIf turns that into 0. Math.Round rounds halves to the even neighbour by
            ' default. With roundoffsalflag set, 2.5 becomes 2 and 3.5 becomes 4. Without it, two
            ' decimals are kept, so 1234.567 becomes 1234.57. The caps are whole numbers and are
            ' applied first, so a capped value is left unchanged here.
            If roundoffsalflag = True Then
                ' A Nothing value also passes the IsDBNull test, and CDbl turns it into 0. Each
                ' cell is written back as a Double. Example with the flag set: 10000.4 becomes
                ' 10000 and 10000.6 becomes 10001.
                DgvChildGrid.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChildGrid.CurrentRow.Cells(5).Value), 0, DgvChildGrid.CurrentRow.Cells(5).Value)), 0)
                DgvChildGrid.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChildGrid.CurrentRow.Cells(6).Value), 0, DgvChildGrid.CurrentRow.Cells(6).Value)), 0)
                DgvChildGrid.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChildGrid.CurrentRow.Cells(7).Value), 0, DgvChildGrid.CurrentRow.Cells(7).Value)), 0)
            Else
                ' Without the flag, the 80CCG half of 101 is 50.5 and is kept as 50.5, since only
                ' digits past the second decimal are rounded.
                DgvChildGrid.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChildGrid.CurrentRow.Cells(5).Value), 0, DgvChildGrid.CurrentRow.Cells(5).Value)), 2)
                DgvChildGrid.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChildGrid.CurrentRow.Cells(6).Value), 0, DgvChildGrid.CurrentRow.Cells(6).Value)), 2)
                DgvChildGrid.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChildGrid.CurrentRow.Cells(7).Value), 0, DgvChildGrid.CurrentRow.Cells(7).Value)), 2)
            End If
        Catch ex As Exception
            ' Any exception inside the Try ends up here: for example, CDbl on text that is not a
            ' number (an empty string included) or a missing current cell. The message is shown
            ' and the handler ends. Cells already written keep their new values, and the rounding
            ' step is skipped.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
#End Region

End Class
