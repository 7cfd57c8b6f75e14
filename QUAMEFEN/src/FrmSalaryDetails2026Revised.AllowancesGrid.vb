' The allowance and gratuity grids' editor and end-of-edit handlers, as FrmSalaryDetails2026.AllowancesGrid.vb has them.
Option Compare Text

Imports System.Math
Imports Telerik.WinControls.UI
Imports System.Security.Cryptography
Imports DigitalSignature.Code
Imports DigitalSignature.Certificate
Imports System.Security
Imports System.ComponentModel
Imports QUAMEFEN.DataAccessLayer

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs each time an editor opens in the allowance grid. It right-aligns the amount column,
    ''' loads the cell's current value into the editor, and re-wires the shared KeyPress handler.
    ''' For columns 6 and 7 it also locks or unlocks both cells based on the description in column
    ''' 5, using the same description list that CellEndEdit uses to fill them.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        ' The shared dgvedit field is set before the null-editor check, so it names this grid even
        ' when no editor is active.
        dgvedit = "DGVAllowances"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                Dim textBoxEditor As Telerik.WinControls.UI.RadTextBoxEditor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                Dim textBoxElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(textBoxEditor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)

                ' Editors are reused across columns, so both alignments are set on every call;
                ' otherwise a left-aligned cell could inherit right alignment from a previous
                ' amount edit.
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                    CType(textBoxElement, Telerik.WinControls.UI.RadTextBoxElement).TextAlign = HorizontalAlignment.Right
                Else
                    CType(textBoxElement, Telerik.WinControls.UI.RadTextBoxElement).TextAlign = HorizontalAlignment.Left
                End If
                ' RemoveHandler of a delegate that is not attached does nothing. Removing before
                ' the AddHandler below means txtBoxSalarydetails_KeyPress stays attached once
                ' however many times this editor is initialized.
                RemoveHandler CType(textBoxElement, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' A new row's values live in TableAddNewRow, not in Rows. A Nothing value leaves
                ' the editor text as it is rather than blanking it.
                If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
                    If DGVAllowances.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DGVAllowances.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                ' Columns are picked by position, so 5 must stay the description column and 6 and
                ' 7 the section and description text; reordering the grid's columns changes what
                ' this tests.
                Select Case e.ColumnIndex
                    Case 6, 7
                        With DGVAllowances
                            If .MasterView.TableAddNewRow.IsCurrent = True Then
                                If .MasterView.TableAddNewRow.Cells(5).Value IsNot Nothing Then
                                    Select Case .MasterView.TableAddNewRow.Cells(5).Value.ToString.ToUpper
                                        ' Values are uppercased before matching. These fixed
                                        ' descriptions have their section and text filled by
                                        ' CellEndEdit, so both cells are locked. "Other exemption"
                                        ' below stays editable.
                                        Case "Travel concession or assistance under section 10(5)".ToUpper, "Death cum retirement gratuity under section 10(10)".ToUpper, "Commuted value of pension under section 10(10A)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper, "House rent allowance under section 10(13A)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        Case "Amount of any other exemption under section 10".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                        Case Else
                                            ' Clears values that an earlier fixed choice
                                            ' auto-filled once the description no longer matches.
                                            ' For example, "Section 10(5)" in cell 6 and "...under
                                            ' section 10(5)" in cell 7 pass the case-insensitive
                                            ' EndsWith, so both are blanked. Text the user typed
                                            ' that does not end that way is kept.
                                            If Convert.ToString(.CurrentRow.Cells(6).Value) <> "" AndAlso Convert.ToString(.CurrentRow.Cells(7).Value).EndsWith(Convert.ToString(.CurrentRow.Cells(6).Value), StringComparison.OrdinalIgnoreCase) Then
                                                .CurrentRow.Cells(6).Value = ""
                                                .CurrentRow.Cells(7).Value = ""
                                            End If
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                    End Select
                                End If

                            Else
                                ' Existing rows only get the lock rules here; unlike the new-row
                                ' branch, their cells 6 and 7 are never cleared.
                                If .ChildRows(e.RowIndex).Cells(5).Value IsNot Nothing Then
                                    Select Case .ChildRows(e.RowIndex).Cells(5).Value.ToString.ToUpper
                                        Case "Travel concession or assistance under section 10(5)".ToUpper, "Death cum retirement gratuity under section 10(10)".ToUpper, "Commuted value of pension under section 10(10A)".ToUpper
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper, "House rent allowance under section 10(13A)".ToUpper
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                        Case "Amount of any other exemption under section 10".ToUpper
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = False
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = False
                                        Case Else
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = False
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = False
                                    End Select
                                End If
                            End If
                        End With
                End Select
                ' Re-attached after the text and lock rules, pairing with the RemoveHandler above.
                AddHandler CType(textBoxElement, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same editor setup as the allowance grid, including the AllAmt alignment and the KeyPress
    ''' re-wiring, but with no read-only rules for any column.
    ''' </summary>
    Private Sub DGVGratuity_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVGratuity.CellEditorInitialized
        dgvedit = "DGVGratuity"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                Dim textBoxEditor As Telerik.WinControls.UI.RadTextBoxEditor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                Dim textBoxElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(textBoxEditor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)

                If e.ColumnIndex = DGVGratuity.Columns("AllAmt").Index Then
                    CType(textBoxElement, Telerik.WinControls.UI.RadTextBoxElement).TextAlign = HorizontalAlignment.Right
                Else
                    CType(textBoxElement, Telerik.WinControls.UI.RadTextBoxElement).TextAlign = HorizontalAlignment.Left
                End If
                RemoveHandler CType(textBoxElement, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                If DGVGratuity.MasterView.TableAddNewRow.IsCurrent = True Then
                    If DGVGratuity.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DGVGratuity.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If DGVGratuity.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DGVGratuity.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                AddHandler CType(textBoxElement, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when a cell edit ends in the allowance grid. It gives the row a Rowid if it has none,
    ''' zeroes the cell 8 amount for barred items under the new tax regime, and for columns 5 to 7
    ''' auto-fills the section and description and sets their locks.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        ' Any row that finishes an edit with a blank Rowid gets a GUID here.
        ' DGVAllowances_UserAddedRow later replaces it with a fresh GUID when the new row is
        ' committed.
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
            If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()

            End If
        Else
            If Convert.ToString(DGVAllowances.CurrentRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.CurrentRow.Cells("Rowid").Value = Guid.NewGuid().ToString()

            End If
        End If
        ' And is not short-circuited, so both tests always run; the block applies only when
        ' regime115BAC is True and the year is 2019 or later.
        If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2019 Then
            ' Under Option Compare Text this = is case-insensitive. Only travel concession and HRA
            ' are barred here.
            If Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                Try
                    ' The pending new row's cell 8 is zeroed directly, because it is not yet among
                    ' ChildRows and the loop below would miss it.
                    If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then DGVAllowances.MasterView.TableAddNewRow.Cells(8).Value = 0
                    ' With no committed rows only the warning shows. Otherwise every committed
                    ' travel or HRA row has cell 8 set to 0 and shows its own message, so two HRA
                    ' rows give two messages on each edit end, even when already zero.
                    If DGVAllowances.Rows.Count = 0 Then
                        ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    Else

                        For iRecordCount As Integer = 0 To DGVAllowances.ChildRows.Count - 1
                            If Convert.ToString(DGVAllowances.ChildRows(iRecordCount).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(iRecordCount).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                                DGVAllowances.ChildRows(iRecordCount).Cells(8).Value = 0
                                ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(iRecordCount).Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
        ' The switch tests the value of the cell just edited, so typing a known description into
        ' column 6 or 7 also triggers the fill. For example, entering "House rent allowance under
        ' section 10(13A)" in column 7 sets cell 6 to "Section 10(13A)" and locks both.
        Select Case e.ColumnIndex
            Case 5, 6, 7
                With DGVAllowances
                    If .MasterView.TableAddNewRow.IsCurrent = True Then
                        If .MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value IsNot Nothing Then

                            ' The new row is tested through TableAddNewRow, but its cells are
                            ' written and locked through CurrentRow.
                            Select Case .MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value.ToString.ToUpper
                                Case "Travel concession or assistance under section 10(5)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(5)"
                                    .CurrentRow.Cells(7).Value = "Travel concession or assistance under section 10(5)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(10)"
                                    .CurrentRow.Cells(7).Value = "Death cum retirement gratuity under section 10(10)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Commuted value of pension under section 10(10A)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(10A)"
                                    .CurrentRow.Cells(7).Value = "Commuted value of pension under section 10(10A)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(10AA)"
                                    .CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 10(10AA)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "House rent allowance under section 10(13A)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(13A)"
                                    .CurrentRow.Cells(7).Value = "House rent allowance under section 10(13A)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                ' Defaults are written only into blank cells, so section or
                                ' description text the user typed for a custom exemption survives
                                ' later edits, and both cells stay editable.
                                Case "Amount of any other exemption under section 10".ToUpper
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then
                                        .CurrentRow.Cells(6).Value = "Section 10"
                                    End If
                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then
                                        .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                                ' Unlike the editor initializer, which has no 10(14) case, this
                                ' branch fills and locks 10(14) like the other fixed sections.
                                Case "Other special allowances under section 10(14)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(14)"
                                    .CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True

                                ' An unlisted value unlocks cells 6 and 7 but keeps their
                                ' contents; stale auto-filled text in a new row is cleared only
                                ' when its editor next opens.
                                Case Else
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                            End Select
                        End If
                    Else
                        ' Existing rows use the same description-to-section mapping and locks as
                        ' the new-row branch above; only the order of value and ReadOnly
                        ' assignments differs, with the same end state.
                        If DGVAllowances.CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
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
