' Keeps the three amount columns of a deduction row consistent when the user leaves a cell editor
' in one of the deduction grids. The handler resolves the grid from the shared string dgvedit and
' reads the position of the column just left. It then picks a rule from the row's label text and
' the shared year gCurrentFinyear. Changes flow one way, from column 5 to 6 to 7, so a later
' column never rewrites an earlier one except through the final rounding or a year rule that
' zeroes the whole row. The rounding step makes the amounts whole or two-decimal according to the
' shared flag roundoffsalflag. Option Compare Text makes every string Select in the file ignore
' letter case, for grid names, column names and section labels alike.
Option Compare Text
Imports System.Windows.Forms
Imports System.Data.SqlClient
Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles leaving the in-cell text editor of one of three grids. Leaving column 5 derives
    ''' columns 6 and 7 from it. Leaving column 6 caps column 6 and copies it into column 7. Leaving
    ''' column 7 caps column 7 alone. Each cap depends on the section label in column 3 and, for
    ''' most sections, on the year in gCurrentFinyear. Any exception is shown as a message instead
    ''' of being raised.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The Catch below receives each failure raised inside this block. That includes a missing
        ' current cell, a sender of another type, and non-numeric text passed to CDbl in a cap
        ' test or in the rounding step.
        Try
            ' If dgvedit names none of the grids below, dgv stays this new, empty grid with no
            ' current cell. The first use of CurrentCell then fails and ends in the Catch.
            Dim dgv As New Telerik.WinControls.UI.RadGridView
            ' txtBoxSalarydetails_KeyPress also recognises DgvLandLord, DgvLender and
            ' DgvSuperannuation, but this Select does not. If this handler runs while dgvedit
            ' names one of those grids, dgv stays the empty grid and the method ends in the Catch.
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    dgv = DgvChapterVIAOthers

                Case "DgvChapterVIA80C"
                    dgv = DgvChapterVIA80C

                Case "DGVAllowances"
                    dgv = DGVAllowances

            End Select

            ' The handler must be attached only to RadTextBoxEditorElement instances. Any other
            ' sender makes DirectCast throw, and the Catch reports it.
            Dim txt As Telerik.WinControls.UI.RadTextBoxEditorElement = DirectCast(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name

                Case "AllDesc", "Description"
                    If txt.Text.Length > 49 Then
                    Else
                    End If
                Case ("Section")
                    If txt.Text.Length > 6 Then
                    Else
                    End If
                ' Every column not named as a text column lands here. If its index is not 5, 6 or
                ' 7, none of the three blocks below runs, and only the rounding step at the end
                ' touches the row.
                Case Else

                        ' Columns are chosen here by position while the outer Select chooses by
                        ' name. Only one of the three blocks for indexes 5, 6 and 7 runs on a
                        ' given leave, because the current column does not change inside the
                        ' handler. Reordering the grid columns would apply these caps to the wrong
                        ' figures.
                        If dgv.CurrentCell.ColumnIndex = 5 Then
                            ' Returning here skips the rounding at the end as well, so a row with
                            ' an empty label or an empty column 5 is left unrounded.
                            If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                                Return
                            End If

                            If IsDBNull(dgv.CurrentRow.Cells(5).Value) Then
                                Return
                            End If

                            ' Option Compare Text makes these label matches case-insensitive. Each
                            ' label must still match the text in column 3 word for word. A label
                            ' not listed here falls through to the Case Else, which copies column
                            ' 5 into columns 6 and 7 with no cap.
                            Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                                Case "Deduction under section 80EEA"
                                    ' Before 2019 this section yields nothing, so all three
                                    ' amounts, including the typed claim, are reset to 0.
                                    Select Case gCurrentFinyear
                                        Case Is >= 2019
                                            ' From 2019 the qualifying and deductible amounts are
                                            ' the claim limited to 150000. A claim of 180000 gives
                                            ' 150000 in both, and a claim of 90000 gives 90000.
                                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 150000 Then
                                                ' The cap is written as the whole number 150000,
                                                ' while the Else branch copies the claim cell's own
                                                ' value object unchanged. The rounding step at the
                                                ' end then passes columns 5 to 7 through CDbl, which
                                                ' gives them the same numeric form.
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

                                ' 80EEB follows the same rule as 80EEA. From 2019 a claim of
                                ' 200000 leaves 150000 in columns 6 and 7, and for earlier years
                                ' the claim and both derived amounts are set to 0.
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
                                Case "Deduction under section 80TTB"
                                    Select Case gCurrentFinyear
                                        ' From 2018 the cap is 50000. For example, 62000 claimed
                                        ' leaves 50000 in columns 6 and 7.
                                        Case Is >= 2018
                                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                                dgv.CurrentRow.Cells(6).Value = 50000
                                                dgv.CurrentRow.Cells(7).Value = 50000
                                            Else
                                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                            End If

                                        ' For years before 2018, 80TTB yields nothing, and the
                                        ' typed claim is wiped along with columns 6 and 7.
                                        Case Else
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                    End Select

                                ' 80GGC passes the full claim through with no ceiling from 2018
                                ' and zeroes the row for earlier years. For example, a claim of
                                ' 45000 in 2019 gives 45000 in columns 6 and 7.
                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        Case Is >= 2018
                                            ' Val returns 0 for blank or non-numeric text where
                                            ' CDbl would throw. Either branch therefore writes a
                                            ' number into columns 6 and 7. This section has no
                                            ' upper cap.
                                            If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                                dgv.CurrentRow.Cells(6).Value = 0
                                                dgv.CurrentRow.Cells(7).Value = 0
                                            Else
                                                ' Val reads only the leading number and ignores the
                                                ' culture, so text such as 12,500 yields 12 in both
                                                ' derived columns.
                                                dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                                dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                            End If

                                        Case Else
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                    End Select

                                ' 80GGA uses the same uncapped pass-through as 80GGC but with an
                                ' earlier threshold. Every year from 2012 keeps the claim, and
                                ' earlier years zero the row.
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
                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        ' 80EE is capped at 100000 from 2013 and zeroed entirely
                                        ' for earlier years.
                                        Case Is >= 2013
                                            ' The test uses Val but the copy uses CDbl. Text that
                                            ' Val reads as 0 passes the test and then reaches
                                            ' CDbl, which throws for non-numeric text and sends
                                            ' control to the Catch.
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
                                ' 80DDB has no ceiling from 2012. A zero or non-numeric claim
                                ' gives 0 in columns 6 and 7, and any other claim is copied as a
                                ' Double. Before 2012 the whole row is zeroed.
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear

                                        Case Is >= 2012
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
                                ' 80CCG allows half the claim, capped at 25000. A claim of 30000
                                ' gives 15000, and a claim of exactly 50000 takes the Else branch
                                ' and also gives 25000. A claim of 80000 gives 25000 too, so the
                                ' two branches meet at the 50000 boundary.
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear

                                        Case Is >= 2012
                                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                                dgv.CurrentRow.Cells(6).Value = 25000
                                                dgv.CurrentRow.Cells(7).Value = 25000
                                            Else
                                                dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                                dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                            End If

                                        ' Years before 2012 give 80CCG nothing, so the claim is
                                        ' cleared as well as both derived amounts.
                                        Case Else
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear

                                        Case Is >= 2012
                                            ' 80TTA is capped at 10000 from 2012. A claim of 12500
                                            ' gives 10000 and a claim of 8000 gives 8000.
                                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 10000 Then
                                                dgv.CurrentRow.Cells(6).Value = 10000
                                                dgv.CurrentRow.Cells(7).Value = 10000
                                            Else
                                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                            End If
                                        ' Before 2012, 80TTA yields nothing and the whole row,
                                        ' claim included, is zeroed.
                                        Case Else
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                    End Select
                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear

                                        ' From 2012 only the qualifying and deductible amounts are
                                        ' zeroed, and the claim in column 5 is kept. Other
                                        ' sections zero column 5 too when their year rule excludes
                                        ' them. Before 2012 the cap is 20000.
                                        Case Is >= 2012
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        Case Else
                                            ' Before 2012 a claim of 25000 gives 20000 in columns
                                            ' 6 and 7, while a claim of 15000 is copied unchanged.
                                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 20000 Then
                                                dgv.CurrentRow.Cells(6).Value = 20000
                                                dgv.CurrentRow.Cells(7).Value = 20000
                                            Else
                                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                            End If

                                    End Select
                                Case "Deduction under section 80D"
                                    Select Case gCurrentFinyear
                                        ' The year tests run top-down, so 2018 and later use
                                        ' 100000. 2015 to 2017 use 60000, and every year before
                                        ' 2015 uses 40000. A claim of 75000 in 2016 becomes 60000.
                                        Case Is >= 2018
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
                                ' 80DD has a fixed cap of 100000 with no year test.
                                Case "Deduction under section 80DD"
                                    ' A claim of 125000 gives 100000 in both derived columns, and
                                    ' any claim at or below 100000 is copied as it is.
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                                Case "Deduction under section 80GG"
                                    ' Years before 2016 cap 80GG at 24000 and later years at
                                    ' 60000. A claim of 30000 therefore gives 24000 for 2015 and
                                    ' 30000 for 2016.
                                    Select Case gCurrentFinyear
                                        Case Is < 2016
                                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 24000 Then
                                                dgv.CurrentRow.Cells(6).Value = 24000
                                                dgv.CurrentRow.Cells(7).Value = 24000
                                            Else
                                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                            End If
                                        Case Else
                                            ' From 2016 a claim of 72000 is cut to 60000 in
                                            ' columns 6 and 7.
                                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 60000 Then
                                                dgv.CurrentRow.Cells(6).Value = 60000
                                                dgv.CurrentRow.Cells(7).Value = 60000
                                            Else
                                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                            End If
                                    End Select
                                ' 80U has the same fixed cap of 100000 for every year.
                                Case "Deduction under section 80U"
                                    ' A claim of exactly 100000 is not above the cap and is copied
                                    ' as typed, while 100001 becomes 100000.
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If

                                Case Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value

                            End Select
                        End If

                        ' Column 6 is checked only against each section's ceiling, not against the
                        ' claim in column 5.
                        If dgv.CurrentCell.ColumnIndex = 6 Then
                            ' Clearing column 6 and leaving it returns here. Column 7 then keeps
                            ' its old figure, and the rounding step is skipped.
                            If IsDBNull(dgv.CurrentRow.Cells(6).Value) Then
                                Return
                            End If

                            ' An unlabelled row also returns here, before any cap, before the copy
                            ' into column 7 and before the rounding, even if column 6 holds a
                            ' number.
                            If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                                Return
                            End If

                            ' In this Select column 6 is only lowered to a ceiling, rebuilt from
                            ' column 5, or cleared with the row. A label with no Case here keeps
                            ' the typed column 6 untouched, and the line after the Select still
                            ' copies it into column 7.
                            Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                                Case "Deduction under section 80EEA"
                                    ' Before 2019 an edit to column 6 still wipes the whole row,
                                    ' claim included.
                                    Select Case gCurrentFinyear
                                        Case Is < 2019
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0

                                        ' From 2019 a typed qualifying amount of 170000 is cut to
                                        ' 150000. A typed 120000 stays, even when the claim in
                                        ' column 5 is lower.
                                        Case Is >= 2019
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 150000 Then
                                                dgv.CurrentRow.Cells(6).Value = 150000
                                            End If
                                    End Select

                                ' 80EEB repeats the 80EEA rule for column 6. The row is cleared
                                ' before 2019, and column 6 is capped at 150000 from 2019.
                                Case "Deduction under section 80EEB"
                                    Select Case gCurrentFinyear
                                        Case Is < 2019
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0

                                        Case Is >= 2019
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 150000 Then
                                                dgv.CurrentRow.Cells(6).Value = 150000
                                            End If
                                    End Select

                                ' Before 2018 a column 6 edit for 80TTB is kept as typed, whereas
                                ' leaving column 5 in those years zeroes the row. From 2018 column
                                ' 6 is capped at 50000.
                                Case "Deduction under section 80TTB"
                                    Select Case gCurrentFinyear
                                        Case Is < 2018

                                        Case Is >= 2018
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 50000 Then
                                                dgv.CurrentRow.Cells(6).Value = 50000
                                            End If
                                    End Select

                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        ' For 80GGC and 80GGA, column 6 is always reset from
                                        ' column 5. A value typed into column 6 does not survive
                                        ' leaving the cell.
                                        Case Is >= 2018
                                            If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                                dgv.CurrentRow.Cells(6).Value = 0
                                            Else
                                                dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                            End If
                                        ' Before 2018, a column 6 edit for 80GGC clears the whole
                                        ' row as well.
                                        Case Else
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                    End Select

                                ' From 2012, 80GGA also discards the typed column 6 and takes Val
                                ' of column 5. Earlier years clear the row.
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

                                ' From 2013, 80EE column 6 is capped at 100000, compared through
                                ' Val. For earlier years it is left as typed, although a column 5
                                ' edit in those years would zero the row.
                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        Case Is < 2013

                                        Case Is >= 2013
                                            If Val(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                                dgv.CurrentRow.Cells(6).Value = 100000
                                            End If

                                    End Select

                                ' From 2012 the 80DDB test only turns a zero or non-numeric column
                                ' 6 into the number 0, and any non-zero amount stays uncapped.
                                ' Earlier years leave column 6 unchanged.
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is < 2012

                                        Case Is >= 2012
                                            If Val(dgv.CurrentRow.Cells(6).Value) = 0 Then
                                                dgv.CurrentRow.Cells(6).Value = 0
                                            End If

                                    End Select

                                ' The ceiling here is the half-claim limit of 25000, not the 50000
                                ' claim threshold used for column 5, so a typed 30000 becomes
                                ' 25000.
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is < 2012

                                        Case Is >= 2012
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 25000 Then
                                                dgv.CurrentRow.Cells(6).Value = 25000
                                            End If
                                    End Select

                                ' From 2012, 80TTA column 6 is capped at 10000, so 12000 becomes
                                ' 10000. Earlier years leave the typed value.
                                Case "Deduction under section 80TTA"
                                    Select Case gCurrentFinyear

                                        Case Is < 2012

                                        Case Is >= 2012
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 10000 Then
                                                dgv.CurrentRow.Cells(6).Value = 10000
                                            End If
                                    End Select

                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear

                                        ' The year split matches the column 5 rule: capped at
                                        ' 20000 before 2012, forced to 0 from 2012.
                                        Case Is < 2012
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 20000 Then
                                                dgv.CurrentRow.Cells(6).Value = 20000
                                            End If
                                        Case Is >= 2012
                                            ' The test uses Val, so any non-zero numeric value
                                            ' becomes 0. Text that Val reads as 0 is not rewritten
                                            ' here.
                                            If Val(dgv.CurrentRow.Cells(6).Value) <> 0 Then
                                                dgv.CurrentRow.Cells(6).Value = 0
                                            End If
                                    End Select

                                Case "Deduction under section 80D"
                                    Select Case gCurrentFinyear
                                        ' The 80D brackets here must stay in step with the ones
                                        ' used when column 5 is left. Otherwise the same claim
                                        ' would cap differently depending on which cell was
                                        ' edited.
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

                                ' 80DD keeps its single 100000 ceiling for column 6 in every year.
                                Case "Deduction under section 80DD"
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000
                                    End If

                                ' 80GG column 6 uses the same year split as column 5: 24000 before
                                ' 2016 and 60000 from 2016. A typed 30000 in 2015 therefore
                                ' becomes 24000.
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        Case Is < 2016
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 24000 Then
                                                dgv.CurrentRow.Cells(6).Value = 24000
                                            End If
                                        Case Else
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 60000 Then
                                                dgv.CurrentRow.Cells(6).Value = 60000
                                            End If
                                    End Select
                                ' 80U column 6 is capped at 100000 for every year.
                                Case "Deduction under section 80U"
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000
                                    End If
                            End Select
                            ' After any edit to column 6, column 7 is overwritten with the capped
                            ' column 6 value for every section label, including labels with no
                            ' rule above. A different figure typed into column 7 earlier is lost
                            ' whenever column 6 is edited again.
                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(6).Value
                        End If


                        ' Column 7 is capped on its own. Column 6 is not read or changed here, so
                        ' column 7 can end up below column 6.
                        If dgv.CurrentCell.ColumnIndex = 7 Then
                            ' The same two DBNull checks guard column 7, in the other order.
                            ' Either empty cell returns before the caps and the rounding, so
                            ' blanking column 7 leaves it blank.
                            If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                                Return
                            End If

                            If IsDBNull(dgv.CurrentRow.Cells(7).Value) Then
                                Return
                            End If
                            ' A label with no Case here leaves column 7 exactly as typed. Unlike
                            ' the column 6 path, nothing is copied afterwards.
                            Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                                ' For 80EEA, a column 7 edit before 2019 clears the claim and both
                                ' derived amounts. From 2019 only column 7 is changed, capped at
                                ' 150000.
                                Case "Deduction under section 80EEA"
                                    Select Case gCurrentFinyear
                                        Case Is < 2019
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0

                                        Case Is >= 2019
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 150000 Then
                                                dgv.CurrentRow.Cells(7).Value = 150000
                                            End If
                                    End Select

                                ' 80EEB column 7 follows the 80EEA rule. The row is cleared before
                                ' 2019, and from 2019 a deductible amount above 150000 is cut to
                                ' 150000.
                                Case "Deduction under section 80EEB"
                                    Select Case gCurrentFinyear
                                        Case Is < 2019
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0

                                        Case Is >= 2019
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 150000 Then
                                                dgv.CurrentRow.Cells(7).Value = 150000
                                            End If
                                    End Select


                                ' Before 2018, column 7 for 80TTB is kept as typed. From 2018 a
                                ' value of 55000 is cut to 50000.
                                Case "Deduction under section 80TTB"
                                    Select Case gCurrentFinyear
                                        Case Is < 2018

                                        Case Is >= 2018
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 50000 Then
                                                dgv.CurrentRow.Cells(7).Value = 50000
                                            End If

                                    End Select

                                Case "Deduction under section 80GGC"
                                    Select Case gCurrentFinyear
                                        ' As in column 6, for 80GGC and 80GGA column 7 is always
                                        ' taken from column 5, so a hand-entered deductible amount
                                        ' is replaced.
                                        Case Is >= 2018
                                            If Val(dgv.CurrentRow.Cells(5).Value) = 0 Then
                                                dgv.CurrentRow.Cells(7).Value = 0
                                            Else
                                                dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                            End If


                                        ' Before 2018 a column 7 edit for 80GGC clears the whole
                                        ' row, as the column 5 and column 6 paths do.
                                        Case Else
                                            dgv.CurrentRow.Cells(5).Value = 0
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                    End Select

                                ' From 2012, 80GGA column 7 is rebuilt from Val of column 5, so a
                                ' typed 5000 against a claim of 8000 becomes 8000. Earlier years
                                ' clear the row.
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

                                ' From 2013, 80EE column 7 is capped at 100000 through a Val
                                ' comparison. Before 2013 it is left as typed.
                                Case "Deduction under section 80EE"
                                    Select Case gCurrentFinyear
                                        Case Is < 2013

                                        Case Is >= 2013
                                            If Val(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                                dgv.CurrentRow.Cells(7).Value = 100000
                                            End If

                                    End Select
                                ' From 2012 the 80DDB rule only turns a zero or non-numeric column
                                ' 7 into the number 0. Non-zero amounts are not capped, and
                                ' earlier years leave the value alone.
                                Case "Deduction under section 80DDB"
                                    Select Case gCurrentFinyear
                                        Case Is < 2012

                                        Case Is >= 2012
                                            If Val(dgv.CurrentRow.Cells(7).Value) = 0 Then
                                                dgv.CurrentRow.Cells(7).Value = 0
                                            End If

                                    End Select


                                ' From 2012, 80CCG column 7 has the same 25000 ceiling as column
                                ' 6. Earlier years keep the typed value.
                                Case "Deduction under section 80CCG"
                                    Select Case gCurrentFinyear
                                        Case Is < 2012

                                        Case Is >= 2012
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 25000 Then
                                                dgv.CurrentRow.Cells(7).Value = 25000
                                            End If

                                    End Select

                                ' From 2012, 80TTA column 7 is capped at 10000. It is left
                                ' unchanged for earlier years.
                                Case "Deduction under section 80TTA"

                                    Select Case gCurrentFinyear
                                        Case Is < 2012

                                        Case Is >= 2012
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 10000 Then
                                                dgv.CurrentRow.Cells(7).Value = 10000
                                            End If

                                    End Select

                                Case "Deduction under section 80CCF"
                                    Select Case gCurrentFinyear

                                        ' Before 2012, a deductible amount above 20000 for 80CCF
                                        ' is cut to 20000.
                                        Case Is < 2012
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 20000 Then
                                                dgv.CurrentRow.Cells(7).Value = 20000
                                            End If
                                        ' From 2012 any non-zero deductible amount for 80CCF is
                                        ' forced back to 0.
                                        Case Is >= 2012
                                            If Val(dgv.CurrentRow.Cells(7).Value) <> 0 Then
                                                dgv.CurrentRow.Cells(7).Value = 0
                                            End If
                                    End Select

                                Case "Deduction under section 80D"
                                    Select Case gCurrentFinyear
                                        ' These 80D brackets repeat the column 5 and column 6
                                        ' rules and need the same changes whenever a limit moves.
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

                                ' 80DD column 7 has the 100000 ceiling in every year, matching the
                                ' column 5 and column 6 paths.
                                Case "Deduction under section 80DD"
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    End If

                                ' 80GG column 7 repeats the 24000 and 60000 ceilings, split at
                                ' 2016.
                                Case "Deduction under section 80GG"
                                    Select Case gCurrentFinyear
                                        Case Is < 2016
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 24000 Then
                                                dgv.CurrentRow.Cells(7).Value = 24000
                                            End If
                                        Case Else
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 60000 Then
                                                dgv.CurrentRow.Cells(7).Value = 60000
                                            End If

                                    End Select

                                ' 80U column 7 keeps the fixed 100000 ceiling in every year.
                                Case "Deduction under section 80U"
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    End If
                            End Select
                        End If



            End Select

            ' This runs whichever column was left, including the text columns, but not after any
            ' of the early Returns. A DBNull cell among 5 to 7 is left as is; CDbl of non-numeric
            ' text throws and the message below is shown. Math.Round uses banker's
            ' rounding, so with whole rupees 10000.5 becomes 10000 and 10001.5 becomes 10002.
            If roundoffsalflag = True Then
                ' Each cell is rounded on its own. In whole-unit mode, an 80CCG claim of 25001
                ' gives halves of 12500.5, which round to 12500 in columns 6 and 7 while column 5
                ' keeps 25001.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 0)
            Else
                ' Two-decimal mode keeps paise, so 1234.5678 is stored as 1234.57.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 2)
                ' In two-decimal mode the same 80CCG claim of 25001 keeps 12500.5 in columns 6 and
                ' 7, because the half already fits in two decimals.
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 2)
            End If

        Catch ex As Exception
            ' Cells already written before the failure keep their new values, so a row can be left
            ' partly updated.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

End Class
