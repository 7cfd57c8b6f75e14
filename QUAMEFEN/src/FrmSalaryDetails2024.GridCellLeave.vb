' Keeps the amount cells of one deduction grid row consistent when the user leaves a cell editor.
' The form-level string dgvedit picks which of the three grids is read, so it must already name
' the grid being edited when this handler runs. The position of the column being left decides the
' path. Leaving position 5 derives cells 6 and 7 from it. Leaving position 6 caps cell 6 and
' copies it into cell 7, and leaving position 7 caps cell 7 alone. Every limit is looked up from
' the description text in cell 3 and from gCurrentFinyear, and a final pass rounds cells 5 to 7 by
' modCommon.roundoffsalflag.
Option Compare Text
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Handles leaving the cell editor of the grid named by dgvedit. For the current row it derives
    ''' or caps cells 6 and 7 from the deduction description in cell 3 and gCurrentFinyear. It then
    ''' rounds cells 5 to 7.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' The New creates a grid that is not on the form. It is kept only when dgvedit matches
            ' none of the three names below, and then the current cell and current row read later
            ' come from this empty grid.
            Dim dgvType As New RadGridView
            ' dgvType must become one of the three grids, because every later step reads its
            ' current cell and current row. Under Option Compare Text this name match ignores
            ' case.
            Select Case dgvedit
                ' This is the non-80C Chapter VI-A grid, whose ColumnDeductibleAmtOther cells
                ' Button10_Click sums into TxtFld9II.
                Case "DgvChapterVIAOthers"
                    dgvType = DgvChapterVIAOthers
                ' This is the 80C-group grid. Label45_Click later sums its ColumnDeductibleAmt80C
                ' cells under the year caps it applies.
                Case "DgvChapterVIA80C"
                    dgvType = DgvChapterVIA80C
                ' This is the allowances grid, whose AllAmt cells Button6_Click totals into
                ' TxtFld2. Its column names include AllDesc and Section, which the text branches
                ' below match.
                Case "DGVAllowances"
                    dgvType = DGVAllowances
            End Select

            ' The editor element's Text is available to the text-column branches. The amount
            ' branches read the row cells instead of this text.
            Dim lvitem As Telerik.WinControls.UI.RadTextBoxEditorElement

            ' Only a RadTextBoxEditorElement sender is handled. Any other type throws
            ' InvalidCastException, which the Catch shows.
            lvitem = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
            ' The column's Name, not its position, picks the branch. Any column not named AllDesc,
            ' Description or Section counts as an amount column, but only indexes 5, 6 and 7 are
            ' acted on.
            Select Case dgvType.Columns(CType(dgvType.CurrentCell, GridCellElement).ColumnIndex).Name
                ' AllDesc is the allowances grid's description column. The Chapter VI-A grids name
                ' theirs ColumnDescription80C and ColumnDescriptionOther when opened, and a column
                ' comes this way only if its name equals one of these texts, apart from case.
                ' Control then goes straight on to the rounding of cells 5 to 7.
                Case "AllDesc", "Description"
                    If lvitem.Text.Length > 49 Then
                    End If
                ' Section is the allowances grid's column name. The Chapter VI-A grids call theirs
                ' ColumnSection80C and ColumnSectionOther, and those names reach Case Else
                ' instead.
                Case "Section"
                    If lvitem.Text.Length > 6 Then
                    End If
                ' The three position tests below are separate Ifs, but they all read the same
                ' current cell, so at most one of them runs. A column at any other position
                ' changes nothing here before the rounding.
                Case Else
                    ' Position 5 is the source amount. Cells 6 and 7 are derived from it by the
                    ' rule for the description in cell 3.
                    If CType(dgvType.CurrentCell, GridCellElement).ColumnIndex = 5 Then
                        'check the max value hit for which type of Deduction
                        If IsDBNull(dgvType.CurrentRow.Cells(3).Value) Then Exit Sub
                        ' Both the description in cell 3 and the amount in cell 5 must be non-null
                        ' here. Exit Sub also skips the rounding at the end.
                        If IsDBNull(dgvType.CurrentRow.Cells(5).Value) Then Exit Sub
                        ' The description in cell 3 must match one of these texts in full, with
                        ' case ignored under Option Compare Text. Any other wording falls to Case
                        ' Else and is copied uncapped.
                        Select Case CType(dgvType.CurrentRow.Cells(3).Value, String)
                            ' 80EEA and 80EEB share one rule. From 2019, cells 6 and 7 are capped
                            ' at 150000, and before 2019 the whole row is zeroed.
                            Case "Deduction under section 80EEA"
                                ' gCurrentFinyear is compared as a number. The first Case of each
                                ' section is the threshold year for that section.
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' Cell 5 itself is never capped; only cells 6 and 7 get
                                        ' the limit. Worked: 200000 in cell 5 stays 200000 there
                                        ' and puts 150000 in cells 6 and 7. CDbl throws on
                                        ' non-numeric text.
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 150000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 150000
                                            dgvType.CurrentRow.Cells(7).Value = 150000
                                        Else
                                            ' The raw cell value is copied, not a converted
                                            ' number. Cells 6 and 7 therefore hold whatever type
                                            ' cell 5 had until the rounding at the end turns each
                                            ' into a Double.
                                            dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                            dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value
                                        End If
                                    ' Below the threshold year the entry in cell 5 is wiped too,
                                    ' along with cells 6 and 7.
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' The threshold year of 2019 and the 150000 limit are the same as for
                            ' 80EEA. A value of exactly 150000 is not above the cap, so it is
                            ' copied as it stands.
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 150000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 150000
                                            dgvType.CurrentRow.Cells(7).Value = 150000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                            dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value
                                        End If

                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' From 2018, 80TTB is capped at 50000. For example, 70000 in cell 5
                            ' puts 50000 in cells 6 and 7, while 30000 is copied.
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 50000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 50000
                                            dgvType.CurrentRow.Cells(7).Value = 50000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                            dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value
                                        End If

                                    ' For years before 2018, 80TTB rows are wiped, including the
                                    ' amount typed in cell 5.
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80GGC has a threshold year of 2018 and no upper limit. Only the zero
                            ' test below shapes the result.
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Unlike CDbl, Val does not throw on text; it reads the
                                        ' leading number. So "12abc" gives 12 and "abc" gives 0,
                                        ' and that value is copied.
                                        If Val(dgvType.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvType.CurrentRow.Cells(6).Value = 0
                                            dgvType.CurrentRow.Cells(7).Value = 0
                                        Else
                                            ' Val returns a Double, so cells 6 and 7 get that
                                            ' number even when cell 5 held text. Cell 5 keeps its
                                            ' text until the rounding, where CDbl on text such as
                                            ' "12abc" throws.
                                            dgvType.CurrentRow.Cells(6).Value = Val(dgvType.CurrentRow.Cells(5).Value)
                                            dgvType.CurrentRow.Cells(7).Value = Val(dgvType.CurrentRow.Cells(5).Value)
                                        End If

                                    ' Before 2018 the row is zeroed, so an 80GGC entry cannot be
                                    ' kept for earlier years.
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80GGA follows the 80GGC rule with an earlier threshold year. From
                            ' 2012 the amount is copied uncapped, and before 2012 the row is
                            ' zeroed.
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvType.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvType.CurrentRow.Cells(6).Value = 0
                                            dgvType.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = Val(dgvType.CurrentRow.Cells(5).Value)
                                            dgvType.CurrentRow.Cells(7).Value = Val(dgvType.CurrentRow.Cells(5).Value)
                                        End If

                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80EE has three bands by year: a 50000 cap from 2016, a 100000 cap
                            ' for 2013 to 2015, and a zeroed row before 2013.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        ' The limit test uses Val, but the copy uses CDbl. Text
                                        ' that Val can read, such as "12abc", passes the test as
                                        ' 12 and then throws in CDbl.
                                        If Val(dgvType.CurrentRow.Cells(5).Value) > 50000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 50000
                                            dgvType.CurrentRow.Cells(7).Value = 50000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = CDbl(dgvType.CurrentRow.Cells(5).Value)
                                            dgvType.CurrentRow.Cells(7).Value = CDbl(dgvType.CurrentRow.Cells(5).Value)
                                        End If
                                    ' Order matters: the 2016 case must stay above this one, or
                                    ' years from 2016 on would get the 100000 cap instead of
                                    ' 50000. Only years 2013 to 2015 land here.
                                    Case Is >= 2013
                                        ' For example, in 2014, 120000 in cell 5 puts 100000 in
                                        ' cells 6 and 7, while 80000 is copied as a number.
                                        If Val(dgvType.CurrentRow.Cells(5).Value) > 100000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 100000
                                            dgvType.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = CDbl(dgvType.CurrentRow.Cells(5).Value)
                                            dgvType.CurrentRow.Cells(7).Value = CDbl(dgvType.CurrentRow.Cells(5).Value)
                                        End If
                                    ' Years before 2013 zero the whole 80EE row.
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80DDB uses the same zero test as 80GGC but copies with CDbl. Text
                            ' that Val reads as a nonzero number can still throw here.
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' 80DDB has no cap here. From 2012, cell 5 is copied to
                                        ' cells 6 and 7 as it is.
                                        If Val(dgvType.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvType.CurrentRow.Cells(6).Value = 0
                                            dgvType.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = CDbl(dgvType.CurrentRow.Cells(5).Value)
                                            dgvType.CurrentRow.Cells(7).Value = CDbl(dgvType.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' From 2012, 80CCG counts half of cell 5, limited to 25000. Before
                            ' 2012 the row is zeroed.
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' 50000 is the break point. Above it the flat 25000
                                        ' applies, and 50000 itself halves to 25000, so the
                                        ' derived value never goes above 25000.
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 50000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 25000
                                            dgvType.CurrentRow.Cells(7).Value = 25000
                                        Else 'In A.Y. 2014-15 half of actual amt deduction allowed upto 25000
                                            ' Half of cell 5 is taken only when it is 50000 or
                                            ' less; above that the full 25000 goes in. Worked:
                                            ' 20000 gives 10000 in cells 6 and 7, 60000 gives
                                            ' 25000.
                                            dgvType.CurrentRow.Cells(6).Value = CDbl(dgvType.CurrentRow.Cells(5).Value) / 2
                                            dgvType.CurrentRow.Cells(7).Value = CDbl(dgvType.CurrentRow.Cells(5).Value) / 2
                                        End If
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' From 2012, 80TTA is capped at 10000. For example, 15000 gives 10000
                            ' in cells 6 and 7, while 8000 is copied.
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 10000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 10000
                                            dgvType.CurrentRow.Cells(7).Value = 10000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                            dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    ' From this year on the section yields nothing: cells 6 and 7
                                    ' become 0 but the amount typed in cell 5 is kept. Only
                                    ' earlier years get the 20000 cap, the reverse of the other
                                    ' sections.
                                    Case Is >= 2012
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                    ' Only years before 2012 reach this cap. For example, 25000 in
                                    ' cell 5 gives 20000, and 15000 is copied.
                                    Case Else
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 20000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 20000
                                            dgvType.CurrentRow.Cells(7).Value = 20000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                            dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value

                                        End If
                                End Select
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    ' Cases are tried top down. From 2018 the cap is 100000, for
                                    ' 2015 to 2017 it is 60000, and every other year, including
                                    ' any year before 2015, gets 40000.
                                    Case Is >= 2018
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 100000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 100000
                                            dgvType.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                            dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value
                                        End If
                                    ' For example, in 2016, 75000 in cell 5 puts 60000 in cells 6
                                    ' and 7.
                                    Case 2015, 2016, 2017
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 60000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 60000
                                            dgvType.CurrentRow.Cells(7).Value = 60000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                            dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value

                                        End If
                                    Case Else
                                        ' For example, in 2014, 50000 in cell 5 puts 40000 in
                                        ' cells 6 and 7, and 30000 is copied.
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 40000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 40000
                                            dgvType.CurrentRow.Cells(7).Value = 40000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                            dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value

                                        End If
                                End Select
                            ' 80DD and 80U are capped at 100000 whatever the year.
                            Case "Deduction under section 80DD"
                                ' For example, 120000 in cell 5 gives 100000 in cells 6 and 7,
                                ' while 90000 is copied.
                                If CDbl(dgvType.CurrentRow.Cells(5).Value) > 100000 Then
                                    dgvType.CurrentRow.Cells(6).Value = 100000
                                    dgvType.CurrentRow.Cells(7).Value = 100000
                                Else
                                    dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                    dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value
                                End If
                            ' 80GG has no zeroing band: the cap is 60000 from 2016 and 24000 for
                            ' every earlier year. For example, in 2015, 30000 in cell 5 gives
                            ' 24000.
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 60000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 60000
                                            dgvType.CurrentRow.Cells(7).Value = 60000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                            dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        If CDbl(dgvType.CurrentRow.Cells(5).Value) > 24000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 24000
                                            dgvType.CurrentRow.Cells(7).Value = 24000
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                            dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value
                                        End If
                                End Select
                            Case "Deduction under section 80U"
                                If CDbl(dgvType.CurrentRow.Cells(5).Value) > 100000 Then
                                    dgvType.CurrentRow.Cells(6).Value = 100000
                                    dgvType.CurrentRow.Cells(7).Value = 100000
                                Else
                                    dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                    dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value
                                End If
                            ' Any other description is copied unchanged into cells 6 and 7.
                            Case Else
                                dgvType.CurrentRow.Cells(6).Value = dgvType.CurrentRow.Cells(5).Value
                                dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(5).Value
                        End Select

                    End If

                    ' Reached when the edited cell is column 6. Cell 6 is capped against its own
                    ' value, except for 80GGC and 80GGA, and then copied to cell 7.
                    If CType(dgvType.CurrentCell, GridCellElement).ColumnIndex = 6 Then
                        'check the max value hit for which type of Deduction
                        If IsDBNull(dgvType.CurrentRow.Cells(6).Value) Then Exit Sub
                        ' Here cell 6 is tested for DBNull before cell 3, the reverse of the order
                        ' in the cell 5 branch. Either value being null ends the handler without
                        ' rounding.
                        If IsDBNull(dgvType.CurrentRow.Cells(3).Value) Then Exit Sub
                        ' The descriptions and threshold years are the same as in the cell 5
                        ' branch. Unlisted descriptions have no Case Else, so cell 6 keeps what
                        ' was typed before it is copied into cell 7.
                        Select Case CType(dgvType.CurrentRow.Cells(3).Value, String)
                            Case "Deduction under section 80EEA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' For example, 180000 typed in cell 6 becomes 150000, and
                                        ' the copy after this Select puts 150000 into cell 7 as
                                        ' well.
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 150000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 150000
                                        End If
                                    ' Below 2019 the whole row is zeroed, and the copy after this
                                    ' Select writes 0 into cell 7 again.
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 150000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 150000
                                        End If
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    ' Unlike the cell 5 branch, years below the threshold have no
                                    ' Case Else here, so cell 6 keeps what was typed. The same
                                    ' holds for 80EE, 80DDB, 80CCG and 80TTA below.
                                    Case Is >= 2018
                                        ' For example, 65000 typed in cell 6 becomes 50000, while
                                        ' 40000 is left alone.
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 50000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 50000
                                        End If
                                End Select
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' For 80GGC and 80GGA, cell 6 is reset from cell 5, so a
                                        ' value typed into cell 6 does not survive. In effect the
                                        ' amount in cell 5 is the limit.
                                        If Val(dgvType.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvType.CurrentRow.Cells(6).Value = 0
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = Val(dgvType.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' This is the same as 80GGC, except that the threshold year is 2012.
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvType.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvType.CurrentRow.Cells(6).Value = 0
                                        Else
                                            dgvType.CurrentRow.Cells(6).Value = Val(dgvType.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        ' Same order rule as the cell 5 branch: the 2016 case must
                                        ' come before the 2013 case.
                                        If Val(dgvType.CurrentRow.Cells(6).Value) > 50000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 50000
                                        End If
                                    Case Is >= 2013
                                        If Val(dgvType.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 100000
                                        End If
                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Val gives 0 both for zero and for text without a leading
                                        ' number, so such text is replaced with 0. Any nonzero
                                        ' value is kept, with no cap.
                                        If Val(dgvType.CurrentRow.Cells(6).Value) = 0 Then
                                            dgvType.CurrentRow.Cells(6).Value = 0
                                        End If
                                End Select
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Cell 6 is only capped here, and the halving from the
                                        ' cell 5 branch is not repeated. So 40000 typed in cell 6
                                        ' becomes 25000, not 20000, and 20000 stays 20000.
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 25000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 25000
                                        End If
                                End Select
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' For example, 12000 typed in cell 6 becomes 10000 from
                                        ' 2012 on.
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 10000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 10000
                                        End If
                                End Select
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' From 2012 any nonzero cell 6 is forced to 0, matching
                                        ' the cell 5 branch. Earlier years are capped at 20000.
                                        If Val(dgvType.CurrentRow.Cells(6).Value) <> 0 Then
                                            dgvType.CurrentRow.Cells(6).Value = 0
                                        End If
                                    Case Else
                                        ' For years before 2012, 30000 typed in cell 6 becomes
                                        ' 20000.
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 20000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 20000
                                        End If
                                End Select
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    ' The three 80D bands are the same as in the cell 5 branch:
                                    ' 100000 from 2018, 60000 for 2015 to 2017, and 40000
                                    ' otherwise.
                                    Case Is >= 2018
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 60000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 40000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 40000
                                        End If
                                End Select
                            Case "Deduction under section 80DD"
                                ' There is no year test, so the 100000 limit applies in every
                                ' year, as it does for 80U below.
                                If CDbl(dgvType.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgvType.CurrentRow.Cells(6).Value = 100000
                                End If
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    ' For example, in 2017, 70000 typed becomes 60000. In 2015 the
                                    ' limit is 24000, so 30000 becomes 24000.
                                    Case Is >= 2016
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 60000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgvType.CurrentRow.Cells(6).Value) > 24000 Then
                                            dgvType.CurrentRow.Cells(6).Value = 24000
                                        End If
                                End Select
                            Case "Deduction under section 80U"
                                If CDbl(dgvType.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgvType.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select

                        ' After an edit in column 6, cell 7 always takes cell 6's value, for every
                        ' description, listed or not. Any earlier value in cell 7 is overwritten.
                        dgvType.CurrentRow.Cells(7).Value = dgvType.CurrentRow.Cells(6).Value
                    End If

                    ' This branch caps only cell 7. Cell 6 is left as it was, so the two can
                    ' differ after an edit here.
                    If CType(dgvType.CurrentCell, GridCellElement).ColumnIndex = 7 Then
                        'check the max value hit for which type of Deduction
                        If IsDBNull(dgvType.CurrentRow.Cells(3).Value) Then Exit Sub
                        ' Cell 7 is tested here, after cell 3. Either value being null ends the
                        ' handler before the rounding.
                        If IsDBNull(dgvType.CurrentRow.Cells(7).Value) Then Exit Sub
                        ' The descriptions and thresholds are the same as in the cell 6 branch,
                        ' applied to cell 7. Unlisted descriptions have no Case Else, so cell 7
                        ' keeps what was typed, and nothing copies it back into cell 6.
                        Select Case CType(dgvType.CurrentRow.Cells(3).Value, String)
                            Case "Deduction under section 80EEA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' For example, 160000 typed in cell 7 becomes 150000,
                                        ' while cell 6 may still hold a different value.
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 150000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 150000
                                        End If
                                    ' Below 2019 all three cells are set to 0. Cell 6 changes
                                    ' here, even though this branch otherwise touches only cell 7.
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 150000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 150000
                                        End If
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' From 2018, 55000 typed in cell 7 becomes 50000. Before
                                        ' 2018 there is no Case, so the typed value stays.
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 50000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 50000
                                        End If
                                End Select
                            ' As in the column 6 branch, for 80GGC and 80GGA cell 7 is rebuilt
                            ' from cell 5, not capped against what was typed.
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If Val(dgvType.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvType.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvType.CurrentRow.Cells(7).Value = Val(dgvType.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvType.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvType.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvType.CurrentRow.Cells(7).Value = Val(dgvType.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvType.CurrentRow.Cells(5).Value = 0
                                        dgvType.CurrentRow.Cells(6).Value = 0
                                        dgvType.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    ' 80EE uses the same three bands as before: 50000 from 2016,
                                    ' 100000 for 2013 to 2015, and no change for earlier years.
                                    Case Is >= 2016
                                        If Val(dgvType.CurrentRow.Cells(7).Value) > 50000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 50000
                                        End If
                                    Case Is >= 2013
                                        If Val(dgvType.CurrentRow.Cells(7).Value) > 100000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 100000
                                        End If
                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' As in the cell 6 branch, text that Val reads as 0 is
                                        ' replaced by 0, and any other value stays uncapped.
                                        If Val(dgvType.CurrentRow.Cells(7).Value) = 0 Then
                                            dgvType.CurrentRow.Cells(7).Value = 0
                                        End If
                                End Select
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Only the 25000 ceiling applies to cell 7. The value is
                                        ' not tied to half of cell 5.
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 25000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 25000
                                        End If
                                End Select
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 10000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 10000
                                        End If
                                End Select
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' From 2012 any nonzero cell 7 becomes 0. Before 2012 the
                                        ' limit is 20000, so 25000 typed becomes 20000.
                                        If Val(dgvType.CurrentRow.Cells(7).Value) <> 0 Then
                                            dgvType.CurrentRow.Cells(7).Value = 0
                                        End If
                                    Case Else
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 20000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 20000
                                        End If
                                End Select
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    ' The 80D bands are the same as before: 100000 from 2018,
                                    ' 60000 for 2015 to 2017, and 40000 for any other year.
                                    Case Is >= 2018
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 100000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 60000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 40000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 40000
                                        End If
                                End Select
                            Case "Deduction under section 80DD"
                                ' 80DD here, and 80U below, cap cell 7 at 100000 in every year.
                                ' For example, 110000 typed becomes 100000.
                                If CDbl(dgvType.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgvType.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    ' For example, 30000 typed in cell 7 stays 30000 from 2016 on.
                                    ' Before 2016 the same entry becomes 24000.
                                    Case Is >= 2016
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 60000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgvType.CurrentRow.Cells(7).Value) > 24000 Then
                                            dgvType.CurrentRow.Cells(7).Value = 24000
                                        End If
                                End Select
                            Case "Deduction under section 80U"
                                If CDbl(dgvType.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgvType.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select
                    End If

            End Select
            ' Rounding runs after every path that does not Exit Sub, text columns included, and
            ' skips a DBNull cell among 5 to 7. Math.Round rounds halves to even: with 0 decimals, 10.5 gives 10 and
            ' 11.5 gives 12.
            If modCommon.roundoffsalflag = True Then
                ' Each cell is written back as a Double, so a cell that holds text is either
                ' converted or throws in CDbl. For example, 1500.75 becomes 1501 here.
                If Not IsDBNull(dgvType.CurrentRow.Cells(5).Value) Then dgvType.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgvType.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(dgvType.CurrentRow.Cells(6).Value) Then dgvType.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgvType.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(dgvType.CurrentRow.Cells(7).Value) Then dgvType.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgvType.CurrentRow.Cells(7).Value), 0)
            Else
                ' With roundoffsalflag off, amounts keep two decimals, and halves are again
                ' rounded to even.
                If Not IsDBNull(dgvType.CurrentRow.Cells(5).Value) Then dgvType.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgvType.CurrentRow.Cells(5).Value), 2)
                ' For example, 99.999 becomes 100, and 1234.5 stays 1234.5.
                If Not IsDBNull(dgvType.CurrentRow.Cells(6).Value) Then dgvType.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgvType.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(dgvType.CurrentRow.Cells(7).Value) Then dgvType.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgvType.CurrentRow.Cells(7).Value), 2)
            End If
        Catch ex As Exception
            ' Every failure ends here as a message box, from a bad cast of sender to non-numeric
            ' text in CDbl. Cell values written before the failure are kept, not rolled back.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class
