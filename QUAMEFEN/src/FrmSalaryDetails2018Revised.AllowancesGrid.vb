' Handles editing in the allowances grid. When a text cell's editor opens, it loads the cell's
' value into the editor, right-aligns the AllAmt column and locks or unlocks the section cell
' (column 6) and the description cell (column 7) according to the allowance type in column 5. When
' an edit ends, it first gives the row a GUID Rowid. It then sets cell 8 to zero on travel
' concession and house rent rows when regime115BAC is set and gCurrentFinyear is 2019 or later.
' Finally it fills columns 6 and 7 from the chosen type. Both handlers address cells by the fixed
' indexes 5 to 8, so those columns must keep their positions. Option Compare Text makes every
' string "=" and Select Case comparison here ignore case.
Option Compare Text
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs each time the grid opens an editor. Only text box columns with an active editor get
    ''' past the two checks. Such an editor is prepared in three steps: alignment, the value copied
    ''' from the cell, and the lock state of cells 6 and 7 for the row's current type.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        ' Set before any check, so dgvedit names this grid even when no editor is active or the
        ' column is not a text box column.
        dgvedit = "DGVAllowances"
        Dim txtBox As RadTextBoxEditor
        If (e.ActiveEditor IsNot Nothing) Then
            If (TypeOf e.Column Is GridViewTextBoxColumn) Then
                ' DirectCast requires every text box column's editor to be a RadTextBoxEditor; any
                ' other editor type would throw InvalidCastException here.
                txtBox = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                Dim textEditor As RadTextBoxEditorElement = TryCast(txtBox.EditorElement, RadTextBoxEditorElement)
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                    textEditor.TextAlign = HorizontalAlignment.Right
                End If
                ' The KeyPress handler is detached here and attached again at the end, so
                ' initializing the same editor element more than once leaves it with a single
                ' subscription. RemoveHandler does nothing when the handler is not attached.
                RemoveHandler CType(textEditor, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The add-new row is read through TableAddNewRow while it is current. Every other
                ' row is found by e.RowIndex in ChildRows. A null cell leaves the editor's text as
                ' it was.
                If (DirectCast(DGVAllowances.MasterView.TableAddNewRow, GridViewRowInfo)).IsCurrent Then
                    If (DirectCast(DGVAllowances.MasterView.TableAddNewRow, GridViewRowInfo).Cells(e.ColumnIndex).Value IsNot Nothing) Then
                        DirectCast(textEditor, Telerik.WinControls.RadItem).Text = DirectCast(DGVAllowances.MasterView.TableAddNewRow, GridViewRowInfo).Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If (DirectCast(DGVAllowances.ChildRows(e.RowIndex), GridViewRowInfo).Cells(e.ColumnIndex).Value IsNot Nothing) Then
                        DirectCast(textEditor, Telerik.WinControls.RadItem).Text = DirectCast(DGVAllowances.ChildRows(e.RowIndex), GridViewRowInfo).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                Select Case e.ColumnIndex 'Radgrid AllPartValid=5,[TypeHead=6],AllPartHead=7
                    Case 6, 7 '6 type of allowances 7 allowances


                        ' The lock state of the section and description cells is decided again
                        ' whenever one of them is opened, from whatever type column 5 holds at
                        ' that moment. A blank type changes nothing.
                        With DGVAllowances
                            ' While the add-new row is current, CurrentRow refers to it, so the
                            ' ReadOnly flags below land on the row whose type was read.
                            If (DirectCast(.MasterView.TableAddNewRow, GridViewRowInfo)).IsCurrent Then
                                If Not DirectCast(.MasterView.TableAddNewRow, GridViewRowInfo).Cells(5).Value Is Nothing Then
                                    Select Case DirectCast(.MasterView.TableAddNewRow, GridViewRowInfo).Cells(5).Value.ToString.ToUpper
                                        ' Five types lock both cells, because CellEndEdit writes
                                        ' fixed section and description text for them.
                                        Case "Travel concession or assistance under section 10(5)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        Case "Death cum retirement gratuity under section 10(10)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        Case "Commuted value of pension under section 10(10A)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        Case "House rent allowance under section 10(13A)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        ' These two types keep both cells editable here.
                                        Case "Amount of any other exemption under section 10".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                        Case "Other special allowances under section 10(14)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                        ' For an unlisted type on the new row, both cells are
                                        ' unlocked, and cleared when they hold a filled-in section
                                        ' and description pair. Existing rows in the Else below
                                        ' are only unlocked and keep their text.
                                        Case Else
                                            ' Example: cell 6 "Section 10" with cell 7 "Amount of
                                            ' any other exemption under section 10" ends with the
                                            ' section text when case is ignored, so both cells are
                                            ' cleared. The same holds for "Section 10(5)" with the
                                            ' travel concession description. A hand-typed pair
                                            ' such as "Sec 17" and "Bonus" is kept.
                                            If Convert.ToString(.CurrentRow.Cells(6).Value) <> "" AndAlso Convert.ToString(.CurrentRow.Cells(7).Value).EndsWith(Convert.ToString(.CurrentRow.Cells(6).Value), StringComparison.OrdinalIgnoreCase) Then
                                                .CurrentRow.Cells(6).Value = ""
                                                .CurrentRow.Cells(7).Value = ""
                                            End If
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                    End Select
                                End If
                            Else
                                ' Existing rows follow the same type table through
                                ' ChildRows(e.RowIndex). The Case Else here only unlocks the cells
                                ' and never clears them.
                                If Not .ChildRows(e.RowIndex).Cells(5).Value Is Nothing Then
                                    Select Case .ChildRows(e.RowIndex).Cells(5).Value.ToString.ToUpper
                                        Case "Travel concession or assistance under section 10(5)".ToUpper
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                        Case "Death cum retirement gratuity under section 10(10)".ToUpper
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                        Case "Commuted value of pension under section 10(10A)".ToUpper
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                        Case "House rent allowance under section 10(13A)".ToUpper
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                        Case "Amount of any other exemption under section 10".ToUpper
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = False
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = False
                                        Case "Other special allowances under section 10(14)".ToUpper
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = False
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = False
                                        Case Else
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = False
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = False
                                    End Select
                                End If
                            End If
                        End With


                    Case Else
                End Select
                ' Attached again only after the editor text and lock flags are set, so the handler
                ' never sees the assignments made above.
                AddHandler CType(textEditor, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after an edit is committed, in three ordered steps. The row gets its Rowid, then the
    ''' new-regime rule may set cell 8 to zero, then cells 6 and 7 are filled from the edited value.
    ''' The fill works on the current row, so it still runs after the regime step shows its
    ''' messages.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        If DirectCast(DGVAllowances.MasterView.TableAddNewRow, GridViewRowInfo).IsCurrent = True Then
            ' A row keeps its first Rowid. A new GUID string is made only when the cell is Nothing
            ' or blank, because Convert.ToString turns Nothing into an empty string.
            If Convert.ToString(DirectCast(DGVAllowances.MasterView.TableAddNewRow, GridViewRowInfo).Cells("Rowid").Value) = "" Then
                DirectCast(DGVAllowances.MasterView.TableAddNewRow, GridViewRowInfo).Cells("Rowid").Value = System.Guid.NewGuid.ToString
            End If
        Else
            ' Existing rows are reached through Rows(e.RowIndex) here, while the regime check
            ' below reads ChildRows.
            If Convert.ToString(DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid.ToString
            End If
        End If
        ' Rows with a non-negative index are handled here. The Else branch works on TableAddNewRow
        ' instead.
        If e.RowIndex >= 0 Then
            ' And does not short-circuit, so both the regime flag and the financial year are
            ' always evaluated. The rule applies only when the flag is True and the year is 2019
            ' or later.
            If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2019 Then
                ' Only the travel concession and house rent types start the scan, and under Option
                ' Compare Text the match ignores case.
                If (Convert.ToString(DGVAllowances.ChildRows(e.RowIndex).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(e.RowIndex).Cells(5).Value) = "House rent allowance under section 10(13A)") Then
                    ' Any exception while setting cells or showing messages is swallowed, so the
                    ' edit completes and the column 6 and 7 fill below still runs.
                    Try
                        ' With no rows in the grid, only a message is shown. Otherwise every row
                        ' of either type, not just the edited one, gets cell 8 set to 0 and its
                        ' own message. For example, two house rent rows produce two messages on a
                        ' single edit.
                        If DGVAllowances.Rows.Count = 0 Then
                            ShowMessage("Not allowed for '" + Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) + "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Else
                            For i As Integer = 0 To DGVAllowances.ChildRows.Count - 1
                                If (Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)") Then
                                    DGVAllowances.ChildRows(i).Cells(8).Value = 0
                                    ShowMessage("Not allowed for '" + Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) + "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        Else
            ' The same new-regime rule for the add-new row. Its own cell 8 is set to zero first,
            ' because it is reached through TableAddNewRow rather than ChildRows. The existing
            ' rows are then scanned the same way.
            If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2019 Then
                If Convert.ToString(DirectCast(DGVAllowances.MasterView.TableAddNewRow, GridViewRowInfo).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DirectCast(DGVAllowances.MasterView.TableAddNewRow, GridViewRowInfo).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                    Try
                        DirectCast(DGVAllowances.MasterView.TableAddNewRow, GridViewRowInfo).Cells(8).Value = 0
                        If DGVAllowances.Rows.Count = 0 Then
                            ShowMessage("Not allowed for '" + Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) + "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Else
                            For i As Integer = 0 To DGVAllowances.ChildRows.Count - 1
                                If (Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)") Then
                                    DGVAllowances.ChildRows(i).Cells(8).Value = 0
                                    ShowMessage("Not allowed for '" + Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) + "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
        ' Editing the type, section or description cell derives cells 6 and 7 from the edited
        ' cell's own value. Example: choosing "House rent allowance under section 10(13A)" in
        ' column 5 sets cell 6 to "Section 10(13A)" and cell 7 to the same description, then locks
        ' both. Typing one of these descriptions into column 7 fills the row the same way. A
        ' section label such as "Section 10(5)" in column 6 matches no case and falls to Case
        ' Else.
        Select Case e.ColumnIndex 'AllPartValid=5
            Case 5, 6, 7
                With DGVAllowances
                    ' CType and DirectCast both just view TableAddNewRow as a GridViewRowInfo. The
                    ' new row is then changed through CurrentRow, which is that row while it is
                    ' current.
                    If CType(.MasterView.TableAddNewRow, GridViewRowInfo).IsCurrent = True Then
                        If Not DirectCast(.MasterView.TableAddNewRow, GridViewRowInfo).Cells(e.ColumnIndex).Value Is Nothing Then
                            Select Case DirectCast(.MasterView.TableAddNewRow, GridViewRowInfo).Cells(e.ColumnIndex).Value.ToString.ToUpper
                                Case "Travel concession or assistance under section 10(5)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(5)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Travel concession or assistance under section 10(5)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(10)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Death cum retirement gratuity under section 10(10)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Commuted value of pension under section 10(10A)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(10A)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Commuted value of pension under section 10(10A)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(10AA)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 10(10AA)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "House rent allowance under section 10(13A)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(13A)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "House rent allowance under section 10(13A)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                ' This type fills only blank cells and leaves both editable. A
                                ' section or description already entered survives later edits of
                                ' the type, section or description cell.
                                Case "Amount of any other exemption under section 10".ToUpper
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then
                                        .CurrentRow.Cells(6).Value = "Section 10"
                                    End If
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then
                                        .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If
                                    .CurrentRow.Cells(7).ReadOnly = False
                                ' Unlike the editor step, which leaves 10(14) rows editable, this
                                ' step writes fixed text and locks both cells.
                                Case "Other special allowances under section 10(14)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(14)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                ' An unlisted value only unlocks the two cells; their contents
                                ' stay as they are.
                                Case Else
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                            End Select
                        End If
                    Else
                        ' Existing rows are read and changed through CurrentRow rather than
                        ' e.RowIndex, using the same table of types as the add-new branch.
                        If Not DGVAllowances.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                            Select Case DGVAllowances.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                                Case "Travel concession or assistance under section 10(5)".ToUpper
                                    DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(5)"
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells(7).Value = "Travel concession or assistance under section 10(5)"
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper
                                    DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(10)"
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells(7).Value = "Death cum retirement gratuity under section 10(10)"
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                                Case "Commuted value of pension under section 10(10A)".ToUpper
                                    DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(10A)"
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells(7).Value = "Commuted value of pension under section 10(10A)"
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                                    DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(10AA)"
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 10(10AA)"
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                                Case "House rent allowance under section 10(13A)".ToUpper
                                    DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(13A)"
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells(7).Value = "House rent allowance under section 10(13A)"
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                                ' Same rule as on the add-new row: defaults go only into blank
                                ' cells, and both stay editable.
                                Case "Amount of any other exemption under section 10".ToUpper
                                    If Convert.ToString(DGVAllowances.CurrentRow.Cells(6).Value) = "" Then
                                        DGVAllowances.CurrentRow.Cells(6).Value = "Section 10"
                                    End If
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = False
                                    If Convert.ToString(DGVAllowances.CurrentRow.Cells(7).Value) = "" Then
                                        DGVAllowances.CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = False
                                Case "Other special allowances under section 10(14)".ToUpper
                                    DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(14)"
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                                Case Else
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = False
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = False
                            End Select
                        End If
                    End If
                End With
        End Select
    End Sub


End Class
