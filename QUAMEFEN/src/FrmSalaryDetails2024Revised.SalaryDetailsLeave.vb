' When the text editor of a cell in one of three deduction or allowance grids loses focus, the
' row's allowed amounts are reworked from the section name held in column 3 and the financial year
' held in gCurrentFinyear. The shared field dgvedit must already name the grid being edited,
' because it alone decides which grid's current row is read and written. An edit in column 5 sets
' columns 6 and 7 from it, each capped or zeroed by the section's rule for that year. An edit in
' column 6 re-caps it and copies it into column 7, and an edit in column 7 caps only that cell.
' Afterwards, columns 5 to 7 are rounded to whole units or to two decimals according to
' roundoffsalflag, and any error is reported through ShowMessage.
Option Compare Text

Imports System.Data.SqlClient
Imports DataAccessLayer
Imports GenricClass
Imports QUAMEFEN.DataAccessLayer.DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports QUAMEFEN.Global.Global
Imports QUAMEFEN.Global
Imports QUAMEFEN.FrmEmployeeDetailsNew

Partial Public Class FrmSalaryDetails2024Revised
    Inherits RadForm

    ''' <summary>
    ''' The method has no Handles clause, so it runs only for editors it is attached to at run time.
    ''' The sender is expected to be the editor element of the cell that is losing focus, with the
    ''' grid's current cell still pointing at that cell.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(sender As Object, e As EventArgs)
        Try
            ' When dgvedit holds a name other than the three below, including grids the key-press
            ' handler accepts such as DgvLandLord, DgvLender or DgvSuperannuation, dgv stays an
            ' unbound grid with no current cell. Reading its column index then throws, the Catch
            ' shows the message, and no cell is changed.
            Dim dgv As New RadGridView
            ' The grid picked here by the name in dgvedit is the one whose current row is read and
            ' written for the rest of the method.
            Select Case dgvedit
                ' The Others and 80C grids both reach the same section rules, so a section name
                ' found in either grid gets the same ceilings.
                Case "DgvChapterVIAOthers"
                    dgv = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    dgv = DgvChapterVIA80C
                Case "DGVAllowances"
                    dgv = DGVAllowances
            End Select
            ' The sender must be the grid's RadTextBoxEditorElement; any other type fails this
            ' conversion and reaches the Catch.
            Dim txtbox As RadTextBoxEditorElement = sender
            ' Text columns are told apart by name here, while the amount columns below are matched
            ' by index.
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                ' Matching is on the column's Name. Columns whose names carry a prefix, such as
                ' the Column-prefixed names set when the Chapter VI-A panels open, fall to Case
                ' Else, where only the indexes 5, 6 and 7 do anything. No cell is written in this
                ' branch, but the rounding of columns 5 to 7 after the Select still runs for the
                ' row.
                Case "AllDesc", "Description"
                    If txtbox.Text.Length > 49 Then
                    End If
                ' As with the description columns, leaving a Section cell changes no cell here.
                ' The row's amount columns are still rounded below, so an amount already in the
                ' row may change when the user leaves a text cell.
                Case "Section"
                    If txtbox.Text.Length > 6 Then
                    End If
                ' Every column that is not matched by name above lands here, including text
                ' columns in grids that use other names. If the current index is not 5, 6 or 7,
                ' nothing happens until the rounding step.
                Case Else
                    ' Columns 5, 6 and 7 are matched by index, and column 3 is read as the section
                    ' name, so every grid this handler serves must keep that layout. An edit in
                    ' column 5 recomputes both 6 and 7 from it. An edit in 6 or 7 only re-caps
                    ' that column, plus the copy into 7 after a column 6 edit.
                    If dgv.CurrentCell.ColumnIndex = 5 Then
                        ' Exit Sub here also skips the rounding at the end. Only DBNull stops the
                        ' check; a cell holding Nothing goes on, and CDbl treats it as 0.
                        If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then Exit Sub
                        ' A cleared amount in column 5 exits before anything is written, so
                        ' columns 6 and 7 keep whatever they held before, and the row is not
                        ' rounded.
                        If IsDBNull(dgv.CurrentRow.Cells(5).Value) Then Exit Sub
                        ' With Option Compare Text at the top of the file, these section names
                        ' match regardless of letter case.
                        Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                            ' For 80EEA, a year of 2018 or earlier zeroes all three amounts. A
                            ' year of 2019 or later copies the amount, with 150000 as the ceiling.
                            ' For example, 175000 gives 150000 in columns 6 and 7.
                            Case "Deduction under section 80EEA"
                                ' gCurrentFinyear is compared as a plain number against the first
                                ' year each section applies, so a section's rule changes only at
                                ' those year boundaries.
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' The test is strictly greater-than, so an amount of
                                        ' exactly 150000 is copied unchanged, while 150001 becomes
                                        ' 150000 in both columns 6 and 7.
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 150000 Then
                                            dgv.CurrentRow.Cells(6).Value = 150000
                                            dgv.CurrentRow.Cells(7).Value = 150000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If
                                    ' Before the first year the section applies, all three amounts
                                    ' are zeroed, including the one the user just typed.
                                    Case Else
                                        ' Resetting column 5 here replaces the typed figure with 0
                                        ' in the grid, so the user sees the entry wiped as soon as
                                        ' the cell loses focus.
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80EEB follows the same rule as 80EEA: 150000 as the ceiling from
                            ' 2019, and all three amounts zeroed for earlier years.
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
                            ' 80TTB applies from 2018 with a 50000 ceiling. Before 2018, the row
                            ' is zeroed.
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Only columns 6 and 7 take the ceiling. Column 5 keeps
                                        ' the amount typed, so 62000 stays in column 5 while
                                        ' columns 6 and 7 get 50000. The same holds for every
                                        ' capped section in this path.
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
                            ' 80GGC applies from 2018 with no ceiling. Earlier years zero all
                            ' three amounts.
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Val returns 0 for blank or non-numeric text instead of
                                        ' throwing, so for these sections such input leaves 0 in
                                        ' columns 6 and 7 without reaching the Catch. No ceiling
                                        ' applies; any positive amount passes straight through.
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        Else
                                            ' Val reads only the leading number of the cell's
                                            ' text, so an entry such as 1500abc stores 1500 in
                                            ' columns 6 and 7 while column 5 keeps its text until
                                            ' the rounding step converts it.
                                            dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                            dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80GGA uses the same pass-through rule as 80GGC but starts in 2012. A
                            ' year of 2011 or earlier zeroes the row.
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
                            ' 80EE applies from 2013 with a 100000 ceiling. For example, 120000
                            ' gives 100000 in columns 6 and 7, and a 2012 year zeroes all three
                            ' amounts.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        ' The comparison uses Val, so non-numeric text counts as 0
                                        ' and passes the test. The CDbl in the Else branch then
                                        ' throws on that same text, and the error reaches the
                                        ' Catch.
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
                            ' 80DDB applies from 2012 with no ceiling. A value of 0 writes 0, and
                            ' any other figure is copied through CDbl, which throws on text that
                            ' is not numeric.
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' The zero test uses Val, so blank or non-numeric text
                                        ' takes the zero branch and writes 0 instead of reaching
                                        ' CDbl.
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
                            ' 80CCG is the only section in this path that stores a fraction of
                            ' column 5 rather than the amount itself or a ceiling. Years before
                            ' 2012 zero the row.
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' The ceiling test looks at column 5 before halving. So
                                        ' 50000 halves to 25000 through the Else branch, and 50001
                                        ' jumps straight to 25000, which gives the same figure
                                        ' either way.
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                            dgv.CurrentRow.Cells(6).Value = 25000
                                            dgv.CurrentRow.Cells(7).Value = 25000
                                        Else
                                            ' The allowed amount is half of column 5, with 25000
                                            ' as the ceiling once column 5 passes 50000. For
                                            ' example, 30000 gives 15000 and 60000 gives 25000. An
                                            ' odd amount such as 12345 gives 6172.5, which the
                                            ' whole-unit rounding below turns into 6172.
                                            dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                            dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                        End If
                                    Case Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80TTA applies from 2012 with a 10000 ceiling. For example, 12500
                            ' gives 10000 in columns 6 and 7, and 8000 is copied as typed.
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
                            ' From 2012 this section allows nothing: columns 6 and 7 are set to 0
                            ' while column 5 keeps the amount typed. Before 2012 both follow
                            ' column 5 up to 20000.
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    Case Else
                                        ' For years before 2012, 80CCF copies up to 20000. For
                                        ' example, 25000 gives 20000 in columns 6 and 7.
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 20000 Then
                                            dgv.CurrentRow.Cells(6).Value = 20000
                                            dgv.CurrentRow.Cells(7).Value = 20000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If
                                End Select
                            ' The year cases are tested in order. 2018 and later take the 100000
                            ' ceiling, 2015 to 2017 take 60000, and every other year, including
                            ' any year below 2015, takes 40000.
                            Case "Deduction under section 80D"
                                ' Because the cases are tested top to bottom, a 2018 or later year
                                ' never reaches the 2015 to 2017 case.
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If
                                    ' For example, with 75000 in column 5, a 2016 year gives
                                    ' 60000, a 2020 year copies 75000 unchanged, and a 2014 year
                                    ' gives 40000.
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
                            ' This section is capped at 100000 in every year; it has no year
                            ' branch, unlike most sections here.
                            Case "Deduction under section 80DD"
                                ' For example, 120000 gives 100000 in columns 6 and 7, while
                                ' column 5 keeps 120000.
                                If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End If
                            ' The ceiling is 60000 from 2016 on and 24000 for earlier years. An
                            ' amount exactly at the ceiling is copied as typed.
                            Case "Deduction under section 80GG"
                                ' For example, 30000 in a 2015 year gives 24000, while the same
                                ' amount in a 2016 year is copied as 30000.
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
                            ' Like 80DD, this section has a fixed ceiling of 100000 regardless of
                            ' the financial year.
                            Case "Deduction under section 80U"
                                ' For example, 100000 is copied as typed and 100001 becomes
                                ' 100000, whatever gCurrentFinyear holds.
                                If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End If
                            ' A section with no rule of its own gets columns 6 and 7 set straight
                            ' from column 5, with no ceiling.
                            Case Else
                                ' Section names are compared as whole strings with case ignored. A
                                ' name that differs in any other way, such as extra spaces or
                                ' other wording, lands here and gets no ceiling.
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                        End Select
                    End If
                    ' Editing column 6 caps it by the same per-section limits as the column 5
                    ' path, then copies the result into column 7.
                    If dgv.CurrentCell.ColumnIndex = 6 Then
                        ' A cleared column 6 exits before column 7 is touched, so column 7 keeps
                        ' its old value and the row is not rounded.
                        If IsDBNull(dgv.CurrentRow.Cells(6).Value) Then Exit Sub
                        If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then Exit Sub
                        ' This path tests column 6 where the column 5 path tested column 5. Here
                        ' only column 6 is lowered to the ceiling, and column 5 is left alone
                        ' unless the year zeroes the section.
                        Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                            ' For example, in a 2020 year a column 6 entry of 160000 becomes
                            ' 150000 and then is copied to column 7. In a 2018 year, all three
                            ' amounts become 0.
                            Case "Deduction under section 80EEA"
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
                            ' 80EEB repeats the 80EEA rule for column 6: 150000 as the ceiling
                            ' from 2019, and the whole row zeroed before.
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
                            ' This section has no case for years before 2018, so in those years
                            ' column 6 keeps the figure typed and passes it to column 7. The
                            ' column 5 path would zero all three amounts instead.
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 50000 Then
                                            dgv.CurrentRow.Cells(6).Value = 50000
                                        End If
                                End Select
                            ' Before 2018, this section zeroes columns 5, 6 and 7 even though only
                            ' column 6 was edited.
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                        Else
                                            ' For these sections column 6 always takes the value
                                            ' of column 5, so a figure typed into column 6 is
                                            ' discarded. Val gives 0 for text that doesn't start
                                            ' with a number, where CDbl would throw.
                                            dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                End Select
                            ' 80GGA does the same from 2012: column 6 mirrors column 5, and
                            ' earlier years zero the row.
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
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
                            ' The ceiling test uses Val, so non-numeric text passes it unchanged.
                            ' CDbl in the rounding step then throws on that text and reaches the
                            ' Catch. Years before 2013 have no case, so column 6 is left as typed.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        If Val(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                        End If
                                End Select
                            ' The test only rewrites an entry whose value is 0. Blank or
                            ' non-numeric text therefore becomes a numeric 0, and any positive
                            ' amount stays as typed with no ceiling.
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgv.CurrentRow.Cells(6).Value) = 0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                        End If
                                End Select
                            ' Column 6 is capped at 25000 here, not at half of column 5. With
                            ' 30000 in column 5, a column 6 entry of 20000 stays 20000, although
                            ' the column 5 path would give 15000.
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 25000 Then
                                            dgv.CurrentRow.Cells(6).Value = 25000
                                        End If
                                End Select
                            ' For example, a column 6 entry of 11000 becomes 10000. Years before
                            ' 2012 have no case and keep the entry.
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 10000 Then
                                            dgv.CurrentRow.Cells(6).Value = 10000
                                        End If
                                End Select
                            ' Before 2012, column 6 is capped at 20000. From 2012, any non-zero
                            ' figure is replaced with 0, while column 5 keeps its amount.
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' From 2012 any non-zero figure in column 6 becomes 0,
                                        ' which keeps it in line with the column 5 path for this
                                        ' section.
                                        If Val(dgv.CurrentRow.Cells(6).Value) <> 0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                        End If
                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 20000 Then
                                            dgv.CurrentRow.Cells(6).Value = 20000
                                        End If
                                End Select
                            ' For example, in a 2017 year a column 6 entry of 65000 becomes 60000.
                            ' In a 2019 year it stays 65000.
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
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
                            ' 80DD caps column 6 at 100000 in every year, matching its column 5
                            ' rule.
                            Case "Deduction under section 80DD"
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                End If
                            ' The same year split as in the column 5 path applies: 60000 from 2016
                            ' and 24000 earlier. So 30000 typed in a 2014 year becomes 24000.
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 60000 Then
                                            dgv.CurrentRow.Cells(6).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 24000 Then
                                            dgv.CurrentRow.Cells(6).Value = 24000
                                        End If
                                End Select
                            ' 80U caps column 6 at 100000 in every year. A section name that
                            ' matches none of these cases has no Case Else, so column 6 keeps the
                            ' figure typed, with no ceiling, and is then copied into column 7.
                            Case "Deduction under section 80U"
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select
                        ' Column 7 is overwritten with column 6 after every column 6 edit, so a
                        ' separate figure typed into column 7 earlier is lost. Column 7 can only
                        ' differ from column 6 if it is the last one edited.
                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(6).Value
                    End If
                    ' Editing column 7 caps only column 7. Columns 5 and 6 are left as they are,
                    ' except where a section is zeroed outright for the year.
                    If dgv.CurrentCell.ColumnIndex = 7 Then
                        ' A DBNull section or column 7 exits before the rounding, so the cell
                        ' keeps its text exactly as typed.
                        If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then Exit Sub
                        If IsDBNull(dgv.CurrentRow.Cells(7).Value) Then Exit Sub
                        ' Only column 7 changes in the capped cases. For example, 80TTA with 15000
                        ' typed in column 7 stores 10000, while columns 5 and 6 keep whatever they
                        ' held.
                        Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                            ' Before 2019, leaving column 7 of an 80EEA row zeroes columns 5 and 6
                            ' as well.
                            Case "Deduction under section 80EEA"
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
                            ' 80EEB mirrors 80EEA here: 150000 as the ceiling on column 7 from
                            ' 2019, and the whole row zeroed before.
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
                            ' As in the column 6 path, years before 2018 have no case, so column 7
                            ' keeps the figure typed.
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 50000 Then
                                            dgv.CurrentRow.Cells(7).Value = 50000
                                        End If
                                End Select
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' As in the column 6 path, these sections replace the
                                        ' column 7 entry with the column 5 amount.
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
                            ' From 2012, column 7 takes the Val of column 5, so an entry typed
                            ' into column 7 for 80GGA is replaced. Earlier years zero the row.
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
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
                            ' The Val-based test lets non-numeric text through to the rounding
                            ' step, where CDbl throws and the message is shown.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        If Val(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        End If
                                End Select
                            ' Only a zero-valued entry is rewritten, so blank or non-numeric text
                            ' becomes 0 while any positive figure stays uncapped.
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgv.CurrentRow.Cells(7).Value) = 0 Then
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        End If
                                End Select
                            ' Column 7 is capped at 25000 on its own, without regard to column 6.
                            ' With 15000 in column 6, a column 7 entry of 24000 stays 24000.
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 25000 Then
                                            dgv.CurrentRow.Cells(7).Value = 25000
                                        End If
                                End Select
                            ' For 80TTA, column 7 is capped at 10000 from 2012. Earlier years have
                            ' no case here.
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 10000 Then
                                            dgv.CurrentRow.Cells(7).Value = 10000
                                        End If
                                End Select
                            ' From 2012, any non-zero column 7 entry for 80CCF becomes 0. Before
                            ' 2012, it is capped at 20000, so 22000 becomes 20000.
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgv.CurrentRow.Cells(7).Value) <> 0 Then
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        End If
                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 20000 Then
                                            dgv.CurrentRow.Cells(7).Value = 20000
                                        End If
                                End Select
                            ' The three-tier ceiling for 80D applies to column 7 as well: 100000
                            ' from 2018, 60000 for 2015 to 2017, and 40000 for any other year.
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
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
                            ' 80DD and 80U cap column 7 at 100000 in every year, with no year
                            ' test.
                            Case "Deduction under section 80DD"
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                End If
                            ' For example, 65000 in column 7 gives 60000 from 2016 on and 24000 in
                            ' earlier years.
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 60000 Then
                                            dgv.CurrentRow.Cells(7).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 24000 Then
                                            dgv.CurrentRow.Cells(7).Value = 24000
                                        End If
                                End Select
                            Case "Deduction under section 80U"
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select
                    End If
            End Select
            ' This rounding runs on every leave, whichever column was edited, and skips a DBNull cell
            ' among 5, 6 and 7. Non-numeric text in any of them raises an error that goes to the
            ' Catch, and the row is left unrounded. Math.Round uses banker's
            ' rounding: with whole units 2.5 becomes 2 and 3.5 becomes 4, and with two decimals
            ' 0.125 becomes 0.12.
            If roundoffsalflag Then
                ' Whole-unit rounding applies when roundoffsalflag is set. For example, 6173.5
                ' from an 80CCG halving becomes 6174, and 6172.5 becomes 6172.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 0)
            Else
                ' Without that flag, two decimals are kept, so 6172.5 stays 6172.5 and 1234.567
                ' becomes 1234.57.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 2)
            End If
        Catch ex As Exception
            ' The message only reports the error. Cells already written before it keep their new
            ' values, and the rest stay as typed.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class
