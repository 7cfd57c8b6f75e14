' Applies per-section limits to deduction amounts in a salary grid row when the grid's text editor
' is left, then rounds the row's three amount columns. The handler picks the grid from the
' form-level name held in dgvedit and finds the edited column from the current cell. It then
' branches first on the column's name and then on its position: 5 for the claimed amount, 6 and 7
' for the allowed amounts. For amount columns, the description text in column 3 and the year in
' gCurrentFinyear select a limit, and results are written back into the same row. roundoffsalflag
' decides between whole numbers and two decimals, and any exception raised in the handler is
' caught and reported through ShowMessage.
Option Compare Text
Imports System.Math
Imports QUAMEFEN.modCommon
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs when the grid's text editor loses focus. Column 3 holds the deduction description,
    ''' column 5 the claimed amount, and columns 6 and 7 the two allowed amounts. Leaving column 5
    ''' rebuilds 6 and 7 from it. Leaving 6 caps 6 and copies it to 7. Leaving 7 caps 7 alone. Every
    ''' path that does not exit early then rounds columns 5 to 7.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(sender As Object, e As EventArgs)
        ' Every step, from picking the grid to the rounding, sits in this one block, so a failure
        ' at any point skips the writes that would have followed. The Exit Sub statements inside
        ' also leave from here, and with no Finally block nothing else runs on those exits.
        Try

            ' dgvedit must name one of the three grids below. For any other value dgvr stays this
            ' new, empty grid rather than one shown on the form.
            Dim dgvr As New Telerik.WinControls.UI.RadGridView
            ' Option Compare Text applies to this Select Case too, so the grid names are matched
            ' without regard to case; a name spelled with other capitals still picks the same
            ' grid.
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    ' Assigning replaces the reference, so the grid created just above is dropped
                    ' and all the reads and writes that follow go to the form's own control.
                    dgvr = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    ' The same column-position rules run for this grid; a row here only gets a
                    ' limit when its column 3 text equals one of the listed descriptions.
                    dgvr = DgvChapterVIA80C
                Case "DGVAllowances"
                    ' This grid is read with the same layout: column 3 as the description and
                    ' columns 5 to 7 as the claimed and allowed amounts.
                    dgvr = DGVAllowances
            End Select

            ' sender must be the text editor element. With any other sender this implicit
            ' conversion throws an InvalidCastException, which the Catch turns into a message.
            Dim radtxtelm As Telerik.WinControls.UI.RadTextBoxEditorElement
            ' The element is used only for the length of its text in the text-column branches. The
            ' amount branches never read it and take their values from the row's cells instead.
            radtxtelm = sender

            ' Text columns are picked by name here, but the amount rules below go by column
            ' positions 5, 6 and 7. Moving a column therefore changes which rule applies, even
            ' when its name stays the same.
            Select Case CType(dgvr.Columns(CType(dgvr.CurrentCell, GridCellElement).ColumnIndex), GridViewColumn).Name
                ' Because of Option Compare Text these names also match in other capitals. Either
                ' name counts as a description column, whichever grid is being edited.
                Case "AllDesc", "Description"
                    If radtxtelm.Text.Length > 49 Then
                    End If
                ' A column named Section takes this branch in any of the three grids.
                Case "Section"
                    If radtxtelm.Text.Length > 6 Then
                    End If

                ' The three position tests below are separate If blocks rather than ElseIf, but
                ' only one can match, because nothing between them moves the current cell. A
                ' column at any other position, such as 4, gets no limit and goes straight to the
                ' rounding.
                Case Else
                    ' Editing the claimed amount rebuilds both allowed columns from it, so any
                    ' value typed earlier into column 6 or 7 is overwritten.
                    If CType(dgvr.CurrentCell, GridCellElement).ColumnIndex = 5 Then
                        ' A missing description or claimed amount leaves the row as it is. Exit
                        ' Sub also skips the rounding at End1.
                        If IsDBNull(dgvr.CurrentRow.Cells(3).Value) Then
                            Exit Sub
                        End If
                        If IsDBNull(dgvr.CurrentRow.Cells(5).Value) Then
                            Exit Sub
                        End If
                        ' Option Compare Text makes these matches ignore case, but otherwise the
                        ' description must match word for word, spaces included. A description not
                        ' listed falls to Case Else and is copied with no limit.
                        Select Case CStr(dgvr.CurrentRow.Cells(3).Value)
                            Case "Deduction under section 80EEA"         '1.5 Lac
                                ' Years before the listed start year clear all three columns,
                                ' including the claimed amount. Example for 2020: a claim of
                                ' 200000 gives 150000 in columns 6 and 7, and a claim of 120000
                                ' gives 120000.
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' CDbl parses text by the current culture and throws on
                                        ' letters, which sends the whole edit to the Catch before
                                        ' columns 6 and 7 are written.
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 150000 Then
                                            ' The limit is written as an Integer literal; the
                                            ' rounding below replaces it with the Double that
                                            ' Round returns.
                                            dgvr.CurrentRow.Cells(6).Value = 150000
                                            dgvr.CurrentRow.Cells(7).Value = 150000
                                        Else
                                            ' A claim of exactly 150000 is not greater than the
                                            ' limit, so it takes this branch and is copied
                                            ' unchanged. The copy keeps whatever type column 5
                                            ' holds until the rounding converts all three cells.
                                            dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                            dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        ' Column 5 is zeroed along with the allowed columns, so
                                        ' the amount typed as the claim does not survive in these
                                        ' years.
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EEB"         '1.5 Lac
                                ' Same limit and start year as the section above.
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 150000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 150000
                                            dgvr.CurrentRow.Cells(7).Value = 150000
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                            dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80TTB"         '50000
                                Select Case gCurrentFinyear
                                    ' 50000 from 2018. Earlier years clear all three columns.
                                    Case Is >= 2018
                                        ' Example for 2019: a claim of 65000 gives 50000 in both
                                        ' allowed columns, while a claim of 42000 is copied as
                                        ' 42000.
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 50000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 50000
                                            dgvr.CurrentRow.Cells(7).Value = 50000
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                            dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGC"         'UNLIMITED
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Val reads the leading digits and gives 0 for text that
                                        ' is not a number, where the CDbl used by the capped
                                        ' sections throws and ends in the Catch. There is no limit
                                        ' here, so both allowed columns follow the claim.
                                        If Val(dgvr.CurrentRow.Cells(5).Value) = 0 Then
                                            ' A claim such as abc, which Val reads as 0, writes 0
                                            ' into both allowed columns while column 5 keeps the
                                            ' text.
                                            dgvr.CurrentRow.Cells(6).Value = 0
                                            dgvr.CurrentRow.Cells(7).Value = 0
                                        Else
                                            ' Val returns a Double, so the allowed columns get a
                                            ' Double here. Example for 2019: a claim of 25000
                                            ' gives 25000 in both.
                                            dgvr.CurrentRow.Cells(6).Value = Val(dgvr.CurrentRow.Cells(5).Value)
                                            dgvr.CurrentRow.Cells(7).Value = Val(dgvr.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        ' Before 2018 the claim is cleared together with both
                                        ' allowed amounts, as in the capped sections.
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGA"         'UNLIMITED
                                Select Case gCurrentFinyear
                                    ' Same handling as the section above, starting from 2012.
                                    Case Is >= 2012
                                        ' Example for 2013: a claim of 18000 gives 18000 in both
                                        ' allowed columns, and a claim that Val reads as 0 gives
                                        ' 0.
                                        If Val(dgvr.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvr.CurrentRow.Cells(6).Value = 0
                                            dgvr.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = Val(dgvr.CurrentRow.Cells(5).Value)
                                            dgvr.CurrentRow.Cells(7).Value = Val(dgvr.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EE"          '1 Lac
                                Select Case gCurrentFinyear
                                    ' The 2016 branch must stay above the 2013 branch, since a
                                    ' year such as 2017 also satisfies Is >= 2013. Limits are
                                    ' 50000 from 2016 and 100000 for 2013 to 2015, and everything
                                    ' is cleared before 2013. Example: a claim of 80000 gives
                                    ' 80000 in 2014 and 50000 in 2017.
                                    Case Is >= 2016
                                        ' Val stops at the first character that cannot belong to a
                                        ' number, so this comparison uses only the leading numeric
                                        ' part of the claim.
                                        If Val(dgvr.CurrentRow.Cells(5).Value) > 50000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 50000
                                            dgvr.CurrentRow.Cells(7).Value = 50000
                                        Else
                                            ' Below the limit the claim is converted with CDbl
                                            ' before it is copied, so both allowed columns hold a
                                            ' Double.
                                            dgvr.CurrentRow.Cells(6).Value = CDbl(dgvr.CurrentRow.Cells(5).Value)
                                            dgvr.CurrentRow.Cells(7).Value = CDbl(dgvr.CurrentRow.Cells(5).Value)
                                        End If
                                    ' Example for 2015: a claim of 130000 gives 100000 in both
                                    ' allowed columns, and a claim of exactly 100000 is copied as
                                    ' it is.
                                    Case Is >= 2013
                                        If Val(dgvr.CurrentRow.Cells(5).Value) > 100000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 100000
                                            dgvr.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = CDbl(dgvr.CurrentRow.Cells(5).Value)
                                            dgvr.CurrentRow.Cells(7).Value = CDbl(dgvr.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80DDB"         'UNLIMITED
                                Select Case gCurrentFinyear
                                    ' The claim is copied with CDbl here, so non-numeric text
                                    ' throws, unlike the Val-based sections above.
                                    Case Is >= 2012
                                        ' A claim that Val reads as 0 writes 0 into both allowed
                                        ' columns without calling CDbl, so only a claim with a
                                        ' nonzero leading number reaches the CDbl copy below.
                                        If Val(dgvr.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvr.CurrentRow.Cells(6).Value = 0
                                            dgvr.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = CDbl(dgvr.CurrentRow.Cells(5).Value)
                                            dgvr.CurrentRow.Cells(7).Value = CDbl(dgvr.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80CCG"         '25000
                                Select Case gCurrentFinyear
                                    ' The allowed amount is half the claim, and the limit of 25000
                                    ' is reached once the claim passes 50000. Example: 30000 gives
                                    ' 15000, 50000 gives 25000 and 80000 gives 25000. Years before
                                    ' 2012 clear all three columns.
                                    Case Is >= 2012
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 50000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 25000
                                            dgvr.CurrentRow.Cells(7).Value = 25000
                                        Else
                                            ' Halving can leave a half unit: a claim of 12345
                                            ' gives 6172.5, which the rounding with
                                            ' roundoffsalflag set turns into 6172, the even
                                            ' neighbour, and otherwise keeps as 6172.5.
                                            dgvr.CurrentRow.Cells(6).Value = CDbl(dgvr.CurrentRow.Cells(5).Value) / 2
                                            dgvr.CurrentRow.Cells(7).Value = CDbl(dgvr.CurrentRow.Cells(5).Value) / 2
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80TTA"         '10000
                                Select Case gCurrentFinyear
                                    ' 10000 from 2012. Earlier years clear all three columns.
                                    Case Is >= 2012
                                        ' Example for 2013: a claim of 12500 gives 10000, and a
                                        ' claim of 8000 is copied as 8000.
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 10000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 10000
                                            dgvr.CurrentRow.Cells(7).Value = 10000
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                            dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80CCF"         '20000
                                Select Case gCurrentFinyear
                                    ' From 2012 on only the allowed columns are zeroed. Column 5
                                    ' keeps the claimed amount as entered, unlike the other
                                    ' sections' cleared years.
                                    Case Is >= 2012
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                    ' Years before 2012 apply a limit of 20000. Example: a claim
                                    ' of 25000 gives 20000, and 15000 is copied as 15000.
                                    Case Else
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 20000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 20000
                                            dgvr.CurrentRow.Cells(7).Value = 20000
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                            dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                        End If
                                End Select
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    ' Years are tested from the newest range down, and the first
                                    ' Case that matches wins. Every year below 2015 takes the
                                    ' 40000 limit, and this section is never cleared. Example: a
                                    ' claim of 75000 allows 75000 in 2019, 60000 in 2016 and 40000
                                    ' in 2013.
                                    Case Is >= 2018
                                        ' Example for 2018: a claim of 120000 gives 100000, and a
                                        ' claim of exactly 100000 is copied, since the test is
                                        ' strictly greater than.
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 100000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 100000
                                            dgvr.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                            dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                        End If
                                    ' This Case lists three exact years; 2018 and later never
                                    ' reach it because the branch above is tested first.
                                    Case 2015, 2016, 2017
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 60000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 60000
                                            dgvr.CurrentRow.Cells(7).Value = 60000
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                            dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        ' Example for 2014: a claim of 45000 gives 40000 in both
                                        ' allowed columns.
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 40000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 40000
                                            dgvr.CurrentRow.Cells(7).Value = 40000
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                            dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                        End If
                                End Select
                            Case "Deduction under section 80DD"
                                ' No year test: the 100000 limit applies in every financial year.
                                If CDbl(dgvr.CurrentRow.Cells(5).Value) > 100000 Then
                                    ' Example: a claim of 125000 gives 100000, and 90000 is copied
                                    ' as 90000, in any year.
                                    dgvr.CurrentRow.Cells(6).Value = 100000
                                    dgvr.CurrentRow.Cells(7).Value = 100000
                                Else
                                    dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                    dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                End If
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    ' 60000 from 2016 and 24000 for every earlier year. The
                                    ' section is never cleared.
                                    Case Is >= 2016
                                        ' Example: a claim of 30000 gives 30000 from 2016 but
                                        ' 24000 in 2015, where the lower limit applies.
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 60000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 60000
                                            dgvr.CurrentRow.Cells(7).Value = 60000
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                            dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        If CDbl(dgvr.CurrentRow.Cells(5).Value) > 24000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 24000
                                            dgvr.CurrentRow.Cells(7).Value = 24000
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                            dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                        End If
                                End Select
                            Case "Deduction under section 80U"
                                ' No year test: the 100000 limit applies in every financial year.
                                If CDbl(dgvr.CurrentRow.Cells(5).Value) > 100000 Then
                                    ' Example: a claim of 150000 gives 100000 in both allowed
                                    ' columns, in any year.
                                    dgvr.CurrentRow.Cells(6).Value = 100000
                                    dgvr.CurrentRow.Cells(7).Value = 100000
                                Else
                                    dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                    dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                                End If
                            ' Descriptions without a rule are copied into both allowed columns as
                            ' claimed, with no limit.
                            Case Else
                                ' The claim is copied as it is, so its type and precision reach
                                ' columns 6 and 7 unchanged until the rounding.
                                dgvr.CurrentRow.Cells(6).Value = dgvr.CurrentRow.Cells(5).Value
                                dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(5).Value
                        End Select
                    End If
                    ' Editing the first allowed amount applies only the section cap, not a
                    ' comparison with the claimed amount in column 5. Column 7 is then set equal
                    ' to it.
                    If CType(dgvr.CurrentCell, GridCellElement).ColumnIndex = 6 Then
                        ' Either DBNull exit here skips the limit, the copy into column 7 and the
                        ' rounding, so column 7 keeps whatever it held before.
                        If IsDBNull(dgvr.CurrentRow.Cells(6).Value) Then
                            Exit Sub
                        End If
                        If IsDBNull(dgvr.CurrentRow.Cells(3).Value) Then
                            Exit Sub
                        End If
                        ' Only the 80GGC and 80GGA branches below read the claim in column 5;
                        ' every other section works from the value typed in column 6.
                        Select Case CStr(dgvr.CurrentRow.Cells(3).Value)
                            Case "Deduction under section 80EEA"         '1.5 Lac
                                ' Before 2019, editing column 6 still clears the claim and both
                                ' allowed amounts.
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' Example for 2020: typing 175000 in column 6 gives 150000
                                        ' in both allowed columns after the copy below, whatever
                                        ' the claim in column 5 is.
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 150000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 150000
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EEB"         '1.5 Lac
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 150000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 150000
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80TTB"         '50000
                                ' Before 2018 no branch matches, so the typed value is kept as
                                ' entered.
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example for 2019: typing 60000 gives 50000, and 45000
                                        ' stays as typed.
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 50000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 50000
                                        End If
                                End Select
                            ' The value typed in column 6 is replaced by the claimed amount from
                            ' column 5. For this section and 80GGA below, an edit to column 6 does
                            ' not stay.
                            Case "Deduction under section 80GGC"         'UNLIMITED
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example: with a claim of 40000, typing 10000 here still
                                        ' leaves 40000 in columns 6 and 7 once the copy below
                                        ' runs.
                                        If Val(dgvr.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvr.CurrentRow.Cells(6).Value = 0
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = Val(dgvr.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGA"         'UNLIMITED
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvr.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvr.CurrentRow.Cells(6).Value = 0
                                        Else
                                            dgvr.CurrentRow.Cells(6).Value = Val(dgvr.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EE"          '1 Lac
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        ' Example: typing 70000 gives 50000 in 2017, while in 2014
                                        ' the same entry stays 70000, because that year's limit is
                                        ' 100000.
                                        If Val(dgvr.CurrentRow.Cells(6).Value) > 50000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 50000
                                        End If
                                    ' Years before 2013 match no branch here, so the typed value
                                    ' is kept.
                                    Case Is >= 2013
                                        If Val(dgvr.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 100000
                                        End If
                                End Select
                            Case "Deduction under section 80DDB"         'UNLIMITED
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvr.CurrentRow.Cells(6).Value) = 0 Then
                                            dgvr.CurrentRow.Cells(6).Value = 0
                                        End If
                                End Select
                            Case "Deduction under section 80CCG"         '25000
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' The typed value is capped, not halved as on the claim
                                        ' path. Example: typing 40000 gives 25000, and 20000 stays
                                        ' as typed.
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 25000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 25000
                                        End If
                                End Select
                            Case "Deduction under section 80TTA"         '10000
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Example for 2015: typing 12000 gives 10000 in both
                                        ' allowed columns after the copy below.
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 10000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 10000
                                        End If
                                End Select
                            Case "Deduction under section 80CCF"         '20000
                                Select Case gCurrentFinyear
                                    ' From 2012 any nonzero value typed here is reset to 0.
                                    ' Earlier years cap it at 20000.
                                    Case Is >= 2012
                                        ' Val reads text it cannot parse as 0, so such text is
                                        ' left as typed here; any nonzero number becomes 0.
                                        If Val(dgvr.CurrentRow.Cells(6).Value) <> 0 Then
                                            dgvr.CurrentRow.Cells(6).Value = 0
                                        End If
                                    Case Else
                                        ' Example for 2011: typing 25000 gives 20000.
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 20000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 20000
                                        End If
                                End Select
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    ' The year ranges and limits match the claim path, applied
                                    ' here to the typed value. Example: typing 65000 gives 60000
                                    ' in 2016 and 40000 in 2013.
                                    Case Is >= 2018
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 100000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 60000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 40000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 40000
                                        End If
                                End Select
                            Case "Deduction under section 80DD"
                                ' No year test, as on the claim path: typing 110000 gives 100000.
                                If CDbl(dgvr.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgvr.CurrentRow.Cells(6).Value = 100000
                                End If
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        ' Example: typing 30000 gives 30000 from 2016 and 24000 in
                                        ' earlier years.
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 60000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgvr.CurrentRow.Cells(6).Value) > 24000 Then
                                            dgvr.CurrentRow.Cells(6).Value = 24000
                                        End If
                                End Select
                            Case "Deduction under section 80U"
                                ' Typing 150000 gives 100000 in every year.
                                If CDbl(dgvr.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgvr.CurrentRow.Cells(6).Value = 100000
                                End If
                            Case Else
                        End Select
                        ' Runs for every description, including unlisted ones, so after editing
                        ' column 6 both allowed columns hold the same value before rounding.
                        dgvr.CurrentRow.Cells(7).Value = dgvr.CurrentRow.Cells(6).Value
                    End If
                    ' Editing the second allowed amount caps only column 7 and leaves column 6 as
                    ' it is. Within this handler, this is the path that lets the two allowed
                    ' columns differ.
                    If CType(dgvr.CurrentCell, GridCellElement).ColumnIndex = 7 Then
                        ' The tests run in the opposite order to the column 6 path, description
                        ' first; either DBNull exit skips the limit and the rounding and leaves
                        ' column 6 untouched.
                        If IsDBNull(dgvr.CurrentRow.Cells(3).Value) Then
                            Exit Sub
                        End If
                        If IsDBNull(dgvr.CurrentRow.Cells(7).Value) Then
                            Exit Sub
                        End If
                        Select Case CStr(dgvr.CurrentRow.Cells(3).Value)
                            Case "Deduction under section 80EEA"         '1.5 Lac
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' Example for 2021: with column 6 at 120000, typing 160000
                                        ' in column 7 gives 150000 there, and column 6 stays
                                        ' 120000.
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 150000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 150000
                                        End If
                                    Case Else
                                        ' Before 2019 this clears all three amounts in the row,
                                        ' even though only column 7 was edited.
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EEB"         '1.5 Lac
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 150000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 150000
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80TTB"         '50000
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Before 2018 no branch matches, so the value typed in
                                        ' column 7 stays.
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 50000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 50000
                                        End If
                                End Select
                            Case "Deduction under section 80GGC"         'UNLIMITED
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Column 7 is taken from the claimed amount, not from what
                                        ' was typed, for this section and for 80GGA below.
                                        If Val(dgvr.CurrentRow.Cells(5).Value) = 0 Then
                                            ' Example: with a claim of 40000, typing 10000 in
                                            ' column 7 writes 40000 back, and column 6 is not
                                            ' touched.
                                            dgvr.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvr.CurrentRow.Cells(7).Value = Val(dgvr.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGA"         'UNLIMITED
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvr.CurrentRow.Cells(5).Value) = 0 Then
                                            dgvr.CurrentRow.Cells(7).Value = 0
                                        Else
                                            dgvr.CurrentRow.Cells(7).Value = Val(dgvr.CurrentRow.Cells(5).Value)
                                        End If
                                    Case Else
                                        ' Before 2012 all three amounts are cleared, as on the
                                        ' other two paths for this section.
                                        dgvr.CurrentRow.Cells(5).Value = 0
                                        dgvr.CurrentRow.Cells(6).Value = 0
                                        dgvr.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EE"          '1 Lac
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        ' Example for 2016: typing 70000 in column 7 gives 50000
                                        ' there while column 6 keeps its own value.
                                        If Val(dgvr.CurrentRow.Cells(7).Value) > 50000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 50000
                                        End If
                                    ' Years before 2013 match no branch here, so the typed value
                                    ' is kept.
                                    Case Is >= 2013
                                        If Val(dgvr.CurrentRow.Cells(7).Value) > 100000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 100000
                                        End If
                                End Select
                            Case "Deduction under section 80DDB"         'UNLIMITED
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(dgvr.CurrentRow.Cells(7).Value) = 0 Then
                                            dgvr.CurrentRow.Cells(7).Value = 0
                                        End If
                                End Select
                            Case "Deduction under section 80CCG"         '25000
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Capped at 25000 as on the column 6 path, not derived
                                        ' from the claim by halving.
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 25000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 25000
                                        End If
                                End Select
                            Case "Deduction under section 80TTA"         '10000
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' Example for 2012: typing 15000 gives 10000 in column 7
                                        ' only.
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 10000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 10000
                                        End If
                                End Select
                            Case "Deduction under section 80CCF"         '20000
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        ' From 2012 any number other than 0 is reset to 0, so
                                        ' column 7 ends at 0 even if column 6 holds a larger
                                        ' amount.
                                        If Val(dgvr.CurrentRow.Cells(7).Value) <> 0 Then
                                            dgvr.CurrentRow.Cells(7).Value = 0
                                        End If
                                    Case Else
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 20000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 20000
                                        End If
                                End Select
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Same limits as the column 6 path. Example for 2019:
                                        ' typing 110000 gives 100000 in column 7 only.
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 100000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 60000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 40000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 40000
                                        End If
                                End Select
                            Case "Deduction under section 80DD"
                                ' Typing 130000 gives 100000 in column 7, in any year.
                                If CDbl(dgvr.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgvr.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        ' Example: typing 70000 gives 60000 from 2016, and 24000
                                        ' before.
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 60000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(dgvr.CurrentRow.Cells(7).Value) > 24000 Then
                                            dgvr.CurrentRow.Cells(7).Value = 24000
                                        End If
                                End Select
                            Case "Deduction under section 80U"
                                ' Typing exactly 100000 leaves it as it is, since only amounts
                                ' strictly above the limit are replaced.
                                If CDbl(dgvr.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgvr.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case Else
                        End Select
                    End If

            End Select
' Reached by falling through every branch above. Only the DBNull exits skip it.
End1:

            ' Also runs after leaving a text column. CDbl throws if any of these amounts is still
            ' DBNull, which ends in the Catch. The caps above are whole numbers, so rounding
            ' leaves capped values unchanged. Math.Round rounds halves to the even digit: with the
            ' flag set, 1234.5 becomes 1234 and 1235.5 becomes 1236. Without it, 1234.567 becomes
            ' 1234.57.
            If roundoffsalflag = True Then
                ' The flag is read on each call, so rows this handler rounded earlier keep their
                ' precision if it changes later. Rounding to 0 places stores Doubles such as
                ' 150000.0 in all three cells.
                dgvr.CurrentRow.Cells(5).Value = Round(CDbl(dgvr.CurrentRow.Cells(5).Value), 0)
                dgvr.CurrentRow.Cells(6).Value = Round(CDbl(dgvr.CurrentRow.Cells(6).Value), 0)
                dgvr.CurrentRow.Cells(7).Value = Round(CDbl(dgvr.CurrentRow.Cells(7).Value), 0)
            Else
                ' Example for 80CCG: a claim of 1234.567 gives 617.2835 in the allowed columns,
                ' and this branch then stores 1234.57 in column 5 and 617.28 in columns 6 and 7.
                dgvr.CurrentRow.Cells(5).Value = Round(CDbl(dgvr.CurrentRow.Cells(5).Value), 2)
                dgvr.CurrentRow.Cells(6).Value = Round(CDbl(dgvr.CurrentRow.Cells(6).Value), 2)
                dgvr.CurrentRow.Cells(7).Value = Round(CDbl(dgvr.CurrentRow.Cells(7).Value), 2)
            End If
        Catch ex As Exception
            ' Any failure is shown and not rethrown. Cells written before the failure keep their
            ' new values, so a row can be left partly updated.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
End Class
