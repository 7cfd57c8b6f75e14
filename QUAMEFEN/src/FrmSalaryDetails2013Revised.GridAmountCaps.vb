' Caps and rounds the three amount cells of the current row in one of the form's deduction or
' allowance grids. It reads three pieces of form state: dgvedit picks the grid, gCurrentFinyear
' picks the limits, and roundoffsalflag picks whole-number or two-decimal rounding. An edit to
' column 5 rewrites both derived columns 6 and 7 from it, an edit to column 6 is capped and then
' copied into column 7, and an edit to column 7 is capped on its own. The same twelve deduction
' names and their year thresholds appear in all three branches, so changing one limit means
' changing it in each branch. Every path ends in the shared rounding step unless a DBNull check
' returns first or an exception is raised.
Option Compare Text

Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs when the grid's cell text editor loses focus. It picks the grid named by dgvedit and
    ''' works on its current row. If the edited column is 5, 6 or 7, it caps the amounts by the
    ''' deduction named in column 3 and by gCurrentFinyear. Then it rounds columns 5, 6 and 7 of
    ''' that row.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(sender As Object, e As EventArgs)
        ' The Try also covers the grid choice, so a failure anywhere from here to the rounding
        ' ends in the single message box in the Catch.
        Try
            ' This new grid is only a fallback. When dgvedit matches none of the three cases, dgv
            ' stays a grid that is not on the form, and the rest of the method works on it instead
            ' of a form grid.
            Dim dgv As New Telerik.WinControls.UI.RadGridView
            ' Under Option Compare Text this string match on dgvedit ignores letter case.
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    dgv = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    dgv = DgvChapterVIA80C
                Case "DGVAllowances"
                    dgv = DGVAllowances
            End Select
            ' DirectCast throws InvalidCastException when sender is any other element type. That
            ' exception also ends in the Catch below.
            Dim textbox As Telerik.WinControls.UI.RadTextBoxEditorElement = DirectCast(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
            ' The cases match the column's Name property, not the FieldName it is bound to. Amount
            ' columns match none of the first three cases and so reach Case Else, where the work
            ' is chosen by column index instead.
            Select Case (dgv.Columns(dgv.CurrentCell.ColumnIndex).Name)
                ' Edits to these text columns change no amounts. After this Select they still pass
                ' through the rounding step, which rounds columns 5 to 7 of the row as they stand.
                Case "AllDesc", "Description"
                    If textbox.Text.Length > 49 Then
                    End If
                Case "Section"
                    If textbox.Text.Length > 6 Then
                    End If
                ' The three index tests below are separate Ifs, but only one of them can hold for
                ' a given edit, because the current cell's index does not change inside the
                ' handler.
                Case Else
                        ' Columns are addressed by fixed position: 3 holds the deduction name, 5
                        ' the entered amount, and 6 and 7 the two amounts derived from it.
                        ' Reordering the grid's columns would make these branches read and write
                        ' the wrong cells.
                        If dgv.CurrentCell.ColumnIndex = 5 Then
                            ' A DBNull name or amount returns at once. That return also skips the
                            ' rounding at the end of the method.
                            If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                                Return
                            End If
                            If IsDBNull(dgv.CurrentRow.Cells(5).Value) Then
                                Return
                            End If
                            ' The Select below needs the whole stored name in column 3 to match,
                            ' not just the section code inside it.
                            Dim sl As String = CStr(dgv.CurrentRow.Cells(3).Value)
                            ' Option Compare Text makes these string cases case-insensitive, so
                            ' "deduction under section 80ttb" also matches. Any other difference
                            ' in wording or spacing falls through to Case Else.
                            Select Case (sl)
                                Case "Deduction under section 80TTB"
                                    ' Each section is gated on gCurrentFinyear. Before the year in
                                    ' its test, the column-5 branch zeroes columns 5, 6 and 7, so
                                    ' the entered amount is discarded rather than kept uncapped.
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2018 Then
                                        ' CDbl throws on text that is not a number, which ends in
                                        ' the Catch. The Val calls used for some sections instead
                                        ' read the leading digits and give 0 when there are none.
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                            ' Example for 80TTB from 2018: 65000 entered stays
                                            ' 65000 in column 5 and puts 50000 in columns 6 and 7.
                                            dgv.CurrentRow.Cells(6).Value = 50000
                                            dgv.CurrentRow.Cells(7).Value = 50000
                                        Else
                                            ' The raw object in cell 5 is copied here, not a
                                            ' converted number. The rounding at the end converts
                                            ' it afterwards.
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If
                                    Else
                                        ' Example: with gCurrentFinyear 2017, an 80TTB entry of
                                        ' 30000 becomes 0 in all three columns.
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If
                                Case "Deduction under section 80GGC"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2018 Then
                                        ' For 80GGC, and 80GGA below, there is no cap. Columns 6
                                        ' and 7 take Val of column 5, so text with no leading
                                        ' number becomes 0 instead of throwing.
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0.0 Then
                                            ' Example: a column 5 of "" or "abc" gives Val 0, so
                                            ' both derived columns become 0. An entry of "2500"
                                            ' gives 2500 in each.
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                            dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        End If
                                    Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If
                                Case "Deduction under section 80GGA"
                                    Dim filter As Integer = gCurrentFinyear
                                    ' 80GGA opens from 2012, an earlier threshold than the 2018
                                    ' used for 80GGC. Otherwise its two branches match those of
                                    ' 80GGC.
                                    If filter >= 2012 Then
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0.0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                            dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        End If
                                    Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If

                                ' 80EE tests with Val but copies with CDbl, so the derived columns
                                ' hold a converted Double rather than the raw cell object.
                                Case "Deduction under section 80EE"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2013 Then
                                        ' Example for 80EE from year 2013 on: an entry of 150000
                                        ' gives 100000 in columns 6 and 7, while 80000 is copied
                                        ' unchanged.
                                        If Val(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                            dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                        End If
                                    Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If
                                Case "Deduction under section 80DDB"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        ' 80DDB has no cap. A zero entry gives 0 in columns 6 and
                                        ' 7, and any other value is copied through CDbl.
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0.0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                            dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                        End If
                                    Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If
                                Case "Deduction under section 80CCG"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        ' 80CCG allows half of the entered amount, up to 25000.
                                        ' Example: 40000 gives 20000 and 60000 gives 25000.
                                        ' Exactly 50000 takes the halving path and also gives
                                        ' 25000.
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                            dgv.CurrentRow.Cells(6).Value = 25000
                                            dgv.CurrentRow.Cells(7).Value = 25000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                            dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                        End If
                                    Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If

                                Case "Deduction under section 80TTA"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        ' Example for 80TTA from 2012: 12000 gives 10000, and 8000
                                        ' is copied unchanged.
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 10000 Then
                                            dgv.CurrentRow.Cells(6).Value = 10000
                                            dgv.CurrentRow.Cells(7).Value = 10000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If
                                    Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If
                                ' 80CCF runs the other way from the other sections. From 2012 on,
                                ' columns 6 and 7 are forced to 0, but column 5 keeps what was
                                ' typed. Before 2012, the amount is capped at 20000.
                                Case "Deduction under section 80CCF"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    Else
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 20000 Then
                                            dgv.CurrentRow.Cells(6).Value = 20000
                                            dgv.CurrentRow.Cells(7).Value = 20000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If
                                    End If
                                ' 80D has three tiers by year: 100000 from 2018, 60000 for 2015 to
                                ' 2017, and 40000 otherwise. Example: in 2016, 75000 entered gives
                                ' 60000. Any year below 2015 uses the 40000 tier.
                                Case "Deduction under section 80D"
                                    Dim filter As Integer = gCurrentFinyear
                                    ' Case Is >= 2018 is tested first, so 2018 and later years
                                    ' never reach the listed 2015 to 2017 case.
                                    Select Case filter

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
                                ' 80DD and 80U have no year test, so the 100000 cap applies to
                                ' every financial year.
                                Case "Deduction under section 80DD"
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If
                                ' 80GG is capped at 60000 from 2016 on and at 24000 before that.
                                ' Example: in 2015, 30000 gives 24000.
                                Case "Deduction under section 80GG"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2016 Then
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 60000 Then
                                            dgv.CurrentRow.Cells(6).Value = 60000
                                            dgv.CurrentRow.Cells(7).Value = 60000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If
                                    Else
                                        If CDbl(dgv.CurrentRow.Cells(5).Value) > 24000 Then
                                            dgv.CurrentRow.Cells(6).Value = 24000
                                            dgv.CurrentRow.Cells(7).Value = 24000
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                        End If
                                    End If
                                Case "Deduction under section 80U"
                                    ' Example for 80U: 150000 gives 100000 in columns 6 and 7,
                                    ' whatever the year.
                                    If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    Else
                                        dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                        dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                    End If
                                ' Deductions not listed above are copied from column 5 to columns
                                ' 6 and 7 without any cap.
                                Case Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End Select
                        End If
                        ' Editing column 6 caps only column 6, using the same limits as the
                        ' column-5 branch. Column 5 is left as typed, so column 6 may end up
                        ' differing from it.
                        If dgv.CurrentCell.ColumnIndex = 6 Then
                            ' Here column 6 is checked for DBNull before column 3, the reverse of
                            ' the column-5 branch. A DBNull in either one returns and skips the
                            ' rounding.
                            If IsDBNull(dgv.CurrentRow.Cells(6).Value) Then
                                Return
                            End If
                            If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                                Return
                            End If
                            Dim sl12 As String = CStr(dgv.CurrentRow.Cells(3).Value)
                            ' With no Case Else, a deduction not named below, or a year that has
                            ' no rule for it, leaves column 6 as typed.
                            Select Case (sl12)
                                Case "Deduction under section 80TTB"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2018 Then
                                        ' For 80TTB before 2018 this branch leaves column 6 as
                                        ' typed, whereas an edit to column 5 in those years zeroes
                                        ' the row. Example from 2018: 70000 typed becomes 50000.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 50000 Then
                                            dgv.CurrentRow.Cells(6).Value = 50000
                                        End If
                                    End If
                                ' For 80GGC and 80GGA, a value typed into column 6 is always
                                ' replaced by Val of column 5. Before the threshold year, all
                                ' three columns are zeroed, the same as in the column-5 branch.
                                Case "Deduction under section 80GGC"
                                    ' Example for 80GGC from 2018: typing 9000 into column 6 while
                                    ' column 5 holds 5000 resets column 6 to 5000. The copy after
                                    ' the Select then sets column 7 to 5000.
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2018 Then
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0.0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        End If
                                    Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If
                                Case "Deduction under section 80GGA"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0.0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                        Else
                                            dgv.CurrentRow.Cells(6).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        End If
                                    Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If
                                Case "Deduction under section 80EE"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2013 Then
                                        ' Example for 80EE from 2013: 120000 typed becomes 100000.
                                        ' Earlier years keep the typed value.
                                        If Val(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(6).Value = 100000
                                        End If
                                    End If
                                Case "Deduction under section 80DDB"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        ' No cap applies to 80DDB here. Text that Val reads as 0,
                                        ' such as "abc", is replaced by the number 0, and any
                                        ' nonzero entry is kept.
                                        If Val(dgv.CurrentRow.Cells(6).Value) = 0.0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                        End If
                                    End If
                                Case "Deduction under section 80CCG"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        ' The halving from the column-5 branch is not applied
                                        ' here. 20000 typed stays 20000 even when column 5 holds
                                        ' 30000, and 40000 becomes 25000.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 25000 Then
                                            dgv.CurrentRow.Cells(6).Value = 25000
                                        End If
                                    End If
                                Case "Deduction under section 80TTA"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 10000 Then
                                            dgv.CurrentRow.Cells(6).Value = 10000
                                        End If
                                    End If
                                ' From 2012 on, any nonzero 80CCF amount typed here is reset to 0.
                                Case "Deduction under section 80CCF"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        If Val(dgv.CurrentRow.Cells(6).Value) <> 0.0 Then
                                            dgv.CurrentRow.Cells(6).Value = 0
                                        End If
                                    Else
                                        ' Before 2012 the 80CCF cap of 20000 matches the one in
                                        ' the column-5 branch. Example: 26000 becomes 20000.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 20000 Then
                                            dgv.CurrentRow.Cells(6).Value = 20000
                                        End If
                                    End If
                                Case "Deduction under section 80D"
                                    Dim filter As Integer = gCurrentFinyear
                                    Select Case filter
                                        Case Is >= 2018
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                                dgv.CurrentRow.Cells(6).Value = 100000
                                            End If
                                        Case 2015, 2016, 2017
                                            ' Example in 2016: 75000 typed into column 6 becomes
                                            ' 60000, and the copy after the Select carries 60000
                                            ' into column 7.
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 60000 Then
                                                dgv.CurrentRow.Cells(6).Value = 60000
                                            End If
                                        Case Else
                                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 40000 Then
                                                dgv.CurrentRow.Cells(6).Value = 40000
                                            End If

                                    End Select
                                Case "Deduction under section 80DD"
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000
                                    End If
                                Case "Deduction under section 80GG"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2016 Then
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 60000 Then
                                            dgv.CurrentRow.Cells(6).Value = 60000
                                        End If
                                    Else
                                        ' Example before 2016: 25000 typed into column 6 becomes
                                        ' 24000.
                                        If CDbl(dgv.CurrentRow.Cells(6).Value) > 24000 Then
                                            dgv.CurrentRow.Cells(6).Value = 24000
                                        End If
                                    End If
                                Case "Deduction under section 80U"
                                    If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(6).Value = 100000
                                    End If
                            End Select
                            ' After any capping, column 7 always mirrors column 6, including for
                            ' deductions not listed in this Select.
                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(6).Value
                        End If
                        ' Editing column 7 caps only column 7 and never writes back to column 6.
                        ' This lets the two columns differ, unlike an edit in column 6.
                        If dgv.CurrentCell.ColumnIndex = 7 Then
                            ' Column 3 is checked before column 7 here. A DBNull in either one
                            ' returns before the rounding.
                            If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                                Return
                            End If
                            If IsDBNull(dgv.CurrentRow.Cells(7).Value) Then
                                Return
                            End If
                            Dim sl As String = CStr(dgv.CurrentRow.Cells(3).Value)
                            ' This Select has no Case Else. For a deduction not named below, or a
                            ' named one with no rule for the current year, column 7 keeps the
                            ' typed value.
                            Select Case (sl)
                                Case "Deduction under section 80TTB"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2018 Then
                                        ' Example for 80TTB from 2018: 55000 in column 7 becomes
                                        ' 50000, and columns 5 and 6 are left as they were.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 50000 Then
                                            dgv.CurrentRow.Cells(7).Value = 50000
                                        End If
                                    End If
                                ' As in the column-6 branch, column 7 for 80GGC and 80GGA always
                                ' takes column 5's amount, and the typed value is ignored.
                                Case "Deduction under section 80GGC"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2018 Then
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0.0 Then
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        End If
                                    Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If
                                Case "Deduction under section 80GGA"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        If Val(dgv.CurrentRow.Cells(5).Value) = 0.0 Then
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgv.CurrentRow.Cells(7).Value = Val(dgv.CurrentRow.Cells(5).Value)
                                        End If
                                    Else
                                        dgv.CurrentRow.Cells(5).Value = 0
                                        dgv.CurrentRow.Cells(6).Value = 0
                                        dgv.CurrentRow.Cells(7).Value = 0
                                    End If
                                Case "Deduction under section 80EE"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2013 Then
                                        ' Example for 80EE from 2013: 130000 typed into column 7
                                        ' becomes 100000, while column 6 may still hold a
                                        ' different amount.
                                        If Val(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                            dgv.CurrentRow.Cells(7).Value = 100000
                                        End If
                                    End If
                                Case "Deduction under section 80DDB"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        ' As in the column-6 branch, 80DDB only turns a value that
                                        ' Val reads as 0 into the number 0.
                                        If Val(dgv.CurrentRow.Cells(7).Value) = 0.0 Then
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        End If
                                    End If
                                Case "Deduction under section 80CCG"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        ' For 80CCG, 30000 typed into column 7 becomes 25000
                                        ' regardless of what columns 5 and 6 hold.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 25000 Then
                                            dgv.CurrentRow.Cells(7).Value = 25000
                                        End If
                                    End If
                                Case "Deduction under section 80TTA"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 10000 Then
                                            dgv.CurrentRow.Cells(7).Value = 10000
                                        End If
                                    End If
                                Case "Deduction under section 80CCF"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2012 Then
                                        ' From 2012 a nonzero 80CCF value in column 7 becomes 0.
                                        ' Before 2012 it is capped at 20000 instead.
                                        If Val(dgv.CurrentRow.Cells(7).Value) <> 0.0 Then
                                            dgv.CurrentRow.Cells(7).Value = 0
                                        End If
                                    Else
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 20000 Then
                                            dgv.CurrentRow.Cells(7).Value = 20000
                                        End If
                                    End If
                                Case "Deduction under section 80D"
                                    Dim filter As Integer = gCurrentFinyear
                                    Select Case filter
                                        Case Is >= 2018
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                                dgv.CurrentRow.Cells(7).Value = 100000
                                            End If
                                        Case 2015, 2016, 2017
                                            ' Example in 2017: 65000 typed into column 7 becomes
                                            ' 60000, and column 6 is not touched.
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 60000 Then
                                                dgv.CurrentRow.Cells(7).Value = 60000
                                            End If
                                        Case Else
                                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 40000 Then
                                                dgv.CurrentRow.Cells(7).Value = 40000
                                            End If
                                    End Select
                                Case "Deduction under section 80DD"
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    End If
                                Case "Deduction under section 80GG"
                                    Dim filter As Integer = gCurrentFinyear
                                    If filter >= 2016 Then
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 60000 Then
                                            dgv.CurrentRow.Cells(7).Value = 60000
                                        End If
                                    Else
                                        ' Example before 2016: 25000 typed into column 7 becomes
                                        ' 24000. From 2016 on, 65000 becomes 60000.
                                        If CDbl(dgv.CurrentRow.Cells(7).Value) > 24000 Then
                                            dgv.CurrentRow.Cells(7).Value = 24000
                                        End If
                                    End If
                                Case "Deduction under section 80U"
                                    If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                        dgv.CurrentRow.Cells(7).Value = 100000
                                    End If
                            End Select

                        End If
            End Select

            ' Rounding runs for every edited column, including description and section edits. A
            ' DBNull cell is skipped; if one holds non-numeric text, CDbl throws and the Catch
            ' reports it. Any cells assigned before that point keep their new values.
            If roundoffsalflag = True Then
                ' Math.Round with no mode rounds a half to the even neighbour. 2.5 becomes 2 and
                ' 3.5 becomes 4 here, and 10.125 becomes 10.12 in the two-decimal branch.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 0)
                ' Example with roundoffsalflag True: an uncapped copy of 12345.6 in column 6
                ' becomes 12346, matching column 5 rounded on the line above. Capped values are
                ' whole numbers already and stay unchanged.
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 0)
            Else
                ' Example in the two-decimal branch: 1234.567 becomes 1234.57, and a capped 50000
                ' stays 50000.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 2)
            End If
        Catch ex As Exception
            ' Every failure in this handler, whether a cast, a conversion or a missing grid,
            ' surfaces only as this message. Any cell values changed before the failure are not
            ' rolled back.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


End Class
