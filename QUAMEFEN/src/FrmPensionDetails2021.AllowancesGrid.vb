' Handles cell editing on two Telerik grids of the pension form: the allowances grid
' (DGVAllowances) and the Chapter VIA others grid (DgvChapterVIAOthers). When an editor opens,
' each grid records itself in the shared field dgvedit, sets the text alignment, fills the editor
' text from the cell, and attaches txtBoxSalarydetails_KeyPress after first detaching it. In the
' allowances grid, the category text in column 5 controls columns 6 and 7. When an edit ends,
' those two columns are filled with fixed section and description text and locked, a Rowid GUID is
' assigned, and two categories have their amount zeroed under the new tax regime. Option Compare
' Text makes every plain `=` string comparison and every Select Case on strings in this file
' case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Telerik.WinControls.UI.Alignment
Imports Telerik.WinControls.UI.Export
Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs as an editor opens on an allowances cell, before the user types. It prepares only text
    ''' box editors. The cell's current value is loaded into the editor, and when column 6 or 7 is
    ''' being edited, the category in column 5 decides whether those two cells are locked.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        ' Set before the null-editor check, so dgvedit names this grid even when no editor is
        ' active.
        dgvedit = "DGVAllowances"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim x1 As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)

                ' The AllAmt amount column is right-aligned; every other text column in this grid
                ' is left-aligned.
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                    x1.TextAlign = HorizontalAlignment.Right
                Else
                    x1.TextAlign = HorizontalAlignment.Left
                End If
                ' Detaching before the matching AddHandler at the end keeps at most one
                ' subscription on the editor element, however many times it is opened. It also
                ' keeps the key handler off while Text is set in code below.
                RemoveHandler CType(x1, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The add-new row is not reached through ChildRows, so its value comes from
                ' TableAddNewRow. Committed rows are looked up by e.RowIndex in ChildRows.
                If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then


                    ' A Nothing cell leaves the editor text untouched rather than blanking it.
                    If DGVAllowances.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value IsNot Nothing Then
                        CType(x1, RadItem).Text = DGVAllowances.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If Not DGVAllowances.ChildRows(e.RowIndex).Cells.Item(e.ColumnIndex).Value Is Nothing Then
                        CType(x1, RadItem).Text = DGVAllowances.ChildRows(e.RowIndex).Cells.Item(e.ColumnIndex).Value.ToString
                    End If
                End If
                ' Locking is checked only when the editor is on column 6 or 7, the cells that
                ' CellEndEdit fills with the section reference and description for the category in
                ' column 5.
                Select Case e.ColumnIndex
                    Case 6, 7


                        With DGVAllowances
                            If .MasterView.TableAddNewRow.IsCurrent = True Then
                                If Not .MasterView.TableAddNewRow.Cells.Item(5).Value Is Nothing Then

                                    ' Matching uses the upper-cased category text, so entries
                                    ' typed in any case hit the same branch.
                                    Select Case .MasterView.TableAddNewRow.Cells.Item(5).Value.ToString.ToUpper
                                        Case "Travel concession or assistance under section 10(5)".ToUpper, "Death cum retirement gratuity under section 10(10)".ToUpper, "Commuted value of pension under section 10(10A)".ToUpper
                                            ' CurrentRow is the add-new row here, because
                                            ' TableAddNewRow.IsCurrent was just tested.
                                            .CurrentRow.Cells.Item(6).ReadOnly = True
                                            .CurrentRow.Cells.Item(7).ReadOnly = True
                                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper, "House rent allowance under section 10(13A)".ToUpper
                                            .CurrentRow.Cells.Item(6).ReadOnly = True
                                            .CurrentRow.Cells.Item(7).ReadOnly = True
                                        Case "Amount of any other exemption under section 10".ToUpper
                                            ' The catch-all "other exemption" category leaves both
                                            ' cells open so the user can type their own section
                                            ' and description.
                                            .CurrentRow.Cells.Item(6).ReadOnly = False
                                            .CurrentRow.Cells.Item(7).ReadOnly = False
                                        Case Else
                                            ' On the add-new row, an entry in column 5 that
                                            ' matches none of these clears columns 6 and 7 when
                                            ' they hold the pair filled in for an earlier choice.
                                            ' Existing rows keep their values in that case.
                                            If Convert.ToString(.CurrentRow.Cells.Item(6).Value) <> "" AndAlso Convert.ToString(.CurrentRow.Cells.Item(7).Value).EndsWith(Convert.ToString(.CurrentRow.Cells.Item(6).Value), StringComparison.OrdinalIgnoreCase) Then
                                                ' Example: column 6 holds "Section 10(13A)" and
                                                ' column 7 holds "House rent allowance under section
                                                ' 10(13A)". Column 7 ends with column 6 when case is
                                                ' ignored, so both are emptied. A user-typed pair
                                                ' such as "Misc" and "Other" does not match and is
                                                ' kept.
                                                .CurrentRow.Cells.Item(6).Value = ""
                                                .CurrentRow.Cells.Item(7).Value = ""
                                            End If
                                            .CurrentRow.Cells.Item(6).ReadOnly = False
                                            .CurrentRow.Cells.Item(7).ReadOnly = False
                                    End Select
                                End If
                            Else
                                ' For committed rows, an unrecognised category only unlocks
                                ' columns 6 and 7; no values are cleared, unlike the add-new-row
                                ' branch above.
                                If Not .ChildRows(e.RowIndex).Cells.Item(5).Value Is Nothing Then
                                    Select Case .ChildRows(e.RowIndex).Cells.Item(5).Value.ToString.ToUpper
                                        Case "Travel concession or assistance under section 10(5)".ToUpper, "Death cum retirement gratuity under section 10(10)".ToUpper, "Commuted value of pension under section 10(10A)".ToUpper
                                            .ChildRows(e.RowIndex).Cells.Item(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells.Item(7).ReadOnly = True
                                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper, "House rent allowance under section 10(13A)".ToUpper
                                            .ChildRows(e.RowIndex).Cells.Item(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells.Item(7).ReadOnly = True
                                        Case "Amount of any other exemption under section 10".ToUpper
                                            .ChildRows(e.RowIndex).Cells.Item(6).ReadOnly = False
                                            .ChildRows(e.RowIndex).Cells.Item(7).ReadOnly = False
                                        Case Else
                                            .ChildRows(e.RowIndex).Cells.Item(6).ReadOnly = False
                                            .ChildRows(e.RowIndex).Cells.Item(7).ReadOnly = False
                                    End Select
                                End If
                            End If
                        End With
                End Select
                AddHandler CType(x1, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after an allowances cell commits, in three steps. It makes sure the row has a Rowid,
    ''' applies the new-regime check on the amount in column 8, and then, for edits in columns 5 to
    ''' 7, fills and locks the section and description pair.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
            ' A GUID is written only when Rowid is empty, so an id stays with its row across later
            ' edits. On the add-new row it is set before the row is committed.
            If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells.Item("Rowid").Value) = "" Then
                DGVAllowances.MasterView.TableAddNewRow.Cells.Item("Rowid").Value = Guid.NewGuid().ToString()
            End If
        Else
            If Convert.ToString(DGVAllowances.CurrentRow.Cells.Item("Rowid").Value) = "" Then
                DGVAllowances.CurrentRow.Cells.Item("Rowid").Value = Guid.NewGuid().ToString()
            End If
        End If
        ' Both conditions are evaluated: SalaryObject.regime115BAC must be true and
        ' gCurrentFinyear at least 2019.
        If SalaryObject.regime115BAC And gCurrentFinyear >= 2019 Then
            ' Triggered only by the two categories named here, read from the current row's column
            ' 5; Option Compare Text makes the match case-insensitive.
            If Convert.ToString(DGVAllowances.CurrentRow.Cells.Item(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.CurrentRow.Cells.Item(5).Value) = "House rent allowance under section 10(13A)" Then
                ' Any exception in the check is swallowed, and the column 5 to 7 handling below
                ' still runs.
                Try
                    ' With no rows in the grid, the user is only told; no amount is changed.
                    If DGVAllowances.Rows.Count = 0 Then
                        ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.CurrentRow.Cells.Item(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Else
                        ' Every row in ChildRows is rescanned, not just the edited one. Example:
                        ' two committed rows with house rent allowance, while the add-new row is
                        ' current with travel concession, give three zeroed amounts and three
                        ' messages.
                        For i = 0 To DGVAllowances.ChildRows.Count - 1
                            If Convert.ToString(DGVAllowances.ChildRows(i).Cells.Item(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells.Item(5).Value) = "House rent allowance under section 10(13A)" Then
                                DGVAllowances.ChildRows(i).Cells.Item(8).Value = 0
                                ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(i).Cells.Item(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            End If
                        Next
                        ' The add-new row is outside ChildRows, so its amount is zeroed here
                        ' separately.
                        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
                            DGVAllowances.CurrentRow.Cells.Item(8).Value = 0
                            ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.CurrentRow.Cells.Item(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                    End If

                Catch ex As Exception

                End Try

            End If

        End If
        ' The value of the edited cell itself is matched, so typing one of these category texts
        ' into column 6 or 7 triggers the same fill as choosing it in column 5.
        Select Case e.ColumnIndex
            Case 5, 6, 7

                With DGVAllowances
                    If .MasterView.TableAddNewRow.IsCurrent = True Then
                        If Not .MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value Is Nothing Then
                            ' Example: ending an edit with "house rent allowance under section
                            ' 10(13a)" matches after upper-casing. It sets column 6 to "Section
                            ' 10(13A)", sets column 7 to the full description, and locks both.
                            Select Case .MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value.ToString.ToUpper
                                Case "Travel concession or assistance under section 10(5)".ToUpper
                                    .CurrentRow.Cells.Item(6).Value = "Section 10(5)"
                                    .CurrentRow.Cells.Item(7).Value = "Travel concession or assistance under section 10(5)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    .CurrentRow.Cells.Item(7).ReadOnly = True
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper
                                    .CurrentRow.Cells.Item(6).Value = "Section 10(10)"
                                    .CurrentRow.Cells.Item(7).Value = "Death cum retirement gratuity under section 10(10)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    .CurrentRow.Cells.Item(7).ReadOnly = True
                                Case "Commuted value of pension under section 10(10A)".ToUpper
                                    .CurrentRow.Cells.Item(6).Value = "Section 10(10A)"
                                    .CurrentRow.Cells.Item(7).Value = "Commuted value of pension under section 10(10A)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    .CurrentRow.Cells.Item(7).ReadOnly = True
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                                    .CurrentRow.Cells.Item(6).Value = "Section 10(10AA)"
                                    .CurrentRow.Cells.Item(7).Value = "Cash equivalent of leave salary encashment under section 10(10AA)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    .CurrentRow.Cells.Item(7).ReadOnly = True
                                Case "House rent allowance under section 10(13A)".ToUpper
                                    .CurrentRow.Cells.Item(6).Value = "Section 10(13A)"
                                    .CurrentRow.Cells.Item(7).Value = "House rent allowance under section 10(13A)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    .CurrentRow.Cells.Item(7).ReadOnly = True
                                Case "Amount of any other exemption under section 10".ToUpper
                                    ' The defaults fill only empty cells, so text the user already
                                    ' entered for this category is kept and stays editable.
                                    If Convert.ToString(.CurrentRow.Cells.Item(6).Value) = "" Then .CurrentRow.Cells.Item(6).Value = "Section 10"
                                    If Convert.ToString(.CurrentRow.Cells.Item(7).Value) = "" Then .CurrentRow.Cells.Item(7).Value = "Amount of any other exemption under section 10"
                                    .CurrentRow.Cells.Item(6).ReadOnly = False
                                    .CurrentRow.Cells.Item(7).ReadOnly = False
                                ' This category is absent from the lock lists in the editor-init
                                ' handler. When a column 6 or 7 editor opens there, it falls to
                                ' Case Else, and on the add-new row the pair written here is
                                ' cleared and unlocked.
                                Case "Other special allowances under section 10(14)".ToUpper
                                    .CurrentRow.Cells.Item(6).Value = "Section 10(14)"
                                    .CurrentRow.Cells.Item(7).Value = "Other special allowances under section 10(14)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    .CurrentRow.Cells.Item(7).ReadOnly = True
                                ' Unrecognised values only unlock columns 6 and 7; whatever they
                                ' already hold is left in place.
                                Case Else
                                    .CurrentRow.Cells.Item(6).ReadOnly = False
                                    .CurrentRow.Cells.Item(7).ReadOnly = False
                            End Select
                        End If
                    Else
                        ' Committed rows are read through CurrentRow, which the grid treats as the
                        ' row that just finished editing.
                        If Not .CurrentRow.Cells.Item(e.ColumnIndex).Value Is Nothing Then
                            Select Case DGVAllowances.CurrentRow.Cells.Item(e.ColumnIndex).Value.ToString.ToUpper
                                Case "Travel concession or assistance under section 10(5)".ToUpper
                                    DGVAllowances.CurrentRow.Cells.Item(6).Value = "Section 10(5)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells.Item(7).Value = "Travel concession or assistance under section 10(5)"
                                    DGVAllowances.CurrentRow.Cells.Item(7).ReadOnly = True
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper
                                    DGVAllowances.CurrentRow.Cells.Item(6).Value = "Section 10(10)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells.Item(7).Value = "Death cum retirement gratuity under section 10(10)"
                                    DGVAllowances.CurrentRow.Cells.Item(7).ReadOnly = True
                                Case "Commuted value of pension under section 10(10A)".ToUpper
                                    DGVAllowances.CurrentRow.Cells.Item(6).Value = "Section 10(10A)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells.Item(7).Value = "Commuted value of pension under section 10(10A)"
                                    DGVAllowances.CurrentRow.Cells.Item(7).ReadOnly = True
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                                    DGVAllowances.CurrentRow.Cells.Item(6).Value = "Section 10(10AA)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells.Item(7).Value = "Cash equivalent of leave salary encashment under section 10(10AA)"
                                    DGVAllowances.CurrentRow.Cells.Item(7).ReadOnly = True
                                Case "House rent allowance under section 10(13A)".ToUpper
                                    DGVAllowances.CurrentRow.Cells.Item(6).Value = "Section 10(13A)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells.Item(7).Value = "House rent allowance under section 10(13A)"
                                    DGVAllowances.CurrentRow.Cells.Item(7).ReadOnly = True
                                Case "Amount of any other exemption under section 10".ToUpper
                                    If Convert.ToString(DGVAllowances.CurrentRow.Cells.Item(6).Value) = "" Then DGVAllowances.CurrentRow.Cells.Item(6).Value = "Section 10"
                                    DGVAllowances.CurrentRow.Cells.Item(6).ReadOnly = False
                                    If Convert.ToString(DGVAllowances.CurrentRow.Cells.Item(7).Value) = "" Then DGVAllowances.CurrentRow.Cells.Item(7).Value = "Amount of any other exemption under section 10"
                                    DGVAllowances.CurrentRow.Cells.Item(7).ReadOnly = False
                                Case "Other special allowances under section 10(14)".ToUpper
                                    DGVAllowances.CurrentRow.Cells.Item(6).Value = "Section 10(14)"
                                    .CurrentRow.Cells.Item(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells.Item(7).Value = "Other special allowances under section 10(14)"
                                    DGVAllowances.CurrentRow.Cells.Item(7).ReadOnly = True
                                Case Else
                                    DGVAllowances.CurrentRow.Cells.Item(6).ReadOnly = False
                                    DGVAllowances.CurrentRow.Cells.Item(7).ReadOnly = False
                            End Select
                        End If
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Setting ThrowException to False stops the grid from raising the exception for a data error
    ''' in the allowances grid. The user gets no message from this handler.
    ''' </summary>
    Private Sub DGVAllowances_DataError(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DGVAllowances.DataError
        e.ThrowException = False

    End Sub


    ''' <summary>
    ''' Prepares editors in the Chapter VIA others grid and records this grid in dgvedit. The column
    ''' 3 dropdown gets a selection-change handler; text columns get alignment, the cell value, and
    ''' the shared key handler.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEditorInitialized(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        dgvedit = "DgvChapterVIAOthers"

        Select Case e.ColumnIndex
            Case 3
                ' Column 3 is cast to a dropdown editor. The handler is then removed and re-added,
                ' so reopening the editor leaves CmbDsc80TTA_SelectedIndexChanged subscribed once.
                Dim dropDownListEditor As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)
                If Not dropDownListEditor Is Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim dropDownEditorElement As RadDropDownListEditorElement = TryCast(dropDownListEditor.EditorElement, RadDropDownListEditorElement)
                        RemoveHandler dropDownEditorElement.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler dropDownEditorElement.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                End If
            Case Else
                If Not e.ActiveEditor Is Nothing Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        Dim editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                        Dim x1 As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)
                        ' Columns 5, 6 and 7 of this grid are right-aligned, and all other text
                        ' columns are left-aligned.
                        Select Case e.ColumnIndex
                            Case 5, 6, 7
                                x1.TextAlign = HorizontalAlignment.Right
                            Case Else
                                x1.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' Same detach-then-attach pattern as the allowances grid, keeping one
                        ' KeyPress subscription while the text is loaded.
                        RemoveHandler CType(x1, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent = True Then


                            ' On the add-new row, the value comes from TableAddNewRow, and a
                            ' Nothing cell leaves the editor text as it is.
                            If DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value IsNot Nothing Then
                                CType(x1, RadItem).Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            ' Committed rows here are looked up by e.RowIndex in Rows, whereas the
                            ' allowances grid uses ChildRows for the same step.
                            If Not DgvChapterVIAOthers.Rows(e.RowIndex).Cells.Item(e.ColumnIndex).Value Is Nothing Then
                                CType(x1, RadItem).Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells.Item(e.ColumnIndex).Value.ToString
                            End If
                        End If
                        AddHandler CType(x1, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                    End If
                End If
        End Select
    End Sub

End Class
