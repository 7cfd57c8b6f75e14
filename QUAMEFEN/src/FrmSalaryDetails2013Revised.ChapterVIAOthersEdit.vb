' Recomputes the amounts in a Chapter VI-A deductions grid whenever a cell edit ends, applying
' limits that depend on the section and the year. The single handler works in three stages. First,
' for years before 2012, it blanks a column 3 section name that names 80TTA, 80TTB or 80GGC. Then,
' keyed on the section text in column 3 and gCurrentFinyear, it derives or caps columns 6 and 7
' from whichever of columns 5, 6 or 7 was edited. Last, it rounds columns 5 to 7 to whole numbers
' or two decimals according to roundoffsalflag, and reports errors inside the Try through
' ShowMessage together with sProdName. Option Compare Text makes every string Select Case here
' ignore case.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ConnectionManagement
Imports DataAccessLayer.EnterpriseConnectionManagement
Imports GenricClass.CommonFunction
Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Raised by the grid after any cell leaves edit mode. Column 3 holds the section text that
    ''' picks the rule, column 5 holds the amount entered, and columns 6 and 7 hold the amounts the
    ''' rules derive from it. Every cell is reached by position only, so reordering the grid's
    ''' columns changes which cells are read and capped.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit

        ' Runs only when the edited column is 3 and the year is before 2012. This block sits
        ' outside the Try, so an exception here reaches the caller instead of ShowMessage. It keys
        ' on e.ColumnIndex, while the later stages key on the grid's current cell.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            With Me.DgvChapterVIAOthers
                ' The row being added is read and cleared through TableAddNewRow, while existing
                ' rows are found by e.RowIndex in ChildRows.
                If .MasterView.TableAddNewRow.IsCurrent Then
                    'CHECK IS NEW ROW
                    If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        ' Upper-casing both sides makes the match ignore case, which Option
                        ' Compare Text would also give. Example: with gCurrentFinyear 2011,
                        ' choosing "deduction under section 80ttb" leaves column 3 as an empty
                        ' string, so these three sections cannot be kept in years before 2012.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                            ' Gives the same result as the 80TTA/80TTB branch; the sections are
                            ' only listed separately.
                            Case "Deduction under section 80GGC".ToUpper
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                Else
                    ' As for the new row, a cell holding Nothing is skipped, because calling
                    ' ToString on Nothing would throw.
                    If .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        Select Case .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper
                                .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                            Case "Deduction under section 80GGC".ToUpper
                                .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End Select

                    End If

                End If
            End With
        End If


        ' From here on, exceptions go to the Catch and are shown as a message instead of leaving
        ' the handler.
        Try
            Dim dgvc As New Telerik.WinControls.UI.RadGridView
            ' dgvc is just another reference to DgvChapterVIAOthers, so every write below lands in
            ' the grid the user is editing.
            dgvc = DgvChapterVIAOthers
            ' Dispatch is on the column name of the grid's current cell. The AllDesc, Description
            ' and Section branches are empty, so edits to those columns skip the limits and go
            ' straight to the rounding after the Select. Any other column name reaches the index
            ' checks below, so columns 5 to 7 must not carry those three names.
            Select Case dgvc.Columns(dgvc.CurrentCell.ColumnIndex).Name
                Case "AllDesc", "Description"

                Case "Section"

                Case Else

                    ' Editing column 5 rebuilds both columns 6 and 7 from it, so any value typed
                    ' earlier into 6 or 7 is overwritten. Only one of the three index checks can
                    ' match, since the current cell has a single column index.
                    If dgvc.CurrentCell.ColumnIndex = 5 Then
                        ' A DBNull section or amount ends the handler inside the Try, which also
                        ' skips the rounding at the end. Nothing is not DBNull: a section holding
                        ' Nothing matches no name below and takes the plain copy, and CDbl reads
                        ' an amount holding Nothing as 0.
                        If IsDBNull(dgvc.CurrentRow.Cells(3).Value) = True Then Exit Sub
                        If IsDBNull(dgvc.CurrentRow.Cells(5).Value) = True Then Exit Sub
                        ' A name must match the whole text exactly apart from case, which Option
                        ' Compare Text ignores. A name with extra spaces or other wording falls to
                        ' Case Else and is copied with no limit.
                        Select Case CStr(dgvc.CurrentRow.Cells(3).Value)
                            Case "Deduction under section 80TTB"
                                ' From 2018 the amount is capped at 50000. In any earlier year the
                                ' section gets nothing, and column 5 itself is zeroed too.
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' CDbl throws on text that is not a number, which sends
                                        ' control to the Catch before 6 and 7 are written.
                                        ' Example: 65000 gives 50000 in both; 30000 is copied as
                                        ' it is.
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(50000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 50000
                                            dgvc.CurrentRow.Cells(7).Value = 50000
                                        Else
                                            ' The raw cell value is copied without conversion; the
                                            ' rounding step later stores it back as a Double.
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If

                                    ' Zeroing column 5 as well discards the amount entered, not
                                    ' only the derived ones.
                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select

                            ' 80GGC and 80GGA copy the amount with no upper limit once the section
                            ' is allowed (from 2018 for 80GGC, from 2012 for 80GGA), and zero all
                            ' three columns in earlier years.
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Val reads the leading number of the text instead of
                                        ' throwing, so "1500abc" gives 1500 and "abc" gives 0.
                                        ' Both branches therefore store the Val result; the zero
                                        ' branch only makes 0 explicit. Column 5 keeps its text,
                                        ' so the later rounding's CDbl throws on it after 6 and 7
                                        ' were written.
                                        If Val(dgvc.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvc.CurrentRow.Cells(6).Value = 0
                                            dgvc.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = Val(dgvc.CurrentRow.Cells(5).Value)
                                            dgvc.CurrentRow.Cells(7).Value = Val(dgvc.CurrentRow.Cells(5).Value)
                                        End If

                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select
                            ' Same rule as 80GGC, but allowed from 2012.
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvc.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvc.CurrentRow.Cells(6).Value = 0
                                            dgvc.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = Val(dgvc.CurrentRow.Cells(5).Value)
                                            dgvc.CurrentRow.Cells(7).Value = Val(dgvc.CurrentRow.Cells(5).Value)
                                        End If

                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select
                            ' 80EE is capped at 100000 from 2013 and zeroed in earlier years.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        ' The test uses Val but the copy uses CDbl, so text such
                                        ' as "500x" passes the test as 500 and then throws on the
                                        ' copy.
                                        If Val(dgvc.CurrentRow.Cells(5).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 100000
                                            dgvc.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = CDbl(dgvc.CurrentRow.Cells(5).Value)
                                            dgvc.CurrentRow.Cells(7).Value = CDbl(dgvc.CurrentRow.Cells(5).Value)
                                        End If

                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select
                            ' 80DDB has bands that are checked from the top down. From 2018 the
                            ' cap is 100000, for 2015 to 2017 it is 80000, for 2012 to 2014 the
                            ' amount is copied with no cap, and earlier years zero all three
                            ' columns. Example: 90000 in 2016 gives 80000; the same amount in 2019
                            ' gives 90000.
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If Val(dgvc.CurrentRow.Cells(5).Value) > 100000.0 Then
                                            dgvc.CurrentRow.Cells(6).Value = 100000
                                            dgvc.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = CDbl(dgvc.CurrentRow.Cells(5).Value)
                                            dgvc.CurrentRow.Cells(7).Value = CDbl(dgvc.CurrentRow.Cells(5).Value)
                                        End If

                                    Case 2015, 2016, 2017
                                        If Val(dgvc.CurrentRow.Cells(5).Value) > 80000.0 Then
                                            dgvc.CurrentRow.Cells(6).Value = 80000
                                            dgvc.CurrentRow.Cells(7).Value = 80000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = CDbl(dgvc.CurrentRow.Cells(5).Value)
                                            dgvc.CurrentRow.Cells(7).Value = CDbl(dgvc.CurrentRow.Cells(5).Value)
                                        End If

                                    ' In this band the zero check only makes 0 explicit; every
                                    ' amount is copied without a limit.
                                    Case 2012, 2013, 2014
                                        If Val(dgvc.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvc.CurrentRow.Cells(6).Value = 0
                                            dgvc.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = CDbl(dgvc.CurrentRow.Cells(5).Value)
                                            dgvc.CurrentRow.Cells(7).Value = CDbl(dgvc.CurrentRow.Cells(5).Value)
                                        End If

                                    ' Years before 2012 zero all three columns.
                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select

                            ' 80CCG allows half the amount, capped at 25000. Example: 40000 gives
                            ' 20000 and 60000 gives 25000. Exactly 50000 reaches 25000 through the
                            ' halving branch, because the test is strictly greater. Before 2012
                            ' all three columns are zeroed.
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(50000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 25000
                                            dgvc.CurrentRow.Cells(7).Value = 25000
                                        Else
                                            ' This is the only section rule that derives a value
                                            ' lower than the amount when the amount is below its
                                            ' cap.
                                            dgvc.CurrentRow.Cells(6).Value = CDbl(dgvc.CurrentRow.Cells(5).Value) / 2
                                            dgvc.CurrentRow.Cells(7).Value = CDbl(dgvc.CurrentRow.Cells(5).Value) / 2
                                        End If

                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select

                            ' 80TTA is capped at 10000 from 2012 and zeroed before 2012, matching
                            ' the column 3 blanking done above for those years.
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Example: 12500 gives 10000 in both 6 and 7; 8000 is
                                        ' copied.
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(10000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 10000
                                            dgvc.CurrentRow.Cells(7).Value = 10000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If

                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select
                            ' 80CCF works the other way round. From 2012 columns 6 and 7 become 0,
                            ' and in earlier years the amount is capped at 20000.
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    ' Column 5 is not zeroed here, so the amount stays visible
                                    ' with no allowance.
                                    Case Is >= 2012
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0
                                    ' Example for an earlier year: 25000 gives 20000; 15000 is
                                    ' copied.
                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(20000.0) Then
                                            dgvc.CurrentRow.Cells(6).Value = 20000
                                            dgvc.CurrentRow.Cells(7).Value = 20000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If

                                End Select

                            ' 80D is capped by year: 100000 from 2018, 60000 for 2015 to 2017, and
                            ' 40000 otherwise. Years before 2015 are capped, not zeroed. Example:
                            ' 70000 in 2016 gives 60000.
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 100000
                                            dgvc.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If

                                    Case 2015, 2016, 2017
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > 60000 Then
                                            dgvc.CurrentRow.Cells(6).Value = 60000
                                            dgvc.CurrentRow.Cells(7).Value = 60000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If

                                    ' This branch takes every year before 2015, since the two
                                    ' bands above take 2015 and later.
                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(40000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 40000
                                            dgvc.CurrentRow.Cells(7).Value = 40000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If
                                End Select

                            ' 80DD is capped at 125000 from 2015 and at 100000 in any earlier
                            ' year.
                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    ' Example: 130000 in 2016 gives 125000; the same amount in
                                    ' 2014 gives 100000.
                                    Case Is >= 2015
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(125000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 125000
                                            dgvc.CurrentRow.Cells(7).Value = 125000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If

                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 100000
                                            dgvc.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If

                                End Select
                            ' 80GG is capped at 60000 from 2016 and at 24000 before that. Example:
                            ' 30000 in 2015 gives 24000.
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(60000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 60000
                                            dgvc.CurrentRow.Cells(7).Value = 60000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If

                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(24000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 24000
                                            dgvc.CurrentRow.Cells(7).Value = 24000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If
                                End Select
                            ' 80CCD(1B) ignores the year: every year is capped at 50000.
                            Case "Deduction under section 80CCD(1B)"
                                If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(50000) Then
                                    dgvc.CurrentRow.Cells(6).Value = 50000
                                    dgvc.CurrentRow.Cells(7).Value = 50000
                                Else
                                    dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                    dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                End If
                            ' 80U uses the same limits as 80DD: 125000 from 2015, 100000 before.
                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(125000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 125000
                                            dgvc.CurrentRow.Cells(7).Value = 125000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If

                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(5).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 100000
                                            dgvc.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                            dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value
                                        End If

                                End Select

                            ' Any section not listed, including an empty name, copies the amount
                            ' into 6 and 7 with no limit.
                            Case Else
                                dgvc.CurrentRow.Cells(6).Value = dgvc.CurrentRow.Cells(5).Value
                                dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(5).Value


                        End Select

                    End If

                    ' Editing column 6 applies the limit to the typed value, then copies the
                    ' result into column 7. Column 5 is read here only for 80GGC and 80GGA. Unlike
                    ' the column 5 path, the years in which that path zeroes a section leave the
                    ' typed value in place here, except for 80GGC and 80GGA, which still zero all
                    ' three columns.
                    If dgvc.CurrentCell.ColumnIndex = 6 Then
                        ' These are the same DBNull exits as in the column 5 path, and they also
                        ' skip the rounding.
                        If IsDBNull(dgvc.CurrentRow.Cells(6).Value) = True Then Exit Sub
                        If IsDBNull(dgvc.CurrentRow.Cells(3).Value) = True Then Exit Sub
                        Select Case CStr(dgvc.CurrentRow.Cells(3).Value)
                            ' Example: typing 70000 in 2019 leaves 50000 in 6 and, through the
                            ' copy below, in 7. Before 2018 the typed value stays.
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(50000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 50000
                                        End If

                                    Case Else

                                End Select

                            ' Whatever is typed into column 6 is replaced by Val of column 5, so
                            ' for 80GGC from 2018 column 6 follows the amount, not the typing.
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Here column 5, not the value just typed, decides the
                                        ' result.
                                        If Val(dgvc.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvc.CurrentRow.Cells(6).Value = 0
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = Val(dgvc.CurrentRow.Cells(5).Value)
                                        End If

                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvc.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvc.CurrentRow.Cells(6).Value = 0
                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = Val(dgvc.CurrentRow.Cells(5).Value)
                                        End If

                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select
                            ' Only 2013 and later is capped; other years keep the typed value.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2013

                                        ' Val lets text with a leading number through the
                                        ' comparison; the copy into column 7 below keeps whatever
                                        ' this step leaves.
                                        If Val(dgvc.CurrentRow.Cells(6).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 100000
                                        End If

                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If Val(dgvc.CurrentRow.Cells(6).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If Val(dgvc.CurrentRow.Cells(6).Value) > CDbl(80000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 80000
                                        End If
                                    ' The earlier cases take 2015 and later, so this band covers
                                    ' 2012 to 2014. Setting 0 when Val is 0 turns text that Val
                                    ' reads as zero, such as "abc", into a numeric 0. Other values
                                    ' stay as typed.
                                    Case Is >= 2012

                                        If Val(dgvc.CurrentRow.Cells(6).Value) = 0 Then
                                            dgvc.CurrentRow.Cells(6).Value = 0
                                        Else
                                        End If

                                    Case Else

                                End Select
                            ' Only the 25000 cap is applied here, with no halving. Example: 20000
                            ' typed into 6 stays 20000 even when column 5 holds 10000.
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(25000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 25000
                                        End If
                                End Select

                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(10000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 10000
                                        End If
                                End Select

                            ' From 2012 any non-zero typed value is forced back to 0, in line with
                            ' the column 5 rule. Before 2012 the 20000 cap applies.
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvc.CurrentRow.Cells(6).Value) = 0 Then

                                        Else
                                            dgvc.CurrentRow.Cells(6).Value = 0

                                        End If
                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(20000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 20000
                                        End If
                                End Select
                            ' 80D, 80DD, 80GG, 80CCD(1B) and 80U apply the same year limits as the
                            ' column 5 path, but to the typed value.
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(60000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(40000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 40000
                                        End If
                                End Select
                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(125000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 125000
                                        End If

                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 100000
                                        End If
                                End Select
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(60000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 60000
                                        End If

                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(24000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 24000
                                        End If
                                End Select
                            Case "Deduction under section 80CCD(1B)"
                                If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(50000) Then
                                    dgvc.CurrentRow.Cells(6).Value = 50000
                                End If
                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(125000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 125000
                                        End If
                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(6).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(6).Value = 100000
                                        End If
                                End Select

                        End Select

                        ' Column 7 is overwritten with the result for every section, listed or
                        ' not, so editing 6 always resets 7. There is no Case Else above, so an
                        ' unlisted section passes the typed value through unchanged.
                        dgvc.CurrentRow.Cells(7).Value = dgvc.CurrentRow.Cells(6).Value
                    End If
                    ' Editing column 7 caps only column 7 and leaves column 6 untouched, so the
                    ' two can differ afterwards. Example: for 80D in 2016, with 6 at 60000 and
                    ' 30000 typed into 7, column 7 keeps 30000.
                    If dgvc.CurrentCell.ColumnIndex = 7 Then
                        ' Either DBNull check exits before the rounding at the end.
                        If IsDBNull(dgvc.CurrentRow.Cells(3).Value) = True Then Exit Sub
                        If IsDBNull(dgvc.CurrentRow.Cells(7).Value) = True Then Exit Sub
                        Select Case CStr(dgvc.CurrentRow.Cells(3).Value)
                            Case "Deduction under section 80TTB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(50000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 50000
                                        End If

                                    ' Before 2018 the typed column 7 value for 80TTB is kept.
                                    Case Else


                                End Select

                            ' For 80GGC and 80GGA the typed value is replaced by Val of column 5,
                            ' as in the column 6 path. Years before a section's start zero all
                            ' three columns.
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If Val(dgvc.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvc.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvc.CurrentRow.Cells(7).Value = Val(dgvc.CurrentRow.Cells(5).Value)
                                        End If

                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvc.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvc.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvc.CurrentRow.Cells(7).Value = Val(dgvc.CurrentRow.Cells(5).Value)
                                        End If

                                    Case Else
                                        dgvc.CurrentRow.Cells(5).Value = 0
                                        dgvc.CurrentRow.Cells(6).Value = 0
                                        dgvc.CurrentRow.Cells(7).Value = 0

                                End Select
                            ' Only 2013 and later is capped; earlier years keep the typed value.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2013

                                        If Val(dgvc.CurrentRow.Cells(7).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 100000
                                        End If

                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If Val(dgvc.CurrentRow.Cells(7).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If Val(dgvc.CurrentRow.Cells(7).Value) > CDbl(80000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 80000
                                        End If
                                    ' This band covers 2012 to 2014, because the later bands match
                                    ' first. Only a value that Val reads as zero is rewritten, as
                                    ' a numeric 0.
                                    Case Is >= 2012

                                        If Val(dgvc.CurrentRow.Cells(7).Value) = 0 Then
                                            dgvc.CurrentRow.Cells(7).Value = 0
                                        Else

                                        End If

                                    Case Else


                                End Select
                            ' As in the column 6 path, only the 25000 cap applies, with no
                            ' halving.
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(25000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 25000
                                        End If
                                End Select

                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(10000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 10000
                                        End If
                                End Select

                            ' From 2012 a non-zero typed value is reset to 0; earlier years are
                            ' capped at 20000.
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012

                                        If Val(dgvc.CurrentRow.Cells(7).Value) = 0 Then

                                        Else
                                            dgvc.CurrentRow.Cells(7).Value = 0

                                        End If
                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(20000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 20000
                                        End If
                                End Select
                            ' The remaining sections apply the column 5 year limits to column 7
                            ' alone.
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(60000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(40000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 40000
                                        End If
                                End Select
                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(125000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 125000
                                        End If

                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 100000
                                        End If
                                End Select
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(60000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 60000
                                        End If

                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(24000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 24000
                                        End If
                                End Select
                            Case "Deduction under section 80CCD(1B)"
                                If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(50000) Then
                                    dgvc.CurrentRow.Cells(7).Value = 50000
                                End If
                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(125000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 125000
                                        End If
                                    Case Else
                                        If CDbl(dgvc.CurrentRow.Cells(7).Value) > CDbl(100000) Then
                                            dgvc.CurrentRow.Cells(7).Value = 100000
                                        End If
                                End Select

                        End Select

                    End If

            End Select
            ' This runs after every path that did not exit, edits to the text columns included. A
            ' cell holding Nothing converts to 0. A DBNull cell is skipped; non-numeric text throws
            ' here and goes to the Catch. Math.Round defaults to rounding half to even, so 20000.5 becomes 20000
            ' and 20001.5 becomes 20002. This matters for 80CCG, where halving an odd claim such
            ' as 40001 gives exactly 20000.5.
            If roundoffsalflag = True Then
                ' Each cell is rounded from what the steps above left in it, so capped values are
                ' the ones rounded. The value stored back is a Double even when the cell held
                ' numeric text.
                If Not IsDBNull(dgvc.CurrentRow.Cells(5).Value) Then dgvc.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgvc.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(dgvc.CurrentRow.Cells(6).Value) Then dgvc.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgvc.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(dgvc.CurrentRow.Cells(7).Value) Then dgvc.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgvc.CurrentRow.Cells(7).Value), 0)
            Else
                ' Without the flag, two decimals are kept: 1234.567 becomes 1234.57, and 0.125,
                ' which a Double holds exactly, becomes 0.12 under rounding half to even.
                If Not IsDBNull(dgvc.CurrentRow.Cells(5).Value) Then dgvc.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgvc.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(dgvc.CurrentRow.Cells(6).Value) Then dgvc.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgvc.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(dgvc.CurrentRow.Cells(7).Value) Then dgvc.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgvc.CurrentRow.Cells(7).Value), 2)

            End If

        Catch ex As Exception
            ' Only the message text is shown, and cells written before the exception keep their
            ' new values. Example: text "abc" in column 5 for 80D fails at CDbl before 6 and 7
            ' change, so they keep their earlier values.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try


    End Sub


End Class
