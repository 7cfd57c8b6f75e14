' Handles editing in the grid of other deductions. When a cell editor opens, it wires and fills
' that editor; when an edit ends, it fills, caps and rounds the amount columns according to the
' deduction named in column 3 and the financial year. Column 5 holds the entered amount, and
' columns 6 and 7 are derived from it, clipped wherever the deduction has a ceiling; editing 6 or
' 7 directly re-applies the ceiling to that column. Form-level state drives the rules:
' gCurrentFinyear picks which year's rules apply, roundoffsalflag picks whole-number or
' two-decimal rounding, and dgvedit is set to this grid's name. Option Compare Text makes every
' string comparison against deduction names case-insensitive.
Option Compare Text
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs each time the grid opens an editor for a cell. Column 3, a combo box column, gets the
    ''' selection handler CmbDsc80TTA_SelectedIndexChanged. Every text box column gets an alignment,
    ''' the cell's stored value and the shared key-press handler.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEditorInitialized(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        ' Set before any branch, so the form-level dgvedit names this grid whichever column is
        ' being edited.
        dgvedit = "DgvChapterVIAOthers"
        Select Case (e.ColumnIndex)
            Case 3
                Dim Dgvregistrated As RadDropDownListEditor
                ' CType yields Nothing when there is no active editor, which the next check
                ' handles; an editor of another type would make this cast throw instead.
                Dgvregistrated = CType(e.ActiveEditor, RadDropDownListEditor)
                If Dgvregistrated IsNot Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim editor As RadDropDownListEditorElement = TryCast(Dgvregistrated.EditorElement, RadDropDownListEditorElement)
                        ' Removing before adding keeps at most one subscription on the editor
                        ' element, however often the editor is opened for this column.
                        RemoveHandler editor.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler editor.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                End If
            Case Else
                Dim Dgvtxtbox As RadTextBoxEditor
                ' Evaluates as (ActiveEditor Is Nothing) = False, so the block runs only when an
                ' editor exists.
                If e.ActiveEditor Is Nothing = False Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        Dgvtxtbox = CType(e.ActiveEditor, RadTextBoxEditor)
                        Dim banktxt As RadTextBoxEditorElement = TryCast(Dgvtxtbox.EditorElement, RadTextBoxEditorElement)
                        Select Case (e.ColumnIndex)
                            ' Columns 5, 6 and 7 are the amounts that CellEndEdit caps and rounds,
                            ' so they are right-aligned; all other text columns are left-aligned.
                            Case 5, 6, 7
                                banktxt.TextAlign = HorizontalAlignment.Right
                            Case Else
                                banktxt.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' Detaching and re-attaching around the text setup keeps exactly one
                        ' KeyPress subscription, even though the grid may hand back the same
                        ' editor for many cells.
                        RemoveHandler banktxt.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' The pending new row is not reached through Rows, so its value is read
                        ' from TableAddNewRow; an existing row is read by e.RowIndex. A Nothing
                        ' value leaves the editor text as it was.
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent Then
                            If DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                                banktxt.Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                                banktxt.Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If
                        AddHandler banktxt.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs when an edit ends. It first blanks an 80TTA choice made in a year before 2012, then
    ''' applies the rules for whichever of columns 5, 6 or 7 holds the current cell, and finally
    ''' rounds all three amounts.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit
        ' Commits the editor's value into the cell, so the reads below see what the user just
        ' typed.
        DgvChapterVIAOthers.EndEdit()
        ' Before 2012, selecting the 80TTA deduction in column 3 is undone by writing an empty
        ' string. Both sides are uppercased, and Option Compare Text would match them regardless
        ' of case anyway.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            With DgvChapterVIAOthers
                If .MasterView.TableAddNewRow.IsCurrent Then
                    If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        Dim colvalue = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                        If colvalue = "Deduction under section 80TTA".ToUpper Then
                            .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End If
                    End If
                Else
                    ' Existing rows are looked up in ChildRows by e.RowIndex, which follows the
                    ' grid's displayed order, whereas the amount rules below work on CurrentRow.
                    If .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        Dim colvalue = .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                        If colvalue = "Deduction under section 80TTA".ToUpper Then
                            .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End If
                    End If
                End If
            End With
        End If
        ' Any exception raised below, such as CDbl on text that is not numeric, is reported
        ' through ShowMessage rather than propagated. Values already written before the failure
        ' stay in the row.
        Try
            Dim dgv As New Telerik.WinControls.UI.RadGridView
            ' dgv now refers to the form's grid, so every write below lands in
            ' DgvChapterVIAOthers.
            dgv = DgvChapterVIAOthers
            With dgv
                ' The amount in column 5 was edited, so columns 6 and 7 are derived from it. The
                ' column tests use CurrentCell rather than e.ColumnIndex, and only one of the
                ' three column blocks matches.
                If .CurrentCell.ColumnIndex = 5 Then
                    ' A DBNull deduction name or amount ends the whole handler, which also skips
                    ' the rounding at the end.
                    If IsDBNull(.CurrentRow.Cells(3).Value) Then Exit Sub
                    If IsDBNull(.CurrentRow.Cells(5).Value) Then Exit Sub
                    ' String Select Case follows Option Compare Text, so names match
                    ' case-insensitively. A name not listed falls to Case Else and is copied
                    ' through unchanged.
                    Select Case CStr(.CurrentRow.Cells(3).Value)
                        Case "Deduction under section 80GGA"
                            ' For 80GGA from 2012, columns 6 and 7 equal the amount with no
                            ' ceiling; before 2012 all three amounts are zeroed. Val reads only
                            ' the leading digits, so "1500abc" gives 1500, where CDbl would throw.
                            If gCurrentFinyear >= 2012 Then
                                If Val(.CurrentRow.Cells(5).Value) = 0 Then
                                    .CurrentRow.Cells(6).Value = 0
                                    .CurrentRow.Cells(7).Value = 0
                                Else
                                    .CurrentRow.Cells(6).Value = Val(.CurrentRow.Cells(5).Value)
                                    .CurrentRow.Cells(7).Value = Val(.CurrentRow.Cells(5).Value)
                                End If
                            Else
                                .CurrentRow.Cells(5).Value = 0
                                .CurrentRow.Cells(6).Value = 0
                                .CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80EE"
                            ' For 80EE the rules start in 2013, not 2012. The ceiling is 100000:
                            ' an amount of 150000 gives 100000 in columns 6 and 7, while 80000 is
                            ' copied as is.
                            If gCurrentFinyear >= 2013 Then
                                If Val(.CurrentRow.Cells(5).Value) > 100000 Then
                                    .CurrentRow.Cells(6).Value = 100000
                                    .CurrentRow.Cells(7).Value = 100000
                                Else
                                    .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value)
                                    .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value)
                                End If
                            Else
                                .CurrentRow.Cells(5).Value = 0
                                .CurrentRow.Cells(6).Value = 0
                                .CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80DDB"
                            ' For 80DDB from 2012, the amount is copied with no ceiling; before
                            ' 2012 all three amounts are zeroed.
                            If gCurrentFinyear >= 2012 Then
                                If Val(.CurrentRow.Cells(5).Value) = 0 Then
                                    .CurrentRow.Cells(6).Value = 0
                                    .CurrentRow.Cells(7).Value = 0
                                Else
                                    .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value)
                                    .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value)
                                End If
                            Else
                                .CurrentRow.Cells(5).Value = 0
                                .CurrentRow.Cells(6).Value = 0
                                .CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80CCG"
                            If gCurrentFinyear >= 2012 Then
                                ' For 80CCG, half the amount is allowed, capped at 25000. For
                                ' example, 40000 gives 20000, while 60000 halves to 30000 and is
                                ' cut to 25000.
                                If CDbl(.CurrentRow.Cells(5).Value) / 2 > 25000 Then
                                    .CurrentRow.Cells(6).Value = 25000
                                    .CurrentRow.Cells(7).Value = 25000
                                Else
                                    .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value) / 2
                                    .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value) / 2
                                End If
                            Else
                                .CurrentRow.Cells(5).Value = 0
                                .CurrentRow.Cells(6).Value = 0
                                .CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80TTA"
                            ' For 80TTA from 2012, the ceiling is 10000, so an amount of 12000
                            ' gives 10000; before 2012 all three amounts are zeroed.
                            If gCurrentFinyear >= 2012 Then
                                If CDbl(.CurrentRow.Cells(5).Value) > 10000 Then
                                    .CurrentRow.Cells(6).Value = 10000
                                    .CurrentRow.Cells(7).Value = 10000
                                Else
                                    .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                    .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                End If
                            Else
                                .CurrentRow.Cells(5).Value = 0
                                .CurrentRow.Cells(6).Value = 0
                                .CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80CCF"
                            ' 80CCF runs the other way round: from 2012, columns 6 and 7 become 0
                            ' but the entered amount is kept; before 2012, they take the amount
                            ' capped at 20000.
                            If gCurrentFinyear >= 2012 Then
                                .CurrentRow.Cells(6).Value = 0
                                .CurrentRow.Cells(7).Value = 0
                            ElseIf CDbl(.CurrentRow.Cells(5).Value) > 20000 Then
                                .CurrentRow.Cells(6).Value = 20000
                                .CurrentRow.Cells(7).Value = 20000
                            Else
                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                            End If
                        Case "Deduction under section 80D"
                            ' The remaining listed deductions have no year condition: 80D is
                            ' capped at 40000, 80DD at 100000, 80GG at 24000 and 80U at 100000.
                            ' For example, 45000 under 80D gives 40000.
                            If CDbl(.CurrentRow.Cells(5).Value) > 40000 Then
                                .CurrentRow.Cells(6).Value = 40000
                                .CurrentRow.Cells(7).Value = 40000
                            Else
                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                            End If
                        Case "Deduction under section 80DD"
                            If CDbl(.CurrentRow.Cells(5).Value) > 100000 Then
                                .CurrentRow.Cells(6).Value = 100000
                                .CurrentRow.Cells(7).Value = 100000
                            Else
                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                            End If
                        Case "Deduction under section 80GG"
                            If CDbl(.CurrentRow.Cells(5).Value) > 24000 Then
                                .CurrentRow.Cells(6).Value = 24000
                                .CurrentRow.Cells(7).Value = 24000
                            Else
                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                            End If
                        Case "Deduction under section 80U"
                            If CDbl(.CurrentRow.Cells(5).Value) > 100000 Then
                                .CurrentRow.Cells(6).Value = 100000
                                .CurrentRow.Cells(7).Value = 100000
                            Else
                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                            End If
                        Case Else
                            .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                            .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                    End Select
                End If
                ' Column 6 was edited directly, so its ceiling is re-applied to column 6 alone,
                ' and column 7 is then set to match it.
                If .CurrentCell.ColumnIndex = 6 Then
                    If IsDBNull(.CurrentRow.Cells(6).Value) Then Exit Sub
                    If IsDBNull(.CurrentRow.Cells(3).Value) Then Exit Sub
                    Select Case CStr(.CurrentRow.Cells(3).Value)
                        Case "Deduction under section 80GGA"
                            If gCurrentFinyear >= 2012 Then
                                ' For 80GGA, whatever was typed in column 6 is replaced by the
                                ' column 5 amount, or by 0 when that amount is zero.
                                If Val(.CurrentRow.Cells(5).Value) = 0 Then
                                    .CurrentRow.Cells(6).Value = 0
                                Else
                                    .CurrentRow.Cells(6).Value = Val(.CurrentRow.Cells(5).Value)
                                End If
                            Else
                                .CurrentRow.Cells(5).Value = 0
                                .CurrentRow.Cells(6).Value = 0
                                .CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80EE"
                            If gCurrentFinyear >= 2013 Then
                                If Val(.CurrentRow.Cells(6).Value) > 100000 Then
                                    .CurrentRow.Cells(6).Value = 100000
                                End If
                            End If
                        Case "Deduction under section 80DDB"
                            If gCurrentFinyear >= 2012 Then
                                ' For 80DDB, a zero value is written back as 0 and anything else
                                ' is left as typed; no ceiling applies.
                                If Val(.CurrentRow.Cells(6).Value) = 0 Then
                                    .CurrentRow.Cells(6).Value = 0
                                End If
                            End If
                        Case "Deduction under section 80CCG"
                            If gCurrentFinyear >= 2012 Then
                                ' Here the 80CCG ceiling applies to column 6 as typed and is not
                                ' halved: typing 30000 gives 25000 whatever column 5 holds.
                                If CDbl(.CurrentRow.Cells(6).Value) > 25000 Then
                                    .CurrentRow.Cells(6).Value = 25000
                                End If
                            End If
                        Case "Deduction under section 80TTA"
                            If gCurrentFinyear >= 2012 Then
                                If CDbl(.CurrentRow.Cells(6).Value) > 10000 Then
                                    .CurrentRow.Cells(6).Value = 10000
                                End If
                            End If
                        Case "Deduction under section 80CCF"
                            If gCurrentFinyear >= 2012 Then
                                ' From 2012, 80CCF forces any nonzero value in column 6 to 0;
                                ' before 2012, the 20000 ceiling applies instead.
                                If Val(.CurrentRow.Cells(6).Value) <> 0 Then
                                    .CurrentRow.Cells(6).Value = 0
                                End If
                            ElseIf CDbl(.CurrentRow.Cells(6).Value) > 20000 Then
                                .CurrentRow.Cells(6).Value = 20000
                            End If
                        Case "Deduction under section 80D"
                            If CDbl(.CurrentRow.Cells(6).Value) > 40000 Then
                                .CurrentRow.Cells(6).Value = 40000
                            End If
                        Case "Deduction under section 80DD"
                            If CDbl(.CurrentRow.Cells(6).Value) > 100000 Then
                                .CurrentRow.Cells(6).Value = 100000
                            End If
                        Case "Deduction under section 80GG"
                            If CDbl(.CurrentRow.Cells(6).Value) > 24000 Then
                                .CurrentRow.Cells(6).Value = 24000
                            End If
                        Case "Deduction under section 80U"
                            If CDbl(.CurrentRow.Cells(6).Value) > 100000 Then
                                .CurrentRow.Cells(6).Value = 100000
                            End If
                    End Select

                    ' Column 7 mirrors the capped column 6 for every deduction, including names
                    ' not listed above.
                    .CurrentRow.Cells(7).Value = .CurrentRow.Cells(6).Value
                End If
                ' Column 7 was edited directly. The same ceilings are applied to column 7 only and
                ' column 6 is left as it was, so the two columns can end up different.
                If .CurrentCell.ColumnIndex = 7 Then
                    If IsDBNull(.CurrentRow.Cells(3).Value) Then Exit Sub
                    If IsDBNull(.CurrentRow.Cells(7).Value) Then Exit Sub
                    Select Case CStr(.CurrentRow.Cells(3).Value)
                        Case "Deduction under section 80GGA"
                            If gCurrentFinyear >= 2012 Then
                                ' For 80GGA, column 7 is again replaced by the column 5 amount, or
                                ' by 0 when that amount is zero.
                                If Val(.CurrentRow.Cells(5).Value) = 0 Then
                                    .CurrentRow.Cells(7).Value = 0
                                Else
                                    .CurrentRow.Cells(7).Value = Val(.CurrentRow.Cells(5).Value)
                                End If
                            Else
                                .CurrentRow.Cells(5).Value = 0
                                .CurrentRow.Cells(6).Value = 0
                                .CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80EE"
                            If gCurrentFinyear >= 2013 Then
                                If Val(.CurrentRow.Cells(7).Value) > 100000 Then
                                    .CurrentRow.Cells(7).Value = 100000
                                End If
                            End If
                        Case "Deduction under section 80DDB"
                            If gCurrentFinyear >= 2012 Then
                                ' For 80DDB, this rewrites a zero as 0 and leaves any other value
                                ' unchanged.
                                If Val(.CurrentRow.Cells(7).Value) = 0 Then
                                    .CurrentRow.Cells(7).Value = 0
                                End If
                            End If
                        Case "Deduction under section 80CCG"
                            If gCurrentFinyear >= 2012 Then
                                If CDbl(.CurrentRow.Cells(7).Value) > 25000 Then
                                    .CurrentRow.Cells(7).Value = 25000
                                End If
                            End If
                        Case "Deduction under section 80TTA"
                            If gCurrentFinyear >= 2012 Then
                                If CDbl(.CurrentRow.Cells(7).Value) > 10000 Then
                                    .CurrentRow.Cells(7).Value = 10000
                                End If
                            End If
                        Case "Deduction under section 80CCF"
                            If gCurrentFinyear >= 2012 Then
                                ' From 2012, 80CCF forces column 7 to 0; in earlier years it is
                                ' capped at 20000.
                                If Val(.CurrentRow.Cells(7).Value) <> 0 Then
                                    .CurrentRow.Cells(7).Value = 0
                                End If
                            ElseIf CDbl(.CurrentRow.Cells(7).Value) > 20000 Then
                                .CurrentRow.Cells(7).Value = 20000
                            End If
                        Case "Deduction under section 80D"
                            If CDbl(.CurrentRow.Cells(7).Value) > 40000 Then
                                .CurrentRow.Cells(7).Value = 40000
                            End If
                        Case "Deduction under section 80DD"
                            If CDbl(.CurrentRow.Cells(7).Value) > 100000 Then
                                .CurrentRow.Cells(7).Value = 100000
                            End If
                        Case "Deduction under section 80GG"
                            If CDbl(.CurrentRow.Cells(7).Value) > 24000 Then
                                .CurrentRow.Cells(7).Value = 24000
                            End If
                        Case "Deduction under section 80U"
                            If CDbl(.CurrentRow.Cells(7).Value) > 100000 Then
                                .CurrentRow.Cells(7).Value = 100000
                            End If
                    End Select
                End If
                ' Rounding runs whichever column was edited, including column 3. When
                ' roundoffsalflag is True it rounds to whole numbers, otherwise to two decimals.
                ' Math.Round uses banker's rounding by default, so 12.5 becomes 12 and 13.5
                ' becomes 14.
                If roundoffsalflag = True Then
                    ' Only DBNull is skipped here. CDbl turns a Nothing value into 0, and text
                    ' that is not numeric throws, which the Catch below reports.
                    If Not IsDBNull(.CurrentRow.Cells(5).Value) Then .CurrentRow.Cells(5).Value = Math.Round(CDbl(.CurrentRow.Cells(5).Value), 0)
                    If Not IsDBNull(.CurrentRow.Cells(6).Value) Then .CurrentRow.Cells(6).Value = Math.Round(CDbl(.CurrentRow.Cells(6).Value), 0)
                    If Not IsDBNull(.CurrentRow.Cells(7).Value) Then .CurrentRow.Cells(7).Value = Math.Round(CDbl(.CurrentRow.Cells(7).Value), 0)
                Else
                    If Not IsDBNull(.CurrentRow.Cells(5).Value) Then .CurrentRow.Cells(5).Value = Math.Round(CDbl(.CurrentRow.Cells(5).Value), 2)
                    If Not IsDBNull(.CurrentRow.Cells(6).Value) Then .CurrentRow.Cells(6).Value = Math.Round(CDbl(.CurrentRow.Cells(6).Value), 2)
                    If Not IsDBNull(.CurrentRow.Cells(7).Value) Then .CurrentRow.Cells(7).Value = Math.Round(CDbl(.CurrentRow.Cells(7).Value), 2)
                End If
            End With
        Catch ex As Exception
            ' The message box uses sProdName as its caption and a Hand icon.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class
