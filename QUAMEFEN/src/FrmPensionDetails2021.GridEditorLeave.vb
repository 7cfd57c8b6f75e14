' Recomputes the allowed amounts in the current row of one of three deduction or allowance grids
' when a grid cell's text editor is left. The form-level string dgvedit picks the grid and
' CurrentCell picks the edited column. The rule comes from the deduction name in column 3, read
' together with the shared gCurrentFinyear year. Editing column 5 rebuilds columns 6 and 7 from it
' under per-deduction, per-year caps; editing column 6 caps it and mirrors it into 7; editing
' column 7 caps only 7. Every path that does not exit early ends by rounding columns 5 to 7, and
' any exception is shown as a message instead of being raised. Option Compare Text makes every
' string Select Case below, on grid, column and deduction names, ignore letter case.
Option Compare Text

Imports System.Data.SqlClient
Imports QUAMEFEN.ExcelAutomation
Imports DigitalSignature
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization


Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Reads three form-level values set elsewhere: dgvedit picks the grid, gCurrentFinyear picks
    ''' the year rules and roundoffsalflag picks the rounding precision. Cells are addressed by
    ''' index, so the rules only line up when column 3 holds the deduction name and columns 5, 6 and
    ''' 7 hold the amounts. A DBNull in a cell that a branch reads ends the method before any
    ''' rounding.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The new grid is only a placeholder: a dgvedit value matching none of the three names
            ' leaves it in place, and the rules below then run against that empty grid instead of
            ' any of the three.
            Dim DgvViaT As New Telerik.WinControls.UI.RadGridView
            ' Under Option Compare Text the grid names match regardless of case, so a value of
            ' "dgvallowances" also selects DGVAllowances.
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    DgvViaT = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    DgvViaT = DgvChapterVIA80C
                Case "DGVAllowances"
                    DgvViaT = DGVAllowances
            End Select

            Dim EditorTextbox As Telerik.WinControls.UI.RadTextBoxEditorElement
            ' Assigning the Object sender requires a RadTextBoxEditorElement; any other sender
            ' type raises a cast error that lands in the Catch. Only its Text is used, and only
            ' for the length checks of the two text column groups.
            EditorTextbox = sender


            ' Description or section text over its length limit leaves only this column Select by
            ' Exit Select, so such an entry still reaches the rounding at the end.
            Select Case DgvViaT.Columns(DgvViaT.CurrentCell.ColumnIndex).Name
                ' When the text is within its limit (49 characters or fewer here, 6 for Section),
                ' these Cases also change nothing, so editing a text column never alters any grid
                ' value except through the rounding of columns 5 to 7.
                Case "AllDesc", "Description"
                    If EditorTextbox.Text.Length > 49 Then
                        Exit Select
                    End If
                Case "Section"
                    If EditorTextbox.Text.Length > 6 Then
                        Exit Select
                    End If
                ' Every other column name lands here and is handled only if its index is 5, 6 or
                ' 7; an edit in any other column, such as 3, goes straight to the rounding. The
                ' three index blocks are separate Ifs, but only one of them can match the current
                ' index.
                Case Else
                        ' Editing the entered amount in column 5 rebuilds both derived columns
                        ' from it, so any earlier hand edit made in column 6 or 7 is overwritten.
                        If DgvViaT.CurrentCell.ColumnIndex = 5 Then

                            ' A DBNull name or amount exits the whole method, so the rounding at
                            ' the end is skipped for this row too. Only DBNull is tested; a
                            ' Nothing name compares as an empty string, matches no listed
                            ' deduction and falls to the uncapped Case Else copy.
                            If IsDBNull(DgvViaT.CurrentRow.Cells(3).Value) Then Exit Sub
                            If IsDBNull(DgvViaT.CurrentRow.Cells(5).Value) Then Exit Sub

                            ' The name must equal one of these strings in full, ignoring case
                            ' only, so "80D", "80DD" and "80DDB" are separate entries, and a name
                            ' with extra spaces or different wording falls to the uncapped Case
                            ' Else.
                            Select Case CStr(DgvViaT.CurrentRow.Cells(3).Value)
                                Case "Deduction under section 80EEA"
                                    ' Years are compared as numbers, so Case Is >= 2019 covers
                                    ' 2019 and every later year; for 2019 an entry of 200000 gives
                                    ' 150000 in columns 6 and 7, and 90000 gives 90000 in both.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 150000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 150000
                                                DgvViaT.CurrentRow.Cells(7).Value = 150000
                                            Else
                                                ' The cell value is copied as it stands, not
                                                ' converted, so a text entry stays text in columns 6
                                                ' and 7 until the rounding at the end stores it back
                                                ' as a number.
                                                DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                                DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                            End If
                                        ' For earlier years the deduction is not allowed at all,
                                        ' so even the amount just entered in column 5 is reset to
                                        ' 0, along with both derived columns.
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select
                                ' Same cap, year and zeroing rules as the previous deduction:
                                ' 150000 from 2019 on, all three columns cleared for earlier
                                ' years.
                                Case "Deduction under section 80EEB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 150000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 150000
                                                DgvViaT.CurrentRow.Cells(7).Value = 150000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                                DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80TTB"

                                    Select Case gCurrentFinyear
                                        ' Cap of 50000 from 2018 on; an entry of 65000 for 2018
                                        ' gives 50000 in columns 6 and 7, while any year before
                                        ' 2018 zeroes all three amounts of the row.
                                        Case Is >= 2018
                                            ' CDbl throws on text that is not a number, so a
                                            ' non-numeric entry here ends in the Catch message
                                            ' before either derived column is written.
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 50000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 50000
                                                DgvViaT.CurrentRow.Cells(7).Value = 50000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                                DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80GGC"

                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' Val is used instead of CDbl here; it reads only the
                                            ' leading numeric part and does not throw, so
                                            ' "5000abc" yields 5000 and a non-numeric entry yields
                                            ' 0. The amount is passed on with no upper cap.
                                            If Val(DgvViaT.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 0
                                                DgvViaT.CurrentRow.Cells(7).Value = 0
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = Val(DgvViaT.CurrentRow.Cells(5).Value)
                                                DgvViaT.CurrentRow.Cells(7).Value = Val(DgvViaT.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select

                                ' Handled like the previous deduction, but the deduction is
                                ' allowed from 2012 onward instead of from 2018.
                                Case "Deduction under section 80GGA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If Val(DgvViaT.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 0
                                                DgvViaT.CurrentRow.Cells(7).Value = 0
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = Val(DgvViaT.CurrentRow.Cells(5).Value)
                                                DgvViaT.CurrentRow.Cells(7).Value = Val(DgvViaT.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select

                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        ' Case order matters: 2016 and later are tested first for
                                        ' the 50000 cap, so only 2013 to 2015 reach the 100000 cap
                                        ' below. For 2014, 120000 gives 100000; for 2017, 120000
                                        ' gives 50000; years before 2013 zero the row.
                                        Case Is >= 2016
                                            ' The test reads the amount with Val but the copy uses
                                            ' CDbl, so the copy needs column 5 to hold a value
                                            ' that CDbl can convert.
                                            If Val(DgvViaT.CurrentRow.Cells(5).Value) > 50000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 50000
                                                DgvViaT.CurrentRow.Cells(7).Value = 50000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = CDbl(DgvViaT.CurrentRow.Cells(5).Value)
                                                DgvViaT.CurrentRow.Cells(7).Value = CDbl(DgvViaT.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Is >= 2013
                                            If Val(DgvViaT.CurrentRow.Cells(5).Value) > 100000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 100000
                                                DgvViaT.CurrentRow.Cells(7).Value = 100000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = CDbl(DgvViaT.CurrentRow.Cells(5).Value)
                                                DgvViaT.CurrentRow.Cells(7).Value = CDbl(DgvViaT.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select

                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        ' No cap from 2012 on: a zero or non-numeric entry gives 0
                                        ' in both derived columns, and anything else is copied as
                                        ' a number.
                                        Case Is >= 2012
                                            If Val(DgvViaT.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 0
                                                DgvViaT.CurrentRow.Cells(7).Value = 0
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = CDbl(DgvViaT.CurrentRow.Cells(5).Value)
                                                DgvViaT.CurrentRow.Cells(7).Value = CDbl(DgvViaT.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select

                                Case "Deduction under section 80CCG"
                                    ' Up to 50000, half the claim is used; above 50000, a flat
                                    ' 25000. A claim of 20000 gives 10000, and 60000 gives 25000.
                                    ' A claim of 12345 gives 6172.5, which the rupee rounding at
                                    ' the end turns into 6172.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' A claim of exactly 50000 takes the halving path and
                                            ' gives 25000, the same as the flat amount paid above
                                            ' it.
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 50000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 25000
                                                DgvViaT.CurrentRow.Cells(7).Value = 25000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = CDbl(DgvViaT.CurrentRow.Cells(5).Value) / 2
                                                DgvViaT.CurrentRow.Cells(7).Value = CDbl(DgvViaT.CurrentRow.Cells(5).Value) / 2
                                            End If
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select

                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear
                                        ' From 2012 the cap is 10000: an entry of 12500 gives
                                        ' 10000, and 8000 gives 8000.
                                        Case Is >= 2012
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 10000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 10000
                                                DgvViaT.CurrentRow.Cells(7).Value = 10000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                                DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select

                                Case "Deduction under section 80CCF"

                                    Select Case gCurrentFinyear
                                        ' The rule runs the other way for this deduction: from
                                        ' 2012 on, columns 6 and 7 are set to 0 while the entered
                                        ' amount in column 5 is kept, and only earlier years use
                                        ' the 20000 cap.
                                        Case Is >= 2012
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                        Case Else
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 20000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 20000
                                                DgvViaT.CurrentRow.Cells(7).Value = 20000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                                DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                            End If
                                    End Select
                                Case "Deduction under section 80D"
                                    Select Case gCurrentFinyear
                                        ' Three year bands with separate caps: 100000 from 2018,
                                        ' 60000 for 2015 to 2017, and 40000 for every other year.
                                        ' For 2016, an entry of 75000 gives 60000.
                                        Case Is >= 2018
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 100000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 100000
                                                DgvViaT.CurrentRow.Cells(7).Value = 100000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                                DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                            End If
                                        ' Only 2015, 2016 and 2017 match this list; 2014 and
                                        ' earlier years fall to the 40000 Case Else.
                                        Case 2015, 2016, 2017
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 60000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 60000
                                                DgvViaT.CurrentRow.Cells(7).Value = 60000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                                DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 40000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 40000
                                                DgvViaT.CurrentRow.Cells(7).Value = 40000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                                DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                            End If
                                    End Select
                                ' No year check for this deduction: the 100000 cap applies in
                                ' every year, so an entry of 120000 always gives 100000.
                                Case "Deduction under section 80DD"
                                    If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 100000 Then
                                        DgvViaT.CurrentRow.Cells(6).Value = 100000
                                        DgvViaT.CurrentRow.Cells(7).Value = 100000
                                    Else
                                        DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                        DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                    End If
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        ' Cap of 60000 from 2016 on and 24000 for earlier years;
                                        ' for 2015 an entry of 30000 gives 24000.
                                        Case Is >= 2016
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 60000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 60000
                                                DgvViaT.CurrentRow.Cells(7).Value = 60000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                                DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 24000 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 24000
                                                DgvViaT.CurrentRow.Cells(7).Value = 24000
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                                DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                            End If
                                    End Select
                                ' Like 80DD, a 100000 cap that does not depend on the year.
                                Case "Deduction under section 80U"
                                    If CDbl(DgvViaT.CurrentRow.Cells(5).Value) > 100000 Then
                                        DgvViaT.CurrentRow.Cells(6).Value = 100000
                                        DgvViaT.CurrentRow.Cells(7).Value = 100000
                                    Else
                                        DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                        DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value
                                    End If
                                ' Any other name, including a blank or an unlisted deduction,
                                ' copies the entered amount into both derived columns with no cap.
                                Case Else
                                    DgvViaT.CurrentRow.Cells(6).Value = DgvViaT.CurrentRow.Cells(5).Value
                                    DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(5).Value

                            End Select
                        End If

                        ' Editing column 6 directly caps that value by the same deduction and year
                        ' rules as the column 5 path, then mirrors it into column 7. Column 5 is
                        ' left as entered, except where a rule zeroes the whole row.
                        If DgvViaT.CurrentCell.ColumnIndex = 6 Then
                            If IsDBNull(DgvViaT.CurrentRow.Cells(6).Value) Then Exit Sub
                            If IsDBNull(DgvViaT.CurrentRow.Cells(3).Value) Then Exit Sub

                            Select Case CStr(DgvViaT.CurrentRow.Cells(3).Value)
                                Case "Deduction under section 80EEA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            ' Only column 6 is capped here; the copy to column 7
                                            ' after this Select carries the capped value, so
                                            ' 200000 typed into column 6 for 2020 leaves 150000 in
                                            ' both.
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 150000 Then DgvViaT.CurrentRow.Cells(6).Value = 150000
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80EEB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 150000 Then DgvViaT.CurrentRow.Cells(6).Value = 150000
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80TTB"
                                    Select Case gCurrentFinyear
                                        ' Only 2018 and later are handled. Before 2018, a column 6
                                        ' edit is kept uncapped and copied to column 7, whereas
                                        ' the column 5 path zeroes the row for those years.
                                        Case Is >= 2018
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 50000 Then DgvViaT.CurrentRow.Cells(6).Value = 50000
                                    End Select
                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        ' For this deduction and the next, the typed column 6
                                        ' value is discarded and rebuilt from column 5 through
                                        ' Val. A hand edit of column 6 therefore reverts to the
                                        ' entered amount, or to 0 when that amount is zero or not
                                        ' numeric.
                                        Case Is >= 2018
                                            If Val(DgvViaT.CurrentRow.Cells(5).Value) = 0 Then DgvViaT.CurrentRow.Cells(6).Value = 0 Else DgvViaT.CurrentRow.Cells(6).Value = Val(DgvViaT.CurrentRow.Cells(5).Value)
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select

                                Case "Deduction under section 80GGA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If Val(DgvViaT.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvViaT.CurrentRow.Cells(6).Value = 0
                                            Else
                                                DgvViaT.CurrentRow.Cells(6).Value = Val(DgvViaT.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select

                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        ' The Cases are in the same order as on the column 5 path:
                                        ' 50000 from 2016, 100000 for 2013 to 2015. There is no
                                        ' branch for earlier years, so a column 6 edit for them
                                        ' stays uncapped.
                                        Case Is >= 2016
                                            If Val(DgvViaT.CurrentRow.Cells(6).Value) > 50000 Then DgvViaT.CurrentRow.Cells(6).Value = 50000
                                        Case Is >= 2013
                                            If Val(DgvViaT.CurrentRow.Cells(6).Value) > 100000 Then DgvViaT.CurrentRow.Cells(6).Value = 100000

                                    End Select
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' Writing 0 when Val already reads 0 replaces blank or
                                            ' non-numeric text with the number 0, so the copy to
                                            ' column 7 and the rounding see a number; any other
                                            ' value is kept uncapped.
                                            If Val(DgvViaT.CurrentRow.Cells(6).Value) = 0 Then DgvViaT.CurrentRow.Cells(6).Value = 0
                                        Case Else

                                    End Select
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' From 2012 a column 6 edit is capped at the flat
                                            ' 25000 instead of being halved, so 40000 typed here
                                            ' stays 40000, while a column 5 entry of 40000 gives
                                            ' 20000.
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 25000 Then DgvViaT.CurrentRow.Cells(6).Value = 25000
                                        Case Else

                                    End Select
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 10000 Then DgvViaT.CurrentRow.Cells(6).Value = 10000
                                        Case Else

                                    End Select
                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' From 2012 on, any nonzero column 6 entry is forced
                                            ' back to 0, matching the column 5 path; earlier years
                                            ' cap at 20000.
                                            If Val(DgvViaT.CurrentRow.Cells(6).Value) <> 0 Then DgvViaT.CurrentRow.Cells(6).Value = 0
                                        Case Else
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 20000 Then DgvViaT.CurrentRow.Cells(6).Value = 20000
                                    End Select
                                ' Same three bands as on the column 5 path: 100000 from 2018,
                                ' 60000 for 2015 to 2017, and 40000 otherwise.
                                Case "Deduction under section 80D"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 100000 Then DgvViaT.CurrentRow.Cells(6).Value = 100000
                                        Case 2015, 2016, 2017
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 60000 Then DgvViaT.CurrentRow.Cells(6).Value = 60000
                                        Case Else
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 40000 Then DgvViaT.CurrentRow.Cells(6).Value = 40000
                                    End Select
                                Case "Deduction under section 80DD"
                                    If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 100000 Then DgvViaT.CurrentRow.Cells(6).Value = 100000
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 60000 Then DgvViaT.CurrentRow.Cells(6).Value = 60000
                                        Case Else
                                            If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 24000 Then DgvViaT.CurrentRow.Cells(6).Value = 24000
                                    End Select
                                Case "Deduction under section 80U"
                                    If CDbl(DgvViaT.CurrentRow.Cells(6).Value) > 100000 Then DgvViaT.CurrentRow.Cells(6).Value = 100000
                            End Select

                            ' Column 7 follows the capped column 6 for every deduction, including
                            ' names with no rule above; where a rule zeroed the row, this copy
                            ' keeps column 7 at 0.
                            DgvViaT.CurrentRow.Cells(7).Value = DgvViaT.CurrentRow.Cells(6).Value
                        End If

                        ' Editing column 7 caps only that column and never writes column 6, so
                        ' columns 6 and 7 can differ after this path; a later edit of column 5 or
                        ' 6 overwrites column 7 again.
                        If DgvViaT.CurrentCell.ColumnIndex = 7 Then
                            If IsDBNull(DgvViaT.CurrentRow.Cells(3).Value) Then Exit Sub
                            If IsDBNull(DgvViaT.CurrentRow.Cells(7).Value) Then Exit Sub
                            Select Case CStr(DgvViaT.CurrentRow.Cells(3).Value)
                                Case "Deduction under section 80EEA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            ' For 2019, a column 7 entry of 180000 becomes 150000
                                            ' while column 6 keeps its own value.
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 150000 Then DgvViaT.CurrentRow.Cells(7).Value = 150000
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80EEB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 150000 Then DgvViaT.CurrentRow.Cells(7).Value = 150000
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80TTB"
                                    Select Case gCurrentFinyear
                                        ' Before 2018 nothing is capped for a column 7 edit, while
                                        ' the column 5 path zeroes the row for those years.
                                        Case Is >= 2018
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 50000 Then DgvViaT.CurrentRow.Cells(7).Value = 50000
                                    End Select
                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' As on the column 6 path, these two deductions ignore
                                            ' the typed column 7 value and refill it from column 5
                                            ' through Val.
                                            If Val(DgvViaT.CurrentRow.Cells(5).Value) = 0 Then DgvViaT.CurrentRow.Cells(7).Value = 0 Else DgvViaT.CurrentRow.Cells(7).Value = Val(DgvViaT.CurrentRow.Cells(5).Value)
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select

                                Case "Deduction under section 80GGA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If Val(DgvViaT.CurrentRow.Cells(5).Value) = 0 Then
                                                DgvViaT.CurrentRow.Cells(7).Value = 0
                                            Else
                                                DgvViaT.CurrentRow.Cells(7).Value = Val(DgvViaT.CurrentRow.Cells(5).Value)
                                            End If
                                        Case Else
                                            DgvViaT.CurrentRow.Cells(5).Value = 0
                                            DgvViaT.CurrentRow.Cells(6).Value = 0
                                            DgvViaT.CurrentRow.Cells(7).Value = 0
                                    End Select

                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        ' Years before 2013 have no branch here, so a column 7
                                        ' edit for them keeps its uncapped value.
                                        Case Is >= 2016
                                            If Val(DgvViaT.CurrentRow.Cells(7).Value) > 50000 Then DgvViaT.CurrentRow.Cells(7).Value = 50000
                                        Case Is >= 2013
                                            If Val(DgvViaT.CurrentRow.Cells(7).Value) > 100000 Then DgvViaT.CurrentRow.Cells(7).Value = 100000
                                    End Select
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If Val(DgvViaT.CurrentRow.Cells(7).Value) = 0 Then DgvViaT.CurrentRow.Cells(7).Value = 0
                                        Case Else

                                    End Select
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 25000 Then DgvViaT.CurrentRow.Cells(7).Value = 25000
                                        Case Else

                                    End Select
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 10000 Then DgvViaT.CurrentRow.Cells(7).Value = 10000
                                        Case Else

                                    End Select
                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2012
                                            ' From 2012 a nonzero column 7 entry reverts to 0;
                                            ' earlier years cap at 20000.
                                            If Val(DgvViaT.CurrentRow.Cells(7).Value) <> 0 Then DgvViaT.CurrentRow.Cells(7).Value = 0
                                        Case Else
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 20000 Then DgvViaT.CurrentRow.Cells(7).Value = 20000
                                    End Select
                                Case "Deduction under section 80D"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 100000 Then DgvViaT.CurrentRow.Cells(7).Value = 100000
                                        Case 2015, 2016, 2017
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 60000 Then DgvViaT.CurrentRow.Cells(7).Value = 60000
                                        Case Else
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 40000 Then DgvViaT.CurrentRow.Cells(7).Value = 40000
                                    End Select
                                Case "Deduction under section 80DD"
                                    If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 100000 Then DgvViaT.CurrentRow.Cells(7).Value = 100000
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2016
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 60000 Then DgvViaT.CurrentRow.Cells(7).Value = 60000
                                        Case Else
                                            If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 24000 Then DgvViaT.CurrentRow.Cells(7).Value = 24000
                                    End Select
                                Case "Deduction under section 80U"
                                    If CDbl(DgvViaT.CurrentRow.Cells(7).Value) > 100000 Then DgvViaT.CurrentRow.Cells(7).Value = 100000
                            End Select
                        End If

            End Select
            ' roundoffsalflag chooses whole units or two decimals for all three amount columns,
            ' whichever column was edited. Math.Round rounds halves to the even neighbour by
            ' default, so with whole units 2.5 becomes 2 and 3.5 becomes 4.
            If roundoffsalflag Then
                ' A DBNull cell is left as is; non-numeric text makes CDbl throw into the Catch message.
                ' Cells already rounded keep their new values.
                If Not IsDBNull(DgvViaT.CurrentRow.Cells(5).Value) Then DgvViaT.CurrentRow.Cells(5).Value = Math.Round(CDbl(DgvViaT.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(DgvViaT.CurrentRow.Cells(6).Value) Then DgvViaT.CurrentRow.Cells(6).Value = Math.Round(CDbl(DgvViaT.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(DgvViaT.CurrentRow.Cells(7).Value) Then DgvViaT.CurrentRow.Cells(7).Value = Math.Round(CDbl(DgvViaT.CurrentRow.Cells(7).Value), 0)
            Else
                ' The same DBNull and conversion rules apply at two decimals, so a value such as
                ' 8000.456 is stored back as 8000.46.
                If Not IsDBNull(DgvViaT.CurrentRow.Cells(5).Value) Then DgvViaT.CurrentRow.Cells(5).Value = Math.Round(CDbl(DgvViaT.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(DgvViaT.CurrentRow.Cells(6).Value) Then DgvViaT.CurrentRow.Cells(6).Value = Math.Round(CDbl(DgvViaT.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(DgvViaT.CurrentRow.Cells(7).Value) Then DgvViaT.CurrentRow.Cells(7).Value = Math.Round(CDbl(DgvViaT.CurrentRow.Cells(7).Value), 2)

            End If
        Catch ex As Exception
            ' An exception from the cast, the column lookup, a CDbl conversion or a missing
            ' current row is shown with its message under sProdName instead of propagating; any
            ' cells written before the failure keep their new values.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class
