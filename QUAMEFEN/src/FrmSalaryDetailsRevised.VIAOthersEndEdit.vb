' Derives and caps the deductible columns of the other-deductions grid whenever a cell edit there
' ends, working only on the row being edited. The handler commits the editor and blanks an 80TTA
' section choice in years that do not keep it. It then picks its work from the edited column. An
' amount typed in column 5 is turned into columns 6 and 7 by the section's rule, while a value
' typed in column 6 or 7 is only capped. The limits depend on the form's gCurrentFinyear, and
' roundoffsalflag chooses whole-number or two-decimal rounding at the end. Option Compare Text
' makes every string comparison in the file ignore letter case, including the Select Case on
' section names.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetailsRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Recalculates one row of the other-deductions grid after a cell edit. Column 3 holds the
    ''' section name and column 5 the amount. Columns 6 and 7 are derived from the amount by
    ''' each section's rule for gCurrentFinyear, and then columns 5 to 7 are rounded.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit
        ' Commits the editor's pending value, so the cell reads below see what was just typed.
        Me.DgvChapterVIAOthers.EndEdit()
        ' This early step runs only for a section edit before 2012; from 2012 on the column-3
        ' check inside the Try makes the decision instead. Only the exact 80TTA section text is
        ' blanked, and case is ignored both by ToUpper and by Option Compare Text.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            With Me.DgvChapterVIAOthers
                ' The add-new row is not one of ChildRows, so its cells are reached through
                ' TableAddNewRow.
                If .MasterView.TableAddNewRow.IsCurrent Then
                    ' A DBNull section is not Nothing, so it passes this test; its ToString is an
                    ' empty string, which matches no section, and the cell is left alone.
                    If (Not IsNothing(.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value)) Then
                        Dim v = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                        If v = "Deduction under section 80TTA".ToUpper Then
                            ' The section is cleared to an empty string, not to Nothing. Columns 5
                            ' to 7 are not touched here, and for a column-3 edit the Try below
                            ' only rounds them.
                            .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End If
                    End If
                Else
                    ' An existing row is reached through ChildRows by e.RowIndex, with the same
                    ' Nothing and DBNull handling as the new-row case.
                    If (Not IsNothing(.ChildRows.Item(e.RowIndex).Cells(e.ColumnIndex).Value)) Then
                        Dim v = .ChildRows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                        If v = "Deduction under section 80TTA".ToUpper Then
                            .ChildRows.Item(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End If
                    End If
                End If
            End With
        End If

        ' Only the code from here on is covered by the Catch; an exception in the blanking step
        ' above is not handled by this sub.
        Try
            Dim vGrid As New RadGridView
            ' vGrid and DgvChapterVIAOthers name the same grid object, so every cell written
            ' through vGrid changes the form's grid directly.
            vGrid = Me.DgvChapterVIAOthers
            ' The new-row branch and the existing-row branch below apply the same rules, so a
            ' change to a section, limit or year must be made in both.
            If vGrid.MasterView.TableAddNewRow.IsCurrent Then
                With vGrid.MasterView.TableAddNewRow
                    ' The rule set is chosen by the name of the current cell's column. The
                    ' description and section columns need no recalculation, but they still
                    ' fall through to the rounding step.
                    Select Case vGrid.Columns.Item(vGrid.CurrentCell.ColumnIndex).Name
                        ' The empty Case body is what keeps these named columns out of Case Else;
                        ' no derivation runs for them.
                        Case "AllDesc", "Description"

                        Case "Section"

                        ' Every other column lands here, and each If below tests one column index,
                        ' so an edit to a column other than 3, 5, 6 or 7 changes nothing until the
                        ' rounding step.
                        Case Else
                            Dim vColMd As String = ""
                            ' vColMd stays empty when the section cell holds Nothing, so the
                            ' 80TTA test fails instead of throwing.
                            If e.ColumnIndex = 3 Then
                                If (Not IsNothing(.Cells(e.ColumnIndex).Value)) Then
                                    ' The upper-cased text is used only for the 80TTA test and is
                                    ' not written back to the cell.
                                    vColMd = .Cells(e.ColumnIndex).Value.ToString.ToUpper
                                End If
                                ' Only the year 2012 keeps an 80TTA choice at this step. In 2011
                                ' the earlier blanking has already turned the cell into an empty
                                ' string, which fails this test, and in 2013 or later the section
                                ' is cleared here.
                                If vColMd.ToString.ToUpper = "Deduction under section 80TTA".ToUpper Then
                                    If gCurrentFinyear = 2012 Then
                                    Else
                                        ' Cleared to Nothing, unlike the empty string written by
                                        ' the pre-2012 step; both match no section name in the
                                        ' amount rules below.
                                        .Cells(e.ColumnIndex).Value = Nothing
                                    End If
                                End If
                            End If

                            ' Only an edit of the amount column derives columns 6 and 7 together;
                            ' the blocks below handle hand edits of column 6 and column 7 on their
                            ' own.
                            If e.ColumnIndex = 5 Then
                                ' Exit Sub leaves before the rounding step when the section or
                                ' the amount is DBNull. A value of Nothing is not DBNull and
                                ' passes these checks.
                                If IsDBNull(.Cells(3).Value) Then Exit Sub
                                If IsDBNull(.Cells(5).Value) Then Exit Sub

                                ' A Nothing section becomes a null string, which equals none
                                ' of the section names and takes the Case Else copy.
                                Dim strSec As String = .Cells(3).Value
                                ' Select Case compares strings under Option Compare Text, so a
                                ' section name matches regardless of letter case but must
                                ' otherwise match the text exactly. A section with no Case of
                                ' its own, or a Nothing section, falls to Case Else and copies
                                ' column 5 unchanged into columns 6 and 7.
                                Select Case strSec
                                    ' From 2012 on, 80GGA takes the whole amount with no cap.
                                    ' Val reads the leading number and returns 0 for text it
                                    ' cannot parse instead of throwing, so "1500 Rs" gives
                                    ' 1500.
                                    Case "Deduction under section 80GGA"
                                        ' Here columns 6 and 7 receive the Double from Val rather
                                        ' than the cell's own value, so they hold numbers even
                                        ' when column 5 holds text.
                                        If gCurrentFinyear >= 2012 Then
                                            ' A Val result of 0, from 0, an empty string or text
                                            ' with no leading number, writes 0 to both columns.
                                            ' Column 5 keeps what was typed, and if that is text
                                            ' that is not a number, the CDbl in the rounding step
                                            ' throws into the Catch.
                                            If Val(.Cells(5).Value) = 0 Then
                                                .Cells(6).Value = 0
                                                .Cells(7).Value = 0
                                            Else
                                                .Cells(6).Value = Val(.Cells(5).Value)
                                                .Cells(7).Value = Val(.Cells(5).Value)
                                            End If
                                        Else
                                            ' Before 2012 this section is cleared entirely,
                                            ' including the amount just typed in column 5.
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    Case "Deduction under section 80EE"
                                        ' 80EE applies only from 2013 on and is capped at
                                        ' 100000, so 150000 gives 100000 and 60000 stays
                                        ' 60000. Earlier years zero columns 5 to 7.
                                        If gCurrentFinyear >= 2013 Then
                                            ' The cap test uses Val but the copy uses CDbl. An
                                            ' entry such as "1500 Rs" passes the test as 1500 and
                                            ' then makes CDbl throw, which ends in the Catch with
                                            ' columns 6 and 7 unchanged.
                                            If Val(.Cells(5).Value) > 100000 Then
                                                .Cells(6).Value = 100000
                                                .Cells(7).Value = 100000
                                            Else
                                                .Cells(6).Value = CDbl(.Cells(5).Value)
                                                .Cells(7).Value = CDbl(.Cells(5).Value)
                                            End If
                                        Else
                                            ' Before 2013 the amount itself is wiped too, so
                                            ' whatever was typed in column 5 is lost.
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    ' From 2012 on, 80DDB copies the amount with no cap.
                                    ' Earlier years zero columns 5 to 7.
                                    Case "Deduction under section 80DDB"
                                        ' Not (gCurrentFinyear < 2012) is the same test as
                                        ' gCurrentFinyear >= 2012.
                                        If Not (gCurrentFinyear < 2012) Then
                                            If Val(.Cells(5).Value) = 0 Then
                                                .Cells(6).Value = 0
                                                .Cells(7).Value = 0
                                            Else
                                                ' Any nonzero amount, negative included, is copied
                                                ' as the raw cell value with no cap, so 250000 gives
                                                ' 250000; the rounding step converts all three
                                                ' columns afterwards.
                                                .Cells(6).Value = .Cells(5).Value
                                                .Cells(7).Value = .Cells(5).Value
                                            End If
                                        Else
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    ' From 2012 on, an 80CCG amount above 50000 gives 25000
                                    ' and anything else gives half the amount. For example
                                    ' 20000 gives 10000 and 60000 gives 25000, while 20001
                                    ' gives 10000.5, which the whole-number rounding below
                                    ' turns into 10000.
                                    Case "Deduction under section 80CCG"
                                        If Not (gCurrentFinyear < 2012) Then
                                            ' CDbl throws on a non-numeric entry, which goes to
                                            ' the Catch. The test is strictly greater, so exactly
                                            ' 50000 is halved to 25000, the same as the cap.
                                            If CDbl(.Cells(5).Value) > 50000 Then
                                                .Cells(6).Value = 25000
                                                .Cells(7).Value = 25000
                                            Else
                                                ' Division by 2 yields a Double, so an odd amount
                                                ' leaves a .5 fraction for the rounding step.
                                                .Cells(6).Value = CDbl(.Cells(5).Value) / 2
                                                .Cells(7).Value = CDbl(.Cells(5).Value) / 2
                                            End If
                                        Else
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    ' From 2012 on, 80TTA is capped at 10000, so 12500 gives
                                    ' 10000. Before 2012 there is no Else, so columns 6 and 7
                                    ' keep whatever they held.
                                    Case "Deduction under section 80TTA"
                                        If gCurrentFinyear >= 2012 Then
                                            ' Exactly 10000 is copied unchanged, and 10001 gives
                                            ' 10000.
                                            If CDbl(.Cells(5).Value) > 10000 Then
                                                .Cells(6).Value = 10000
                                                .Cells(7).Value = 10000
                                            Else
                                                .Cells(6).Value = .Cells(5).Value
                                                .Cells(7).Value = .Cells(5).Value
                                            End If
                                        End If
                                    ' 80CCF is capped at 20000 only before 2012. From 2012 on,
                                    ' columns 6 and 7 are forced to 0 but the amount in column
                                    ' 5 is kept, unlike the sections above, which zero column
                                    ' 5 as well.
                                    Case "Deduction under section 80CCF"
                                        If gCurrentFinyear >= 2012 Then
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        Else
                                            ' Before 2012, 25000 gives 20000 and 15000 is copied
                                            ' as it is.
                                            If CDbl(.Cells(5).Value) > 20000 Then
                                                .Cells(6).Value = 20000
                                                .Cells(7).Value = 20000
                                            Else
                                                .Cells(6).Value = .Cells(5).Value
                                                .Cells(7).Value = .Cells(5).Value
                                            End If
                                        End If
                                    ' 80D, 80DD, 80GG and 80U are capped the same way in every
                                    ' year: 40000, 100000, 24000 and 100000 respectively.
                                    Case "Deduction under section 80D"
                                        ' Each of these tests is strictly greater than the cap, so
                                        ' 45000 gives 40000 while 40000 itself is copied
                                        ' unchanged.
                                        If CDbl(.Cells(5).Value) > 40000 Then
                                            .Cells(6).Value = 40000
                                            .Cells(7).Value = 40000
                                        Else
                                            .Cells(6).Value = .Cells(5).Value
                                            .Cells(7).Value = .Cells(5).Value
                                        End If
                                    Case "Deduction under section 80DD"
                                        ' For 80DD, 150000 gives 100000.
                                        If CDbl(.Cells(5).Value) > 100000 Then
                                            .Cells(6).Value = 100000
                                            .Cells(7).Value = 100000
                                        Else
                                            .Cells(6).Value = .Cells(5).Value
                                            .Cells(7).Value = .Cells(5).Value
                                        End If
                                    Case "Deduction under section 80GG"
                                        ' For 80GG, 30000 gives 24000 and 18000 is copied.
                                        If CDbl(.Cells(5).Value) > 24000 Then
                                            .Cells(6).Value = 24000
                                            .Cells(7).Value = 24000
                                        Else
                                            .Cells(6).Value = .Cells(5).Value
                                            .Cells(7).Value = .Cells(5).Value
                                        End If
                                    Case "Deduction under section 80U"
                                        ' Same cap as 80DD, so 120000 gives 100000.
                                        If CDbl(.Cells(5).Value) > 100000 Then
                                            .Cells(6).Value = 100000
                                            .Cells(7).Value = 100000
                                        Else
                                            .Cells(6).Value = .Cells(5).Value
                                            .Cells(7).Value = .Cells(5).Value
                                        End If
                                    Case Else
                                        .Cells(6).Value = .Cells(5).Value
                                        .Cells(7).Value = .Cells(5).Value
                                End Select
                            End If

                            ' Editing column 6 re-applies the section cap to the typed value.
                            ' 80GGA from 2012 is the exception: column 6 is reset to the
                            ' amount in column 5, so it cannot be overridden.
                            If vGrid.CurrentCell.ColumnIndex = 6 Then
                                ' Here the typed value is checked before the section, the reverse
                                ' of the amount block. Either DBNull exits before rounding and
                                ' before column 7 is updated.
                                If IsDBNull(.Cells(6).Value) Then Exit Sub
                                If IsDBNull(.Cells(3).Value) Then Exit Sub
                                ' A Nothing section reaches the Select as a null string and
                                ' matches no Case, so the typed value is copied to column 7
                                ' uncapped.
                                Dim strSec As String = .Cells(3).Value
                                Select Case strSec
                                    ' For 80GGA from 2012 the typed value is discarded: 5000 typed
                                    ' with 8000 in column 5 becomes 8000, and column 7 then
                                    ' follows.
                                    Case "Deduction under section 80GGA"
                                        If gCurrentFinyear >= 2012 Then
                                            If Val(.Cells(5).Value) = 0 Then
                                                .Cells(6).Value = 0
                                            Else
                                                .Cells(6).Value = Val(.Cells(5).Value)
                                            End If
                                        Else
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    ' Only a cap is applied here, with no copy from column 5.
                                    ' Before 2013 there is no Else, so the typed value stands;
                                    ' from 2013, 120000 becomes 100000.
                                    Case "Deduction under section 80EE"
                                        If gCurrentFinyear >= 2013 Then
                                            If Val(.Cells(6).Value) > 100000 Then
                                                .Cells(6).Value = 100000
                                            End If
                                        End If
                                    ' For 80DDB the only change turns a value Val reads as 0, such
                                    ' as an empty string, into the number 0, which the rounding
                                    ' step can convert where CDbl on an empty string would throw.
                                    ' Any other value stands uncapped.
                                    Case "Deduction under section 80DDB"
                                        If Not (gCurrentFinyear < 2012) Then
                                            If Val(.Cells(6).Value) = 0 Then
                                                .Cells(6).Value = 0
                                            End If
                                        End If
                                    ' When column 6 is typed directly, 80CCG is only capped at
                                    ' 25000 and not halved, so a typed value up to 25000
                                    ' stands.
                                    Case "Deduction under section 80CCG"
                                        ' Before 2012 there is no Else, so a typed 80CCG value
                                        ' stands as entered.
                                        If Not (gCurrentFinyear < 2012) Then
                                            If CDbl(.Cells(6).Value) > 25000 Then
                                                .Cells(6).Value = 25000
                                            End If
                                        End If
                                    ' Values of 10000 or less stand, and 12000 becomes 10000.
                                    ' Before 2012 nothing is checked.
                                    Case "Deduction under section 80TTA"
                                        If gCurrentFinyear >= 2012 Then
                                            If CDbl(.Cells(6).Value) > 10000 Then
                                                .Cells(6).Value = 10000
                                            End If
                                        End If
                                    ' From 2012 any nonzero value, even 500, is forced to 0;
                                    ' before 2012, 25000 becomes 20000.
                                    Case "Deduction under section 80CCF"
                                        If gCurrentFinyear >= 2012 Then
                                            If Val(.Cells(6).Value) <> 0 Then
                                                .Cells(6).Value = 0
                                            End If
                                        Else
                                            If CDbl(.Cells(6).Value) > 20000 Then
                                                .Cells(6).Value = 20000
                                            End If
                                        End If
                                    ' These four caps hold in every year, as in the amount block.
                                    ' A section without a Case here keeps the typed value.
                                    Case "Deduction under section 80D"
                                        If CDbl(.Cells(6).Value) > 40000 Then
                                            .Cells(6).Value = 40000
                                        End If
                                    Case "Deduction under section 80DD"
                                        If CDbl(.Cells(6).Value) > 100000 Then
                                            .Cells(6).Value = 100000
                                        End If
                                    Case "Deduction under section 80GG"
                                        If CDbl(.Cells(6).Value) > 24000 Then
                                            .Cells(6).Value = 24000
                                        End If
                                    Case "Deduction under section 80U"
                                        If CDbl(.Cells(6).Value) > 100000 Then
                                            .Cells(6).Value = 100000
                                        End If
                                End Select
                                ' Runs for every section after the Select, so column 7 always
                                ' follows column 6 after this edit, and a section with no Case
                                ' above passes the typed value straight through.
                                .Cells(7).Value = .Cells(6).Value
                            End If

                            ' Editing column 7 caps only column 7 and leaves column 6 alone,
                            ' so the two may differ afterwards. For 80GGA from 2012, column 7
                            ' is reset to the amount in column 5.
                            If vGrid.CurrentCell.ColumnIndex = 7 Then
                                ' Here the section is checked before the value, the reverse of the
                                ' column-6 block; either DBNull exits before rounding.
                                If IsDBNull(.Cells(3).Value) Then Exit Sub
                                If IsDBNull(.Cells(7).Value) Then Exit Sub
                                Dim strSec As String = .Cells(3).Value
                                Select Case strSec
                                    ' For 80GGA from 2012, column 7 always becomes the amount in
                                    ' column 5, while column 6 keeps whatever it held.
                                    Case "Deduction under section 80GGA"
                                        If gCurrentFinyear >= 2012 Then
                                            If Val(.Cells(5).Value) = 0 Then
                                                .Cells(7).Value = 0
                                            Else
                                                .Cells(7).Value = Val(.Cells(5).Value)
                                            End If
                                        Else
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    ' The remaining Cases mirror the column-6 block but act on
                                    ' column 7 only; for example, 80D with 45000 typed gives 40000
                                    ' in column 7 and leaves column 6 as it was.
                                    Case "Deduction under section 80EE"
                                        If gCurrentFinyear >= 2013 Then
                                            If Val(.Cells(7).Value) > 100000 Then
                                                .Cells(7).Value = 100000
                                            End If
                                        End If
                                    Case "Deduction under section 80DDB"
                                        If Not (gCurrentFinyear < 2012) Then
                                            If Val(.Cells(7).Value) = 0 Then
                                                .Cells(7).Value = 0
                                            End If
                                        End If
                                    Case "Deduction under section 80CCG"
                                        If Not (gCurrentFinyear < 2012) Then
                                            If CDbl(.Cells(7).Value) > 25000 Then
                                                .Cells(7).Value = 25000
                                            End If
                                        End If
                                    Case "Deduction under section 80TTA"
                                        If gCurrentFinyear >= 2012 Then
                                            If CDbl(.Cells(7).Value) > 10000 Then
                                                .Cells(7).Value = 10000
                                            End If
                                        End If
                                    ' For 80CCF from 2012 a nonzero column 7 is forced to 0, so
                                    ' this column cannot keep a value for that section in those
                                    ' years.
                                    Case "Deduction under section 80CCF"
                                        If gCurrentFinyear >= 2012 Then
                                            If Val(.Cells(7).Value) <> 0 Then
                                                .Cells(7).Value = 0
                                            End If
                                        Else
                                            If CDbl(.Cells(7).Value) > 20000 Then
                                                .Cells(7).Value = 20000
                                            End If
                                        End If
                                    Case "Deduction under section 80D"
                                        If CDbl(.Cells(7).Value) > 40000 Then
                                            .Cells(7).Value = 40000
                                        End If
                                    Case "Deduction under section 80DD"
                                        If CDbl(.Cells(7).Value) > 100000 Then
                                            .Cells(7).Value = 100000
                                        End If
                                    Case "Deduction under section 80GG"
                                        If CDbl(.Cells(7).Value) > 24000 Then
                                            .Cells(7).Value = 24000
                                        End If
                                    Case "Deduction under section 80U"
                                        If CDbl(.Cells(7).Value) > 100000 Then
                                            .Cells(7).Value = 100000
                                        End If
                                    ' The empty Case Else lets a typed column 7 stand for any
                                    ' unlisted section, with no copy back to column 6.
                                    Case Else
                                End Select
                            End If
                    End Select

                    ' Rounding runs after every edit that reaches this point, including edits
                    ' of the description columns, and after any cap or halving above.
                    ' Math.Round rounds half to even, so with whole-number rounding 12345.5
                    ' becomes 12346 but 12344.5 becomes 12344. A DBNull or non-numeric value
                    ' in column 5, 6 or 7 makes CDbl throw, which goes to the Catch.
                    If roundoffsalflag = True Then
                        .Cells(5).Value = Math.Round(CDbl(.Cells(5).Value), 0)
                        .Cells(6).Value = Math.Round(CDbl(.Cells(6).Value), 0)
                        .Cells(7).Value = Math.Round(CDbl(.Cells(7).Value), 0)
                    Else
                        ' With two-decimal rounding a halved 80CCG amount keeps its fraction:
                        ' 20001 gives 10000.5 in columns 6 and 7.
                        .Cells(5).Value = Math.Round(CDbl(.Cells(5).Value), 2)
                        .Cells(6).Value = Math.Round(CDbl(.Cells(6).Value), 2)
                        .Cells(7).Value = Math.Round(CDbl(.Cells(7).Value), 2)
                    End If
                End With
            Else
                ' Existing rows get the same rules as the new-row branch above, applied to the
                ' row at e.RowIndex.
                With vGrid.Rows.Item(e.RowIndex)
                    ' The column name again comes from the grid's current cell, so the same three
                    ' names skip the derivation but still reach rounding.
                    Select Case vGrid.Columns.Item(vGrid.CurrentCell.ColumnIndex).Name
                        Case "AllDesc", "Description"

                        Case "Section"

                        Case Else
                            Dim vColMd As String = ""
                            ' A section edited on an existing row gets the same year check as on
                            ' the new row: 80TTA survives only when gCurrentFinyear is 2012.
                            If e.ColumnIndex = 3 Then
                                If (Not IsNothing(.Cells(e.ColumnIndex).Value)) Then
                                    vColMd = .Cells(e.ColumnIndex).Value.ToString.ToUpper
                                End If
                                If vColMd.ToString.ToUpper = "Deduction under section 80TTA".ToUpper Then
                                    If gCurrentFinyear = 2012 Then
                                    Else
                                        ' The section becomes Nothing; the row's amounts are not
                                        ' recalculated at this point, only rounded below.
                                        .Cells(e.ColumnIndex).Value = Nothing
                                    End If
                                End If
                            End If

                            ' The amount rules here match the new-row branch case for case,
                            ' written against the existing row's cells.
                            If e.ColumnIndex = 5 Then
                                If IsDBNull(.Cells(3).Value) Then Exit Sub
                                ' Both DBNull guards return before rounding, so the rest of the
                                ' row is left exactly as it was.
                                If IsDBNull(.Cells(5).Value) Then Exit Sub

                                ' The Object value is converted to String implicitly; a section
                                ' read as Nothing becomes a null string and falls to Case Else.
                                Dim strSec As String = .Cells(3).Value
                                Select Case strSec
                                    ' From 2012 both deductible columns take Val of the amount, so
                                    ' 8000 gives 8000; earlier years zero all three columns.
                                    Case "Deduction under section 80GGA"
                                        If gCurrentFinyear >= 2012 Then
                                            If Val(.Cells(5).Value) = 0 Then
                                                .Cells(6).Value = 0
                                                .Cells(7).Value = 0
                                            Else
                                                .Cells(6).Value = Val(.Cells(5).Value)
                                                .Cells(7).Value = Val(.Cells(5).Value)
                                            End If
                                        Else
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    ' From 2013, 150000 gives 100000 and 60000 gives 60000; before
                                    ' 2013 all three columns are set to 0.
                                    Case "Deduction under section 80EE"
                                        If gCurrentFinyear >= 2013 Then
                                            ' As in the new-row branch, Val and CDbl can disagree
                                            ' on text such as "1500 Rs", and the CDbl call below
                                            ' then throws into the Catch.
                                            If Val(.Cells(5).Value) > 100000 Then
                                                .Cells(6).Value = 100000
                                                .Cells(7).Value = 100000
                                            Else
                                                .Cells(6).Value = CDbl(.Cells(5).Value)
                                                .Cells(7).Value = CDbl(.Cells(5).Value)
                                            End If
                                        Else
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    ' From 2012 any nonzero amount is copied with no cap; earlier
                                    ' years zero all three columns.
                                    Case "Deduction under section 80DDB"
                                        If Not (gCurrentFinyear < 2012) Then
                                            If Val(.Cells(5).Value) = 0 Then
                                                .Cells(6).Value = 0
                                                .Cells(7).Value = 0
                                            Else
                                                .Cells(6).Value = .Cells(5).Value
                                                .Cells(7).Value = .Cells(5).Value
                                            End If
                                        Else
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    ' As in the new-row branch, 20000 gives 10000 and 60000
                                    ' gives 25000.
                                    Case "Deduction under section 80CCG"
                                        ' From 2012, 20001 gives 10000.5 here, and rounding
                                        ' decides what remains; amounts above 50000 give 25000.
                                        If Not (gCurrentFinyear < 2012) Then
                                            If CDbl(.Cells(5).Value) > 50000 Then
                                                .Cells(6).Value = 25000
                                                .Cells(7).Value = 25000
                                            Else
                                                .Cells(6).Value = CDbl(.Cells(5).Value) / 2
                                                .Cells(7).Value = CDbl(.Cells(5).Value) / 2
                                            End If
                                        Else
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    ' From 2012, 12500 gives 10000 and 8000 is copied. Before 2012
                                    ' columns 6 and 7 keep what they held, though all three
                                    ' columns are still rounded.
                                    Case "Deduction under section 80TTA"
                                        If gCurrentFinyear >= 2012 Then
                                            If CDbl(.Cells(5).Value) > 10000 Then
                                                .Cells(6).Value = 10000
                                                .Cells(7).Value = 10000
                                            Else
                                                .Cells(6).Value = .Cells(5).Value
                                                .Cells(7).Value = .Cells(5).Value
                                            End If
                                        End If
                                    ' From 2012 columns 6 and 7 become 0 while column 5 keeps the
                                    ' amount; before 2012, 25000 gives 20000.
                                    Case "Deduction under section 80CCF"
                                        If gCurrentFinyear >= 2012 Then
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        Else
                                            If CDbl(.Cells(5).Value) > 20000 Then
                                                .Cells(6).Value = 20000
                                                .Cells(7).Value = 20000
                                            Else
                                                .Cells(6).Value = .Cells(5).Value
                                                .Cells(7).Value = .Cells(5).Value
                                            End If
                                        End If
                                    ' These four caps do not depend on the year: 80D stops at
                                    ' 40000, 80DD and 80U at 100000, and 80GG at 24000.
                                    Case "Deduction under section 80D"
                                        If CDbl(.Cells(5).Value) > 40000 Then
                                            .Cells(6).Value = 40000
                                            .Cells(7).Value = 40000
                                        Else
                                            .Cells(6).Value = .Cells(5).Value
                                            .Cells(7).Value = .Cells(5).Value
                                        End If
                                    Case "Deduction under section 80DD"
                                        If CDbl(.Cells(5).Value) > 100000 Then
                                            .Cells(6).Value = 100000
                                            .Cells(7).Value = 100000
                                        Else
                                            .Cells(6).Value = .Cells(5).Value
                                            .Cells(7).Value = .Cells(5).Value
                                        End If
                                    Case "Deduction under section 80GG"
                                        If CDbl(.Cells(5).Value) > 24000 Then
                                            .Cells(6).Value = 24000
                                            .Cells(7).Value = 24000
                                        Else
                                            .Cells(6).Value = .Cells(5).Value
                                            .Cells(7).Value = .Cells(5).Value
                                        End If
                                    Case "Deduction under section 80U"
                                        If CDbl(.Cells(5).Value) > 100000 Then
                                            .Cells(6).Value = 100000
                                            .Cells(7).Value = 100000
                                        Else
                                            .Cells(6).Value = .Cells(5).Value
                                            .Cells(7).Value = .Cells(5).Value
                                        End If
                                    ' Any other section, including a cleared one, passes the
                                    ' amount through to both columns unchanged.
                                    Case Else
                                        .Cells(6).Value = .Cells(5).Value
                                        .Cells(7).Value = .Cells(5).Value
                                End Select
                            End If

                            ' As above, column 7 is overwritten with the capped column 6 once
                            ' the Select finishes.
                            If vGrid.CurrentCell.ColumnIndex = 6 Then
                                ' The guard order matches the new-row column-6 block: the typed
                                ' value first, then the section.
                                If IsDBNull(.Cells(6).Value) Then Exit Sub
                                If IsDBNull(.Cells(3).Value) Then Exit Sub

                                Dim strSec As String = .Cells(3).Value
                                Select Case strSec
                                    ' From 2012 a typed column 6 is replaced by Val of column 5,
                                    ' and column 7 then copies it.
                                    Case "Deduction under section 80GGA"
                                        If gCurrentFinyear >= 2012 Then
                                            If Val(.Cells(5).Value) = 0 Then
                                                .Cells(6).Value = 0
                                            Else
                                                .Cells(6).Value = Val(.Cells(5).Value)
                                            End If
                                        Else
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    ' The caps in this block are those of the amount block, except
                                    ' 80CCG, which is capped at 25000 instead of halved.
                                    Case "Deduction under section 80EE"
                                        If gCurrentFinyear >= 2013 Then
                                            If Val(.Cells(6).Value) > 100000 Then
                                                .Cells(6).Value = 100000
                                            End If
                                        End If
                                    ' Only an empty or zero-reading value is turned into the
                                    ' number 0; any other 80DDB value stands.
                                    Case "Deduction under section 80DDB"
                                        If Not (gCurrentFinyear < 2012) Then
                                            If Val(.Cells(6).Value) = 0 Then
                                                .Cells(6).Value = 0
                                            End If
                                        End If
                                    Case "Deduction under section 80CCG"
                                        If Not (gCurrentFinyear < 2012) Then
                                            If CDbl(.Cells(6).Value) > 25000 Then
                                                .Cells(6).Value = 25000
                                            End If
                                        End If
                                    Case "Deduction under section 80TTA"
                                        If gCurrentFinyear >= 2012 Then
                                            If CDbl(.Cells(6).Value) > 10000 Then
                                                .Cells(6).Value = 10000
                                            End If
                                        End If
                                    ' For 80CCF any nonzero entry becomes 0 from 2012 on; before
                                    ' 2012 the cap is 20000.
                                    Case "Deduction under section 80CCF"
                                        If gCurrentFinyear >= 2012 Then
                                            If Val(.Cells(6).Value) <> 0 Then
                                                .Cells(6).Value = 0
                                            End If
                                        Else
                                            If CDbl(.Cells(6).Value) > 20000 Then
                                                .Cells(6).Value = 20000
                                            End If
                                        End If
                                    Case "Deduction under section 80D"
                                        If CDbl(.Cells(6).Value) > 40000 Then
                                            .Cells(6).Value = 40000
                                        End If
                                    Case "Deduction under section 80DD"
                                        If CDbl(.Cells(6).Value) > 100000 Then
                                            .Cells(6).Value = 100000
                                        End If
                                    Case "Deduction under section 80GG"
                                        If CDbl(.Cells(6).Value) > 24000 Then
                                            .Cells(6).Value = 24000
                                        End If
                                    Case "Deduction under section 80U"
                                        If CDbl(.Cells(6).Value) > 100000 Then
                                            .Cells(6).Value = 100000
                                        End If
                                End Select
                                ' Column 7 takes the result whatever the section, so a typed 30000
                                ' for 80D ends as 30000 in both columns, while 50000 ends as
                                ' 40000.
                                .Cells(7).Value = .Cells(6).Value
                            End If

                            ' As above, only column 7 is capped here and column 6 is left
                            ' unchanged.
                            If vGrid.CurrentCell.ColumnIndex = 7 Then
                                ' The section is checked before the value, as in the new-row
                                ' column-7 block; a DBNull in either exits before rounding.
                                If IsDBNull(.Cells(3).Value) Then Exit Sub
                                If IsDBNull(.Cells(7).Value) Then Exit Sub

                                Dim strSec As String = .Cells(3).Value
                                Select Case strSec
                                    ' For 80GGA from 2012 column 7 is reset to the amount and
                                    ' column 6 is left alone; before 2012 all three are zeroed.
                                    Case "Deduction under section 80GGA"
                                        If gCurrentFinyear >= 2012 Then
                                            If Val(.Cells(5).Value) = 0 Then
                                                .Cells(7).Value = 0
                                            Else
                                                .Cells(7).Value = Val(.Cells(5).Value)
                                            End If
                                        Else
                                            .Cells(5).Value = 0
                                            .Cells(6).Value = 0
                                            .Cells(7).Value = 0
                                        End If
                                    Case "Deduction under section 80EE"
                                        If gCurrentFinyear >= 2013 Then
                                            If Val(.Cells(7).Value) > 100000 Then
                                                .Cells(7).Value = 100000
                                            End If
                                        End If
                                    Case "Deduction under section 80DDB"
                                        If Not (gCurrentFinyear < 2012) Then
                                            If Val(.Cells(7).Value) = 0 Then
                                                .Cells(7).Value = 0
                                            End If
                                        End If
                                    ' 80CCG is only capped at 25000 in column 7; halving happens
                                    ' only when the amount itself is edited.
                                    Case "Deduction under section 80CCG"
                                        If Not (gCurrentFinyear < 2012) Then
                                            If CDbl(.Cells(7).Value) > 25000 Then
                                                .Cells(7).Value = 25000
                                            End If
                                        End If
                                    Case "Deduction under section 80TTA"
                                        If gCurrentFinyear >= 2012 Then
                                            If CDbl(.Cells(7).Value) > 10000 Then
                                                .Cells(7).Value = 10000
                                            End If
                                        End If
                                    ' From 2012 an 80CCF column 7 is forced to 0 whatever is
                                    ' typed.
                                    Case "Deduction under section 80CCF"
                                        If gCurrentFinyear >= 2012 Then
                                            If Val(.Cells(7).Value) <> 0 Then
                                                .Cells(7).Value = 0
                                            End If
                                        Else
                                            If CDbl(.Cells(7).Value) > 20000 Then
                                                .Cells(7).Value = 20000
                                            End If
                                        End If
                                    Case "Deduction under section 80D"
                                        If CDbl(.Cells(7).Value) > 40000 Then
                                            .Cells(7).Value = 40000
                                        End If
                                    Case "Deduction under section 80DD"
                                        If CDbl(.Cells(7).Value) > 100000 Then
                                            .Cells(7).Value = 100000
                                        End If
                                    Case "Deduction under section 80GG"
                                        If CDbl(.Cells(7).Value) > 24000 Then
                                            .Cells(7).Value = 24000
                                        End If
                                    Case "Deduction under section 80U"
                                        If CDbl(.Cells(7).Value) > 100000 Then
                                            .Cells(7).Value = 100000
                                        End If
                                    ' No other section limits a typed column 7.
                                    Case Else
                                End Select
                            End If
                    End Select

                    ' This rounding ends every path through the existing-row branch that did not
                    ' exit early. If CDbl fails on one column, the remaining assignments are
                    ' skipped and control passes to the Catch.
                    If roundoffsalflag = True Then
                        ' Whole-number rounding sends halves to the even neighbour, so 10000.5
                        ' becomes 10000 and 10001.5 becomes 10002.
                        .Cells(5).Value = Math.Round(CDbl(.Cells(5).Value), 0)
                        .Cells(6).Value = Math.Round(CDbl(.Cells(6).Value), 0)
                        .Cells(7).Value = Math.Round(CDbl(.Cells(7).Value), 0)
                    Else
                        ' Two-decimal rounding leaves 1234.56 as it is and turns 999.994 into
                        ' 999.99.
                        .Cells(5).Value = Math.Round(CDbl(.Cells(5).Value), 2)
                        .Cells(6).Value = Math.Round(CDbl(.Cells(6).Value), 2)
                        .Cells(7).Value = Math.Round(CDbl(.Cells(7).Value), 2)
                    End If
                End With
            End If
        Catch ex As Exception
            ' Any failure above, such as CDbl on an empty or DBNull cell, only shows its
            ' message. The sub then ends, and cells already written keep their new values.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

End Class
