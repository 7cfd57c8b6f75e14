' Applies per-section deduction limits when a cell editor in one of the salary grids loses focus,
' then rounds that row's amounts. The form-level string dgvedit picks the grid, the current
' column's name and index pick the rule, and the description in column 3 together with
' gCurrentFinyear picks the cap. Editing column 5 derives columns 6 and 7 from it, editing column
' 6 caps it and copies it into column 7, and editing column 7 caps that column. Unless a blank
' cell ends the handler early, the row's three amounts are then rounded according to
' roundoffsalflag, and any exception is shown through ShowMessage.
Option Compare Text

Imports LicenseModule
Imports TelerikData

Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "CODE FOR ROUNDOFF TEXT BOX VALUE"

    ''' <summary>
    ''' Runs when a cell editor in one of the salary grids loses focus. It caps columns 5, 6 and 7
    ''' of the current row at the limit for the section in column 3 and the current financial year,
    ''' then rounds them according to roundoffsalflag.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Everything from choosing the grid to the final rounding sits in this one Try, so an
        ' exception at any step skips every step after it, including the rounding.
        Try


            ' rgvNew starts as a fresh grid object, so the variable refers to something even when
            ' dgvedit names none of the three grids below.
            Dim rgvNew As New Telerik.WinControls.UI.RadGridView
            ' dgvedit names the grid being edited and must be set before the editor loses focus.
            ' Any other value leaves rgvNew as the new, empty grid created above.
            Select Case dgvedit
                ' Each Case only points rgvNew at an existing grid on the form. Nothing about the
                ' grid changes here, so every later rule acts on whichever grid was chosen.
                Case "DgvChapterVIAOthers"
                    rgvNew = DgvChapterVIAOthers
                ' The 80C grid goes through exactly the same column rules as the other two,
                ' because nothing below checks which grid was picked.
                Case "DgvChapterVIA80C"
                    rgvNew = DgvChapterVIA80C
                ' The allowances grid is treated the same way. Its rows are capped only when
                ' column 3 holds one of the section descriptions below; any other text reaches the
                ' uncapped copy in the inner Case Else.
                Case "DGVAllowances"
                    rgvNew = DGVAllowances
            End Select

            ' sender must be a RadTextBoxEditorElement. Any other sender raises
            ' InvalidCastException, which the Catch below reports.
            Dim txtBoxbase As Telerik.WinControls.UI.RadTextBoxEditorElement = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)

            ' The name of the current column decides which rule applies. Option Compare Text makes
            ' these names case-insensitive.
            Select Case rgvNew.Columns(rgvNew.CurrentCell.ColumnIndex).Name
                ' A description column edit runs none of the amount rules. It still reaches the
                ' rounding step after this Select, which rewrites columns 5 to 7 of the same row.
                Case "AllDesc", "Description"
                    If txtBoxbase.Text.Length > 49 Then
                    End If
                ' A Section column edit likewise goes straight on to the rounding step.
                Case "Section"
                    If txtBoxbase.Text.Length > 6 Then
                    End If
                ' Every other column name lands here, whatever its index. Only indexes 5, 6 and 7
                ' change any values before the rounding.
                Case Else
                        ' The three ColumnIndex blocks at 5, 6 and 7 are separate Ifs, but a cell
                        ' has one index, so at most one of them runs. These indexes are
                        ' positional. Reordering the grid's columns changes which cells are
                        ' treated as the description (3) and the amounts (5, 6, 7).
                        If rgvNew.CurrentCell.ColumnIndex = 5 Then
                            ' A DBNull description or amount ends the handler here, before the
                            ' rounding at the end. A cell holding Nothing passes IsDBNull, and
                            ' CDbl reads Nothing as 0.
                            If IsDBNull(rgvNew.CurrentRow.Cells(3).Value) Then
                                ' This early return shows no message, and the row is left exactly
                                ' as the user typed it.
                                Exit Sub
                            Else
                                If IsDBNull(rgvNew.CurrentRow.Cells(5).Value) Then
                                    ' With column 5 blank, columns 6 and 7 keep whatever values
                                    ' they held before this edit.
                                    Exit Sub
                                Else
                                    ' Each Case below is one full section description. The first
                                    ' exact match wins, and since the names all differ, reordering
                                    ' the Cases does not change the outcome.
                                    Select Case CStr(rgvNew.CurrentRow.Cells(3).Value)
                                        Case "Deduction under section 80EEA"
                                            ' gCurrentFinyear is compared as a number, so every
                                            ' limit below switches on whole-year thresholds.
                                            Select Case gCurrentFinyear
                                                ' For example, in 2020 an entry of 200000 gives
                                                ' 150000 in columns 6 and 7, while 120000 is copied
                                                ' to both unchanged.
                                                Case Is >= 2019
                                                    ' 80EEA allows at most 150000 from 2019 and nothing
                                                    ' before. Below the cap, columns 6 and 7 take column
                                                    ' 5 as entered.
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 150000 Then
                                                        ' Column 5 itself is not capped, so the amount as
                                                        ' entered stays beside the capped figures.
                                                        rgvNew.CurrentRow.Cells(6).Value = 150000
                                                        rgvNew.CurrentRow.Cells(7).Value = 150000
                                                    Else
                                                        ' The value object in column 5 is copied as it
                                                        ' stands, without conversion. Only the rounding at
                                                        ' the end turns these cells into Doubles.
                                                        rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                        rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value

                                                    End If
                                                Case Else
                                                    ' Before the section's first year, the entered
                                                    ' amount in column 5 is also reset to 0. The user's
                                                    ' entry is discarded along with the derived columns.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    ' Columns 6 and 7 are cleared together with column
                                                    ' 5, so the row shows no allowance for these years.
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        ' 80EEB uses the same 150000 cap and 2019 start as 80EEA.
                                        Case "Deduction under section 80EEB"
                                            Select Case gCurrentFinyear
                                                ' In 2018 this branch is not taken, so an 80EEB
                                                ' entry is cleared to 0 in all three columns.
                                                Case Is >= 2019
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 150000 Then
                                                        ' For example, 175000 entered in 2021 gives 150000
                                                        ' here.
                                                        rgvNew.CurrentRow.Cells(6).Value = 150000
                                                        rgvNew.CurrentRow.Cells(7).Value = 150000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                        rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value

                                                    End If
                                                Case Else
                                                    ' Column 5 is cleared too, so the rounding that
                                                    ' follows works on 0 and leaves 0.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        ' 80TTB caps at 50000 from 2018 and is zeroed in earlier
                                        ' years.
                                        Case "Deduction under section 80TTB"
                                            Select Case gCurrentFinyear
                                                ' For example, in 2019 an entry of 75000 gives 50000
                                                ' in columns 6 and 7, and 30000 is copied unchanged.
                                                Case Is >= 2018
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 50000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 50000
                                                        rgvNew.CurrentRow.Cells(7).Value = 50000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                        rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value

                                                    End If
                                                Case Else
                                                    ' For 2017 and earlier, even a small 80TTB entry
                                                    ' such as 5000 is wiped from the row.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        ' 80GGC from 2018 has no upper limit: columns 6 and 7
                                        ' follow column 5. Val turns text with no leading number
                                        ' into 0.
                                        Case "Deduction under section 80GGC"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2018
                                                    ' Unlike the CDbl branches, this test cannot raise
                                                    ' on text. A cell Val reads as 0 simply clears
                                                    ' columns 6 and 7.
                                                    If Val(rgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 0
                                                        rgvNew.CurrentRow.Cells(7).Value = 0
                                                    Else
                                                        ' Columns 6 and 7 receive Val's Double rather than
                                                        ' the original cell object. An entry such as "5000x"
                                                        ' therefore becomes 5000 there, while column 5 keeps
                                                        ' the text until the rounding, whose CDbl then
                                                        ' raises and the Catch reports it.
                                                        rgvNew.CurrentRow.Cells(6).Value = Val(rgvNew.CurrentRow.Cells(5).Value)
                                                        rgvNew.CurrentRow.Cells(7).Value = Val(rgvNew.CurrentRow.Cells(5).Value)
                                                    End If
                                                Case Else
                                                    ' For years before 2018 the whole 80GGC row is
                                                    ' cleared, whatever was entered.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        ' 80GGA uses the same uncapped copy as 80GGC, but it
                                        ' starts in 2012 instead of 2018.
                                        Case "Deduction under section 80GGA"
                                            Select Case gCurrentFinyear
                                                ' For example, 2011 clears the row, while 2012
                                                ' copies an entry of 8000 into columns 6 and 7.
                                                Case Is >= 2012
                                                    If Val(rgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 0
                                                        rgvNew.CurrentRow.Cells(7).Value = 0
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = Val(rgvNew.CurrentRow.Cells(5).Value)
                                                        rgvNew.CurrentRow.Cells(7).Value = Val(rgvNew.CurrentRow.Cells(5).Value)
                                                    End If
                                                Case Else
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        ' Select Case takes the first matching branch, so the >=
                                        ' 2016 test must stay ahead of >= 2013. Years 2013 to 2015
                                        ' get the 100000 cap, 2016 onward 50000, and anything
                                        ' earlier is zeroed. For example, in 2014 an entry of
                                        ' 120000 gives 100000.
                                        Case "Deduction under section 80EE"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2016
                                                    ' Val is used for the comparison and CDbl for the
                                                    ' copy. If the cell holds text, Val stops at the
                                                    ' first character it cannot read, so "1,000" reads
                                                    ' as 1. CDbl parses with the current culture, so the
                                                    ' two can disagree on the same cell.
                                                    If Val(rgvNew.CurrentRow.Cells(5).Value) > 50000 Then
                                                        ' For a plain numeric cell Val and CDbl agree: in
                                                        ' 2017, 60000 gives 50000 and 45000 is copied as
                                                        ' 45000.
                                                        rgvNew.CurrentRow.Cells(6).Value = 50000
                                                        rgvNew.CurrentRow.Cells(7).Value = 50000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = CDbl(rgvNew.CurrentRow.Cells(5).Value)
                                                        rgvNew.CurrentRow.Cells(7).Value = CDbl(rgvNew.CurrentRow.Cells(5).Value)
                                                    End If
                                                ' Only 2013, 2014 and 2015 reach this band, because
                                                ' 2016 and later were taken by the branch above.
                                                Case Is >= 2013
                                                    If Val(rgvNew.CurrentRow.Cells(5).Value) > 100000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 100000
                                                        rgvNew.CurrentRow.Cells(7).Value = 100000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = CDbl(rgvNew.CurrentRow.Cells(5).Value)
                                                        rgvNew.CurrentRow.Cells(7).Value = CDbl(rgvNew.CurrentRow.Cells(5).Value)

                                                    End If
                                                ' Years before 2013 clear all three columns for
                                                ' 80EE.
                                                Case Else
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        ' 80DDB from 2012 copies column 5 to columns 6 and 7 with
                                        ' no cap.
                                        Case "Deduction under section 80DDB"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    ' For a numeric zero, both branches give the same
                                                    ' result. The split matters for text that Val reads
                                                    ' as 0, which would make CDbl raise in the copy
                                                    ' branch below.
                                                    If Val(rgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 0
                                                        rgvNew.CurrentRow.Cells(7).Value = 0
                                                    Else
                                                        ' The copy goes through CDbl, so under a culture
                                                        ' that uses commas to group digits "1,500" reaches
                                                        ' columns 6 and 7 as 1500, even though the Val test
                                                        ' above read it as 1.
                                                        rgvNew.CurrentRow.Cells(6).Value = CDbl(rgvNew.CurrentRow.Cells(5).Value)
                                                        rgvNew.CurrentRow.Cells(7).Value = CDbl(rgvNew.CurrentRow.Cells(5).Value)
                                                    End If
                                                Case Else
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        ' 80CCG applies from 2012 and is zeroed in earlier years.
                                        Case "Deduction under section 80CCG"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    ' The fixed 25000 above 50000 equals half of 50000,
                                                    ' so the result meets the halving branch at the
                                                    ' boundary. 50000 gives 25000 by halving, and 50001
                                                    ' gives 25000 here.
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 50000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 25000
                                                        rgvNew.CurrentRow.Cells(7).Value = 25000
                                                    Else
                                                        ' Below the cap, 80CCG allows half of column 5, not
                                                        ' the full amount. For example, 60000 gives 25000
                                                        ' and 20000 gives 10000. With whole-rupee rounding,
                                                        ' 20001 gives 10000.5, which rounds to even as
                                                        ' 10000.
                                                        rgvNew.CurrentRow.Cells(6).Value = CDbl(rgvNew.CurrentRow.Cells(5).Value) / 2
                                                        rgvNew.CurrentRow.Cells(7).Value = CDbl(rgvNew.CurrentRow.Cells(5).Value) / 2
                                                    End If
                                                ' Before 2012 an 80CCG row is cleared in all three
                                                ' columns.
                                                Case Else
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        ' 80TTA caps at 10000 from 2012 and is zeroed in earlier
                                        ' years.
                                        Case "Deduction under section 80TTA"

                                            Select Case gCurrentFinyear
                                                ' For example, in 2013 an entry of 12000 gives
                                                ' 10000, and 9000 is copied to columns 6 and 7.
                                                Case Is >= 2012
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 10000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 10000
                                                        rgvNew.CurrentRow.Cells(7).Value = 10000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                        rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value
                                                    End If
                                                Case Else
                                                    ' 80TTA entries for years before 2012 are wiped,
                                                    ' including the amount in column 5.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        ' From 2012, 80CCF keeps the entered amount in column 5
                                        ' but allows nothing in columns 6 and 7. Earlier years cap
                                        ' both at 20000.
                                        Case "Deduction under section 80CCF"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    ' Only the two derived columns are cleared. The row
                                                    ' still goes through the rounding afterwards.
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0
                                                Case Else
                                                    ' Before 2012, an entry of 25000 gives 20000 in
                                                    ' columns 6 and 7.
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 20000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 20000
                                                        rgvNew.CurrentRow.Cells(7).Value = 20000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                        rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value
                                                    End If

                                            End Select

                                        ' 80D caps at 100000 from 2018, at 60000 for 2015 to 2017,
                                        ' and at 40000 otherwise. The column 6 and column 7 paths
                                        ' below must use the same year bands.
                                        Case "Deduction under section 80D"

                                            Select Case gCurrentFinyear
                                                ' For example, in 2019 an entry of 120000 gives
                                                ' 100000, while 90000 is copied unchanged.
                                                Case Is >= 2018
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 100000 Then  'update for AY 2017-18 from 1 April 2016
                                                        rgvNew.CurrentRow.Cells(6).Value = 100000
                                                        rgvNew.CurrentRow.Cells(7).Value = 100000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                        rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value
                                                    End If
                                                ' Only the exact years 2015, 2016 and 2017 match
                                                ' here. Every year below 2015 falls to the 40000 cap
                                                ' in Case Else.
                                                Case 2015, 2016, 2017
                                                    ' For example, in 2016 an entry of 75000 gives
                                                    ' 60000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 60000 Then  'update for AY 2016-17 from 1 April 2015
                                                        rgvNew.CurrentRow.Cells(6).Value = 60000
                                                        rgvNew.CurrentRow.Cells(7).Value = 60000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                        rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value

                                                    End If
                                                Case Else
                                                    ' For example, in 2014 an entry of 50000 gives
                                                    ' 40000, and 35000 is copied.
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 40000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 40000
                                                        rgvNew.CurrentRow.Cells(7).Value = 40000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                        rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value

                                                    End If
                                            End Select

                                        ' 80DD has no year switch: the 100000 cap applies in every
                                        ' financial year.
                                        Case "Deduction under section 80DD"
                                            ' For example, 150000 gives 100000 in columns 6 and 7,
                                            ' and 80000 is copied.
                                            If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 100000 Then
                                                rgvNew.CurrentRow.Cells(6).Value = 100000
                                                rgvNew.CurrentRow.Cells(7).Value = 100000
                                            Else
                                                rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value

                                            End If
                                        ' 80GG caps at 60000 from 2016 and at 24000 in earlier
                                        ' years.
                                        Case "Deduction under section 80GG"
                                            Select Case gCurrentFinyear
                                                ' For example, 30000 is copied in full in 2016, but
                                                ' in 2015 the same entry gives 24000.
                                                Case Is >= 2016
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 60000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 60000
                                                        rgvNew.CurrentRow.Cells(7).Value = 60000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                        rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value
                                                    End If
                                                Case Else
                                                    If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 24000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 24000
                                                        rgvNew.CurrentRow.Cells(7).Value = 24000
                                                    Else
                                                        rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                        rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value
                                                    End If
                                            End Select
                                        ' Like 80DD, 80U uses a flat 100000 cap with no year
                                        ' check.
                                        Case "Deduction under section 80U"
                                            ' For example, 125000 gives 100000, and 90000 is
                                            ' copied unchanged.
                                            If CDbl(rgvNew.CurrentRow.Cells(5).Value) > 100000 Then
                                                rgvNew.CurrentRow.Cells(6).Value = 100000
                                                rgvNew.CurrentRow.Cells(7).Value = 100000
                                            Else
                                                rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                                rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value
                                            End If


                                        ' Any description not matched exactly above gets columns 6
                                        ' and 7 copied from column 5 uncapped. Option Compare Text
                                        ' makes the match case-insensitive, but extra spaces or
                                        ' different wording still fall here.
                                        Case Else
                                            ' Here too the raw cell object is copied, so columns 6
                                            ' and 7 mirror column 5 exactly until the rounding
                                            ' converts them.
                                            rgvNew.CurrentRow.Cells(6).Value = rgvNew.CurrentRow.Cells(5).Value
                                            rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(5).Value

                                    End Select
                                End If
                            End If
                        End If
                        ' Editing column 6 caps only column 6 against the same per-section,
                        ' per-year limits used for column 5. Here the amount is checked for DBNull
                        ' before the description.
                        If rgvNew.CurrentCell.ColumnIndex = 6 Then
                            ' A blank column 6 ends the handler before the copy into column 7 and
                            ' before the rounding.
                            If IsDBNull(rgvNew.CurrentRow.Cells(6).Value) Then
                                Exit Sub
                            Else
                                ' Unlike the column 5 path, a blank description is found only
                                ' after column 6 has passed its own blank check.
                                If IsDBNull(rgvNew.CurrentRow.Cells(3).Value) Then
                                    Exit Sub
                                Else
                                    ' Only column 6 is tested against the limits here. Column 5 is
                                    ' read only by the 80GGC and 80GGA branches.
                                    Select Case CStr(rgvNew.CurrentRow.Cells(3).Value)
                                        ' The EEA and EEB column 6 edits zero all three columns
                                        ' before 2019, matching the column 5 path.
                                        Case "Deduction under section 80EEA"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2019
                                                    ' For example, in 2019 typing 160000 into column 6
                                                    ' cuts it to 150000, and the copy after this Select
                                                    ' puts 150000 in column 7 too.
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 150000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 150000
                                                    End If
                                                Case Else
                                                    ' Before 2019 an edit to column 6 wipes the whole
                                                    ' row, including the amount the user entered in
                                                    ' column 5.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0
                                            End Select
                                        Case "Deduction under section 80EEB"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2019
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 150000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 150000
                                                    End If
                                                Case Else
                                                    ' As for 80EEA, an 80EEB column 6 edit before 2019
                                                    ' clears all three columns.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0
                                            End Select
                                        ' For 80TTB before 2018 this path has no branch, so
                                        ' nothing changes. The column 5 path zeroes all three
                                        ' columns for the same years.
                                        Case "Deduction under section 80TTB"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2018
                                                    ' For example, in 2018 typing 60000 gives 50000 in
                                                    ' column 6 and, through the copy below, in column 7.
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 50000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 50000
                                                    End If
                                            End Select
                                        Case "Deduction under section 80GGC"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2018
                                                    ' For 80GGC the typed column 6 value is discarded
                                                    ' and replaced by column 5 read through Val. Column
                                                    ' 6 can never differ from column 5 for this section.
                                                    If Val(rgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 0

                                                    Else
                                                        ' Column 6 gets Val's Double of column 5. Column 7
                                                        ' is then overwritten with it by the copy after this
                                                        ' Select.
                                                        rgvNew.CurrentRow.Cells(6).Value = Val(rgvNew.CurrentRow.Cells(5).Value)
                                                    End If
                                                Case Else
                                                    ' Before 2018 an 80GGC column 6 edit clears the
                                                    ' whole row, as the column 5 path does.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0
                                            End Select
                                        ' 80GGA follows the same rule as 80GGC: column 6 always
                                        ' takes its value from column 5, from 2012 on.
                                        Case "Deduction under section 80GGA"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    If Val(rgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 0

                                                    Else
                                                        ' Here too column 7 ends up equal to column 5
                                                        ' through the copy that follows.
                                                        rgvNew.CurrentRow.Cells(6).Value = Val(rgvNew.CurrentRow.Cells(5).Value)
                                                    End If
                                                Case Else
                                                    ' 80GGA edits before 2012 clear all three columns.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0
                                            End Select
                                        ' For 80EE before 2013 this path has no branch, so the
                                        ' value is left as typed. Editing column 5 for those years
                                        ' zeroes all three columns.
                                        Case "Deduction under section 80EE"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2016
                                                    ' For example, in 2016 typing 55000 into column 6
                                                    ' gives 50000.
                                                    If Val(rgvNew.CurrentRow.Cells(6).Value) > 50000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 50000
                                                    End If

                                                ' Reached only for 2013 to 2015. Typing 120000 in
                                                ' 2014 gives 100000.
                                                Case Is >= 2013
                                                    If Val(rgvNew.CurrentRow.Cells(6).Value) > 100000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 100000
                                                    End If
                                            End Select
                                        Case "Deduction under section 80DDB"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    If Val(rgvNew.CurrentRow.Cells(6).Value) = 0 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 0
                                                    End If
                                            End Select
                                        Case "Deduction under section 80CCG"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    ' Column 6 and column 7 edits for 80CCG are only
                                                    ' capped at 25000 and are not halved. A value typed
                                                    ' directly there therefore stays as entered, up to
                                                    ' the cap.
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 25000 Then
                                                        ' For example, typing 30000 into column 6 gives
                                                        ' 25000, even if column 5 holds only 10000.
                                                        rgvNew.CurrentRow.Cells(6).Value = 25000
                                                    End If
                                            End Select

                                        Case "Deduction under section 80TTA"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    ' For example, typing 12000 into column 6 gives
                                                    ' 10000 in columns 6 and 7.
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 10000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 10000
                                                    End If
                                            End Select
                                        Case "Deduction under section 80CCF"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    ' From 2012, any nonzero 80CCF value in column 6 is
                                                    ' forced to 0. Before 2012 it is capped at 20000.
                                                    If Val(rgvNew.CurrentRow.Cells(6).Value) <> 0 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 0
                                                    End If
                                                Case Else
                                                    ' Before 2012, typing 22000 gives 20000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 20000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 20000
                                                    End If
                                            End Select

                                        ' These 80D bands must match the column 5 path at 225, or
                                        ' a value accepted there would be cut here.
                                        Case "Deduction under section 80D"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2018
                                                    ' For example, in 2020 typing 110000 into column 6
                                                    ' gives 100000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 100000 Then  'update for AY 2017-18 from 1 April 2016
                                                        rgvNew.CurrentRow.Cells(6).Value = 100000
                                                    End If
                                                Case 2015, 2016, 2017
                                                    ' For example, in 2015 typing 65000 gives 60000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 60000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 60000
                                                    End If
                                                Case Else
                                                    ' For example, in 2014 typing 45000 gives 40000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 40000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 40000
                                                    End If
                                            End Select

                                        Case "Deduction under section 80DD"
                                            ' 80DD is capped at 100000 in column 6 for every year,
                                            ' matching the column 5 path.
                                            If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 100000 Then
                                                rgvNew.CurrentRow.Cells(6).Value = 100000
                                            End If
                                        Case "Deduction under section 80GG"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2016
                                                    ' For example, in 2017 typing 70000 gives 60000, and
                                                    ' in 2015 typing 30000 gives 24000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 60000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 60000
                                                    End If
                                                Case Else
                                                    If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 24000 Then
                                                        rgvNew.CurrentRow.Cells(6).Value = 24000
                                                    End If
                                            End Select
                                        Case "Deduction under section 80U"
                                            ' Like 80DD, 80U caps column 6 at 100000 with no year
                                            ' check.
                                            If CDbl(rgvNew.CurrentRow.Cells(6).Value) > 100000 Then
                                                rgvNew.CurrentRow.Cells(6).Value = 100000
                                            End If
                                    End Select
                                End If
                            End If
                            ' This copy runs for every description, including ones not listed
                            ' above. Editing column 6 therefore always overwrites column 7. It is
                            ' skipped only when an Exit Sub above leaves early.
                            rgvNew.CurrentRow.Cells(7).Value = rgvNew.CurrentRow.Cells(6).Value
                        End If
                        ' Column 7 edits cap only column 7 and leave column 6 alone. The
                        ' exceptions are the cases that zero all three columns, and 80GGC and
                        ' 80GGA, which take column 7 from column 5.
                        If rgvNew.CurrentCell.ColumnIndex = 7 Then
                            ' The column 7 path checks the description first and the amount
                            ' second, in the same order as the column 5 path.
                            If IsDBNull(rgvNew.CurrentRow.Cells(3).Value) Then
                                Exit Sub
                            Else
                                ' A blank column 7 ends the handler without any rounding of the
                                ' row.
                                If IsDBNull(rgvNew.CurrentRow.Cells(7).Value) Then
                                    Exit Sub
                                Else
                                    ' Column 6 is left alone here, so after a column 7 edit the
                                    ' two derived columns can differ.
                                    Select Case CStr(rgvNew.CurrentRow.Cells(3).Value)
                                        Case "Deduction under section 80EEA"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2019
                                                    ' For example, in 2020 typing 200000 into column 7
                                                    ' gives 150000, while column 6 keeps its value.
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 150000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 150000
                                                    End If
                                                Case Else
                                                    ' Before 2019 a column 7 edit clears all three
                                                    ' columns, as the other two paths do.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        Case "Deduction under section 80EEB"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2019
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 150000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 150000
                                                    End If
                                                Case Else
                                                    ' Pre-2019 80EEB edits to column 7 clear the whole
                                                    ' row.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0

                                            End Select
                                        Case "Deduction under section 80TTB"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2018
                                                    ' For example, in 2019 typing 55000 into column 7
                                                    ' gives 50000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 50000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 50000
                                                    End If
                                            End Select
                                        ' As in the column 6 path, 80GGC and 80GGA set column 7
                                        ' from column 5 and ignore what was typed.
                                        Case "Deduction under section 80GGC"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2018
                                                    If Val(rgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 0

                                                    Else
                                                        ' Column 7 is set to column 5 read through Val, so
                                                        ' whatever was typed into column 7 is replaced.
                                                        rgvNew.CurrentRow.Cells(7).Value = Val(rgvNew.CurrentRow.Cells(5).Value)
                                                    End If
                                                Case Else
                                                    ' Before 2018 an 80GGC column 7 edit clears all
                                                    ' three columns.
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0
                                            End Select
                                        Case "Deduction under section 80GGA"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    If Val(rgvNew.CurrentRow.Cells(5).Value) = 0 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 0

                                                    Else
                                                        ' The same replacement by column 5 applies to 80GGA
                                                        ' from 2012.
                                                        rgvNew.CurrentRow.Cells(7).Value = Val(rgvNew.CurrentRow.Cells(5).Value)
                                                    End If
                                                Case Else
                                                    rgvNew.CurrentRow.Cells(5).Value = 0
                                                    rgvNew.CurrentRow.Cells(6).Value = 0
                                                    rgvNew.CurrentRow.Cells(7).Value = 0
                                            End Select
                                        Case "Deduction under section 80EE"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2016
                                                    ' For example, in 2017 typing 60000 into column 7
                                                    ' gives 50000.
                                                    If Val(rgvNew.CurrentRow.Cells(7).Value) > 50000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 50000
                                                    End If

                                                ' Only 2013 to 2015 reach this band, where column 7
                                                ' caps at 100000.
                                                Case Is >= 2013
                                                    If Val(rgvNew.CurrentRow.Cells(7).Value) > 100000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 100000
                                                    End If
                                            End Select
                                        Case "Deduction under section 80DDB"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    If Val(rgvNew.CurrentRow.Cells(7).Value) = 0 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 0
                                                    End If
                                            End Select
                                        Case "Deduction under section 80CCG"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    ' As in column 6, a direct entry is capped at 25000
                                                    ' and not halved.
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 25000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 25000
                                                    End If
                                            End Select

                                        Case "Deduction under section 80TTA"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    ' For example, typing 15000 into column 7 gives
                                                    ' 10000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 10000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 10000
                                                    End If
                                            End Select
                                        Case "Deduction under section 80CCF"
                                            Select Case gCurrentFinyear
                                                Case Is >= 2012
                                                    ' From 2012 any nonzero 80CCF value in column 7
                                                    ' becomes 0, matching the column 5 path, which
                                                    ' clears it.
                                                    If Val(rgvNew.CurrentRow.Cells(7).Value) <> 0 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 0
                                                    End If
                                                Case Else
                                                    ' Before 2012, typing 30000 into column 7 gives
                                                    ' 20000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 20000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 20000
                                                    End If
                                            End Select

                                        ' Same 80D bands as the column 5 and column 6 paths.
                                        Case "Deduction under section 80D"
                                            Select Case gCurrentFinyear

                                                Case Is >= 2018
                                                    ' For example, in 2021 typing 150000 into column 7
                                                    ' gives 100000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 100000 Then 'update for AY 2017-18 from 1 April 2016
                                                        rgvNew.CurrentRow.Cells(7).Value = 100000
                                                    End If
                                                Case 2015, 2016, 2017
                                                    ' For example, in 2017 typing 70000 gives 60000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 60000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 60000
                                                    End If
                                                Case Else
                                                    ' For years before 2015, typing 50000 gives 40000.
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 40000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 40000
                                                    End If

                                            End Select
                                        Case "Deduction under section 80DD"
                                            ' For example, typing 120000 into column 7 gives
                                            ' 100000 for any year.
                                            If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 100000 Then
                                                rgvNew.CurrentRow.Cells(7).Value = 100000
                                            End If

                                        Case "Deduction under section 80GG"
                                            Select Case gCurrentFinyear
                                                ' For example, in 2016 typing 65000 gives 60000, and
                                                ' before 2016 typing 25000 gives 24000.
                                                Case Is >= 2016
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 60000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 60000
                                                    End If
                                                Case Else
                                                    If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 24000 Then
                                                        rgvNew.CurrentRow.Cells(7).Value = 24000
                                                    End If
                                            End Select
                                        Case "Deduction under section 80U"
                                            ' For example, typing 110000 into column 7 gives
                                            ' 100000 for any year.
                                            If CDbl(rgvNew.CurrentRow.Cells(7).Value) > 100000 Then
                                                rgvNew.CurrentRow.Cells(7).Value = 100000
                                            End If


                                    End Select
                                End If
                            End If

                        End If
            End Select

            ' Rounding runs after the caps on all three amount columns, whichever column was
            ' edited, and it also rewrites the entered amount in column 5. Math.Round defaults to
            ' round-half-to-even, so with whole rupees 12500.5 becomes 12500 and 12501.5 becomes
            ' 12502. An early Exit Sub above skips this step entirely.
            If roundoffsalflag = True Then
                ' Whole-rupee mode; the caps above are all whole numbers, so rounding never lifts
                ' a capped value past its limit.
                If Not IsDBNull(rgvNew.CurrentRow.Cells(5).Value) Then rgvNew.CurrentRow.Cells(5).Value = Math.Round(CDbl(rgvNew.CurrentRow.Cells(5).Value), 0)
                ' A cell holding Nothing passes the DBNull test, CDbl reads it as 0, and it is
                ' written back as 0.
                If Not IsDBNull(rgvNew.CurrentRow.Cells(6).Value) Then rgvNew.CurrentRow.Cells(6).Value = Math.Round(CDbl(rgvNew.CurrentRow.Cells(6).Value), 0)
                ' Column 7 is rounded after column 6. After a column 6 edit, which was copied into
                ' column 7, both end with the same rounded figure.
                If Not IsDBNull(rgvNew.CurrentRow.Cells(7).Value) Then rgvNew.CurrentRow.Cells(7).Value = Math.Round(CDbl(rgvNew.CurrentRow.Cells(7).Value), 0)
            Else
                ' Two-decimal mode keeps paise; a halved 80CCG amount such as 10000.5 survives
                ' unchanged here.
                If Not IsDBNull(rgvNew.CurrentRow.Cells(5).Value) Then rgvNew.CurrentRow.Cells(5).Value = Math.Round(CDbl(rgvNew.CurrentRow.Cells(5).Value), 2)
                ' For example, 12345.678 becomes 12345.68 in column 6.
                If Not IsDBNull(rgvNew.CurrentRow.Cells(6).Value) Then rgvNew.CurrentRow.Cells(6).Value = Math.Round(CDbl(rgvNew.CurrentRow.Cells(6).Value), 2)
                ' Column 7 is rounded the same way, so 9999.994 becomes 9999.99.
                If Not IsDBNull(rgvNew.CurrentRow.Cells(7).Value) Then rgvNew.CurrentRow.Cells(7).Value = Math.Round(CDbl(rgvNew.CurrentRow.Cells(7).Value), 2)
            End If

        Catch ex As Exception
            ' Any exception, including a CDbl of non-numeric text during rounding, is
            ' shown under the product name. Cell values already written before the failure are
            ' kept, not reverted.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

#End Region
End Class
