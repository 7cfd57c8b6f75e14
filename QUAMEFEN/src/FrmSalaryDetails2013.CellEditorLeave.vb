' Keeps the amount columns of one of three grids within per-item limits once a cell edit ends. The
' handler picks the grid named by dgvedit and looks at the current cell's column. For amount
' columns 5, 6 and 7 it clamps, derives or zeroes values, based on the row's column 3 text and the
' year in gCurrentFinyear. Editing column 5 rebuilds both 6 and 7 from it; editing 6 limits or
' resets 6 and then copies it into 7; editing 7 limits only 7. Columns 5 to 7 are then rounded to
' whole units or two decimals according to roundoffsalflag. Option Compare Text makes every string
' Select Case below ignore letter case, and exceptions raised in the body end in one ShowMessage
' call.
Option Compare Text
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Net.Http
Imports Newtonsoft.Json

Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The sender is expected to be the RadTextBoxEditorElement of the grid cell being edited.
    ''' Under Option Strict Off, the assignment to sd converts it at run time, so a sender of
    ''' another type raises InvalidCastException and ends in the Catch. Useful work also needs
    ''' dgvedit to name a grid that has a current cell and current row.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' DgvNew starts as a new, unattached grid, so it is never Nothing. If dgvedit matches
            ' none of the three names below, every later read goes against this empty grid, and
            ' any exception that results is reported by the Catch.
            Dim DgvNew As New Telerik.WinControls.UI.RadGridView
            ' With Option Compare Text these name tests ignore case, so "dgvallowances" also
            ' selects DGVAllowances.
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    DgvNew = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    DgvNew = DgvChapterVIA80C
                Case "DGVAllowances"
                    DgvNew = DGVAllowances
            End Select
            Dim sd As Telerik.WinControls.UI.RadTextBoxEditorElement
            sd = sender
            ' Branches on the name of the current cell's column. Only the Case Else path reaches
            ' the amount logic, which then switches on index 5, 6 or 7, so both the name tests and
            ' the index tests must match the grid's column layout.
            Select Case DgvNew.Columns((DgvNew.CurrentCell.ColumnIndex)).Name
                Case "AllDesc", "Description"
                    If sd.Text.Length > 49 Then
                    Else
                    End If
                Case "Section"
                    If sd.Text.Length > 6 Then
                    Else
                    End If
                Case Else
                    ' Amount text of any length goes through the limits below, and the
                    ' rounding after the outer Select still runs.
                    If sd.Text.Length > 14 Then
                    End If
                        ' Column 5 holds the entered amount. Editing it rebuilds columns 6 and 7
                        ' from it for the item named in column 3, overwriting whatever was typed
                        ' into 6 or 7 before.
                        If DgvNew.CurrentCell.ColumnIndex = 5 Then
                            ' A DBNull description or amount leaves the sub at once, before the
                            ' rounding step, so the row stays exactly as the edit left it. A
                            ' description that is Nothing instead becomes an empty string under
                            ' CStr and takes the Case Else copy at the end.
                            If IsDBNull(DgvNew.CurrentRow.Cells(3).Value) Then
                                Exit Sub
                            End If
                            If IsDBNull(DgvNew.CurrentRow.Cells(5).Value) Then
                                Exit Sub
                            End If
                            ' Descriptions must match these literals exactly apart from letter
                            ' case. Any other text, including one with an extra space, falls to
                            ' Case Else, which copies column 5 into 6 and 7 with no limit.
                            Select Case CStr(DgvNew.CurrentRow.Cells(3).Value)
                                Case "Deduction under section 80TTB"
                                    ' Year cases are tested top to bottom and the first match
                                    ' wins, so a gCurrentFinyear of 2020 takes the >= 2018 branch.
                                    ' Below 2018 all three amounts are zeroed, which erases the
                                    ' entered column 5 as well.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' CDbl throws on text that is not a number, which ends
                                            ' the handler through the Catch. For 70000, both 6 and
                                            ' 7 become 50000; for 30000, both receive the cell
                                            ' value as it stands.
                                            If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 50000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 50000
                                                DgvNew.CurrentRow.Cells(7).Value = 50000
                                            Else
                                                ' The value object itself is copied, so 6 and 7 hold
                                                ' whatever type column 5 holds until the rounding
                                                ' step below converts all three to Double.
                                                DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                                DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' Val, unlike CDbl, does not throw on text: it reads
                                            ' leading digits and gives 0 when there are none. So
                                            ' "1200abc" puts 1200 in 6 and 7, "abc" puts 0, and no
                                            ' upper limit applies to this item.
                                            If Val(DgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 0
                                                DgvNew.CurrentRow.Cells(7).Value = 0
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = Val(DgvNew.CurrentRow.Cells(5).Value)
                                                DgvNew.CurrentRow.Cells(7).Value = Val(DgvNew.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80GGA"
                                    Select Case gCurrentFinyear
                                        ' Same pattern as the item above but from 2012 onward; any
                                        ' earlier year zeroes all three amounts.
                                        Case Is >= 2012
                                            If Val(DgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 0
                                                DgvNew.CurrentRow.Cells(7).Value = 0
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = Val(DgvNew.CurrentRow.Cells(5).Value)
                                                DgvNew.CurrentRow.Cells(7).Value = Val(DgvNew.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80EE"
                                    ' The >= 2016 case must stay before >= 2013, because 2017
                                    ' satisfies both and only the first match runs. Thus 2017 caps
                                    ' at 50000, 2014 caps at 100000, and a year below 2013 zeroes
                                    ' the row.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            ' The test uses Val but the copy uses CDbl, so text
                                            ' that Val reads as 0 passes the test and then makes
                                            ' CDbl throw into the Catch.
                                            If Val(DgvNew.CurrentRow.Cells(5).Value) > 50000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 50000
                                                DgvNew.CurrentRow.Cells(7).Value = 50000
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = CDbl(DgvNew.CurrentRow.Cells(5).Value)
                                                DgvNew.CurrentRow.Cells(7).Value = CDbl(DgvNew.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Is >= 2013
                                            If Val(DgvNew.CurrentRow.Cells(5).Value) > 100000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 100000
                                                DgvNew.CurrentRow.Cells(7).Value = 100000
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = CDbl(DgvNew.CurrentRow.Cells(5).Value)
                                                DgvNew.CurrentRow.Cells(7).Value = CDbl(DgvNew.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' No ceiling for this item. From 2012, a value Val
                                            ' reads as 0 gives 0 in 6 and 7, and anything else is
                                            ' copied through CDbl; earlier years zero the row.
                                            If Val(DgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 0
                                                DgvNew.CurrentRow.Cells(7).Value = 0
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = CDbl(DgvNew.CurrentRow.Cells(5).Value)
                                                DgvNew.CurrentRow.Cells(7).Value = CDbl(DgvNew.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' Columns 6 and 7 take half of column 5, with a
                                            ' ceiling of 25000. So 30000 gives 15000, exactly
                                            ' 50000 gives 25000 through the division, and 80000
                                            ' gives 25000 through the cap.
                                            If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 50000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 25000
                                                DgvNew.CurrentRow.Cells(7).Value = 25000
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = CDbl(DgvNew.CurrentRow.Cells(5).Value) / 2
                                                DgvNew.CurrentRow.Cells(7).Value = CDbl(DgvNew.CurrentRow.Cells(5).Value) / 2
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' From 2012 the ceiling is 10000, so 12500 becomes
                                            ' 10000 in 6 and 7 while 8000 is copied unchanged;
                                            ' earlier years zero the row.
                                            If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 10000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 10000
                                                DgvNew.CurrentRow.Cells(7).Value = 10000
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                                DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear
                                        ' Unlike the other items, the later years allow nothing
                                        ' here. From 2012, 6 and 7 are forced to 0 while the
                                        ' entered column 5 is kept; only earlier years allow up to
                                        ' 20000.
                                        Case Is >= 2012
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                        Case Else
                                            If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 20000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 20000
                                                DgvNew.CurrentRow.Cells(7).Value = 20000
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                                DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                                            End If
                                    End Select
                                Case "Deduction under section 80D"
                                    ' Three year bands, first match wins: >= 2018 caps at 100000,
                                    ' exactly 2015 to 2017 caps at 60000, and all remaining years
                                    ' cap at 40000. For 2016 and 75000, columns 6 and 7 become
                                    ' 60000; for 2014 and 45000, they become 40000.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 100000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 100000
                                                DgvNew.CurrentRow.Cells(7).Value = 100000
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                                DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                                            End If
                                        Case 2015, 2016, 2017
                                            If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 60000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 60000
                                                DgvNew.CurrentRow.Cells(7).Value = 60000
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                                DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 40000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 40000
                                                DgvNew.CurrentRow.Cells(7).Value = 40000
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                                DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                                            End If
                                    End Select
                                Case "Deduction under section 80DD"
                                    ' No year test: the 100000 ceiling applies for any
                                    ' gCurrentFinyear, so 120000 becomes 100000 and 90000 is
                                    ' copied.
                                    If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 100000 Then
                                        DgvNew.CurrentRow.Cells(6).Value = 100000
                                        DgvNew.CurrentRow.Cells(7).Value = 100000
                                    Else
                                        DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                        DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                                    End If
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        ' The ceiling is 60000 from 2016 and 24000 before it, so
                                        ' 30000 stays 30000 in 2016 but becomes 24000 in 2015.
                                        Case Is >= 2016
                                            If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 60000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 60000
                                                DgvNew.CurrentRow.Cells(7).Value = 60000
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                                DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 24000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 24000
                                                DgvNew.CurrentRow.Cells(7).Value = 24000
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                                DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                                            End If
                                    End Select
                                    ' ----------------- B Chapter VI-A:  Deductions Limit As 100000 
                                Case "Deduction under section 80U"
                                    ' A fixed 100000 ceiling with no year test, as for the 80DD
                                    ' item.
                                    If CDbl(DgvNew.CurrentRow.Cells(5).Value) > 100000 Then
                                        DgvNew.CurrentRow.Cells(6).Value = 100000
                                        DgvNew.CurrentRow.Cells(7).Value = 100000
                                    Else
                                        DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                        DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                                    End If
                                Case Else
                                    ' Unlisted descriptions get column 5 copied into 6 and 7 with
                                    ' no ceiling and no year test.
                                    DgvNew.CurrentRow.Cells(6).Value = DgvNew.CurrentRow.Cells(5).Value
                                    DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(5).Value
                            End Select
                        End If
                        ' A column 6 edit limits or resets column 6, and after the inner Select
                        ' the result is copied into column 7. Column 7 therefore ends equal to 6,
                        ' unless the handler exits or throws first.
                        If DgvNew.CurrentCell.ColumnIndex = 6 Then
                            ' A DBNull in the edited cell or in the description exits before both
                            ' the copy into 7 and the rounding.
                            If IsDBNull(DgvNew.CurrentRow.Cells(6).Value) Then
                                Exit Sub
                            End If
                            If IsDBNull(DgvNew.CurrentRow.Cells(3).Value) Then
                                Exit Sub
                            End If
                            ' The ceilings here mirror the column 5 branch but act on the typed
                            ' column 6 value. Years that land in an empty Case Else, and unlisted
                            ' descriptions, leave 6 as typed.
                            Select Case CStr(DgvNew.CurrentRow.Cells(3).Value)
                                Case "Deduction under section 80TTB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' Only the ceiling is enforced here, so 70000 becomes
                                            ' 50000. Before 2018 the typed value is kept, whereas
                                            ' the column 5 branch zeroes the row for those years.
                                            If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 50000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 50000
                                            End If
                                        Case Else
                                    End Select
                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' For this item the value typed into column 6 is
                                            ' replaced by Val of column 5, so from 2018 column 6
                                            ' mirrors 5 rather than being limited. Before 2018 the
                                            ' whole row is zeroed.
                                            If Val(DgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 0
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = Val(DgvNew.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80GGA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' Same as the item above from 2012 onward: column 6 is
                                            ' reset from column 5, not capped.
                                            If Val(DgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 0
                                            Else
                                                DgvNew.CurrentRow.Cells(6).Value = Val(DgvNew.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            ' Band order matters as in the column 5 branch: 2017
                                            ' caps at 50000, 2014 at 100000, and years before 2013
                                            ' keep the typed value.
                                            If Val(DgvNew.CurrentRow.Cells(6).Value) > 50000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 50000
                                            End If
                                        Case Is >= 2013
                                            If Val(DgvNew.CurrentRow.Cells(6).Value) > 100000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 100000
                                            End If
                                        Case Else
                                    End Select
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' The only effect is turning an entry that Val reads
                                            ' as 0 (blank or non-numeric text) into the number 0.
                                            ' Positive amounts pass with no ceiling.
                                            If Val(DgvNew.CurrentRow.Cells(6).Value) = 0 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 0
                                            End If
                                        Case Else
                                    End Select
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' Here 25000 is only a ceiling on the typed value; the
                                            ' halving of column 5 done in the column 5 branch is
                                            ' not reapplied, so typing 20000 keeps 20000.
                                            If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 25000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 25000
                                            End If
                                        Case Else
                                    End Select
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 10000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 10000
                                            End If
                                        Case Else
                                    End Select
                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' From 2012 any non-zero entry is reset to 0; before
                                            ' 2012 the ceiling is 20000.
                                            If Val(DgvNew.CurrentRow.Cells(6).Value) <> 0 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 0
                                            End If
                                        Case Else
                                            If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 20000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 20000
                                            End If
                                    End Select
                                    '-----------ChapterVIA Deductions Begin-------------section 80D Deduction For health insurance premia-----------22-Feb-2016-----
                                Case "Deduction under section 80D"
                                    Select Case gCurrentFinyear
                                        ' Same three bands as in the column 5 branch, so with
                                        ' gCurrentFinyear 2017 an entry of 65000 becomes 60000.
                                        Case Is >= 2018
                                            If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 100000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 100000
                                            End If
                                        Case 2015, 2016, 2017
                                            If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 60000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 60000
                                            End If
                                        Case Else
                                            If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 40000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 40000
                                            End If
                                    End Select
                                Case "Deduction under section 80DD"
                                    ' A fixed 100000 ceiling whatever the year.
                                    If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 100000 Then
                                        DgvNew.CurrentRow.Cells(6).Value = 100000
                                    End If
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            ' The ceiling is 60000 from 2016 and 24000 before it,
                                            ' so 40000 typed in 2015 becomes 24000.
                                            If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 60000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 60000
                                            End If
                                        Case Else
                                            If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 24000 Then
                                                DgvNew.CurrentRow.Cells(6).Value = 24000
                                            End If
                                    End Select
                                    ' ----------------- B Chapter VI-A:  Deductions Limit As 100000 
                                Case "Deduction under section 80U"
                                    If CDbl(DgvNew.CurrentRow.Cells(6).Value) > 100000 Then
                                        DgvNew.CurrentRow.Cells(6).Value = 100000
                                    End If
                                Case Else
                            End Select
                            ' Runs for every description reaching this point, including unlisted
                            ' ones, so after a column 6 edit column 7 follows the final column 6
                            ' value.
                            DgvNew.CurrentRow.Cells(7).Value = DgvNew.CurrentRow.Cells(6).Value
                        End If
                        ' A column 7 edit is limited on its own, and column 6 is left alone except
                        ' where an older year zeroes the whole row. So 6 and 7 can differ after
                        ' this path.
                        If DgvNew.CurrentCell.ColumnIndex = 7 Then
                            ' Unlike the column 6 branch, the description is checked first; either
                            ' DBNull exits before the rounding.
                            If IsDBNull(DgvNew.CurrentRow.Cells(3).Value) Then
                                Exit Sub
                            End If
                            If IsDBNull(DgvNew.CurrentRow.Cells(7).Value) Then
                                Exit Sub
                            End If
                            Select Case CStr(DgvNew.CurrentRow.Cells(3).Value)
                                Case "Deduction under section 80TTB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 50000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 50000
                                            End If
                                        Case Else
                                    End Select
                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' As in the column 6 branch, the typed column 7 value
                                            ' is replaced by Val of column 5 for this item, not
                                            ' limited; before 2018 the row is zeroed.
                                            If Val(DgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 0
                                            Else
                                                DgvNew.CurrentRow.Cells(7).Value = Val(DgvNew.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80GGA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If Val(DgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 0
                                            Else
                                                DgvNew.CurrentRow.Cells(7).Value = Val(DgvNew.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvNew.CurrentRow.Cells(5).Value = 0
                                            DgvNew.CurrentRow.Cells(6).Value = 0
                                            DgvNew.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            ' The ceilings match the other branches: 50000 from
                                            ' 2016, 100000 for 2013 to 2015, and none for earlier
                                            ' years.
                                            If Val(DgvNew.CurrentRow.Cells(7).Value) > 50000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 50000
                                            End If
                                        Case Is >= 2013
                                            If Val(DgvNew.CurrentRow.Cells(7).Value) > 100000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 100000
                                            End If
                                        Case Else
                                    End Select
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' As for column 6, only an entry that Val reads as 0
                                            ' is rewritten as the number 0; there is no ceiling.
                                            If Val(DgvNew.CurrentRow.Cells(7).Value) = 0 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 0
                                            End If
                                        Case Else
                                    End Select
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' Ceiling only, with no halving: 40000 becomes 25000
                                            ' and 20000 stays.
                                            If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 25000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 25000
                                            End If
                                        Case Else
                                    End Select
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 10000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 10000
                                            End If
                                        Case Else
                                    End Select
                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' From 2012 column 7 is forced to 0 whenever it is
                                            ' non-zero; before that the 20000 ceiling applies.
                                            If Val(DgvNew.CurrentRow.Cells(7).Value) <> 0 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 0
                                            End If
                                        Case Else
                                            If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 20000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 20000
                                            End If
                                    End Select

                                    '-----------ChapterVIA Deductions Begin-------------section 80D Deduction For health insurance premia-----------22-Feb-2016-----
                                Case "Deduction under section 80D"
                                    ' Same bands as for columns 5 and 6: 100000 from 2018, 60000
                                    ' for 2015 to 2017, and 40000 otherwise.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 100000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 100000
                                            End If
                                        Case 2015, 2016, 2017
                                            If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 60000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 60000
                                            End If
                                        Case Else
                                            If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 40000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 40000
                                            End If
                                    End Select
                                Case "Deduction under section 80DD"
                                    ' A fixed 100000 ceiling with no year test.
                                    If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 100000 Then
                                        DgvNew.CurrentRow.Cells(7).Value = 100000
                                    End If
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            ' The ceiling is 60000 from 2016 and 24000 earlier.
                                            If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 60000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 60000
                                            End If
                                        Case Else
                                            If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 24000 Then
                                                DgvNew.CurrentRow.Cells(7).Value = 24000
                                            End If
                                    End Select
                                    ' ----------------- B Chapter VI-A:  Deductions Limit As 100000 
                                Case "Deduction under section 80U"
                                    ' A fixed 100000 ceiling; unlisted descriptions, which fall to
                                    ' the empty Case Else, keep the typed column 7 value.
                                    If CDbl(DgvNew.CurrentRow.Cells(7).Value) > 100000 Then
                                        DgvNew.CurrentRow.Cells(7).Value = 100000
                                    End If
                                Case Else
                            End Select
                        End If
            End Select
            ' Rounding runs after the outer Select for every edited column, including the
            ' description and section columns, and reads each of columns 5 to 7 that holds a value as a number.
            ' Math.Round without a MidpointRounding argument rounds halves to even: in whole units
            ' 2.5 gives 2 and 3.5 gives 4, and with two decimals 0.125 gives 0.12.
            If roundoffsalflag Then
                ' When roundoffsalflag is set, amounts are rounded to whole units, so 1234.56
                ' becomes 1235. A cell holding Nothing rather than DBNull becomes 0 under CDbl.
                ' Text that CDbl cannot parse throws into the Catch after any earlier columns were
                ' already rewritten.
                If Not IsDBNull(DgvNew.CurrentRow.Cells(5).Value) Then DgvNew.CurrentRow.Cells(5).Value = Math.Round(CDbl(DgvNew.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(DgvNew.CurrentRow.Cells(6).Value) Then DgvNew.CurrentRow.Cells(6).Value = Math.Round(CDbl(DgvNew.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(DgvNew.CurrentRow.Cells(7).Value) Then DgvNew.CurrentRow.Cells(7).Value = Math.Round(CDbl(DgvNew.CurrentRow.Cells(7).Value), 0)
            Else
                ' Otherwise two decimals are kept, so 1234.567 becomes 1234.57 and a value already
                ' at two decimals is unchanged.
                If Not IsDBNull(DgvNew.CurrentRow.Cells(5).Value) Then DgvNew.CurrentRow.Cells(5).Value = Math.Round(CDbl(DgvNew.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(DgvNew.CurrentRow.Cells(6).Value) Then DgvNew.CurrentRow.Cells(6).Value = Math.Round(CDbl(DgvNew.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(DgvNew.CurrentRow.Cells(7).Value) Then DgvNew.CurrentRow.Cells(7).Value = Math.Round(CDbl(DgvNew.CurrentRow.Cells(7).Value), 2)
            End If
        Catch ex As Exception
            ' Values written to the row before the exception stay in place; nothing is rolled
            ' back. The handler reports the message and returns without rethrowing.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class
