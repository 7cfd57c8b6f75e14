' Handles editing in two Telerik grids on the salary details form: the allowances grid and the
' gratuity grid. When a text editor opens, the handlers right- or left-align it, load the cell's
' stored value into it, and reattach the shared KeyPress handler, recording in dgvedit which grid
' is being edited. In the allowances grid, the type chosen in column 5 drives the section (column
' 6) and description (column 7). After an edit, those two cells are filled and locked for the
' fixed types, and when an editor opens on them their read-only state is worked out again from
' column 5. Ending an allowances edit also gives the row a GUID Rowid and, under the 115BAC regime
' from 2019 on, zeroes the amount for travel and house rent types. Option Compare Text makes every
' = and Select Case string match in this file case-insensitive, so the ToUpper calls do not change
' any outcome.
Option Compare Text

Imports System.Math
Imports Telerik.WinControls.UI
Imports System.Security.Cryptography
Imports DigitalSignature.Code
Imports DigitalSignature.Certificate
Imports System.Security
Imports System.ComponentModel
Imports QUAMEFEN.DataAccessLayer

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Prepares the text box editor each time a cell of the allowances grid enters edit mode, and
    ''' for columns 6 and 7 re-derives whether they may be edited from the type held in column 5 of
    ''' the same row.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        ' Set first, before the editor checks, so dgvedit names this grid even when the opened
        ' editor is not a text box and nothing else below runs.
        dgvedit = "DGVAllowances"
        If e.ActiveEditor IsNot Nothing Then
            ' Only text box columns are customised; other editor kinds leave the handler after
            ' dgvedit is set.
            If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                Dim textBoxEditor As Telerik.WinControls.UI.RadTextBoxEditor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                Dim textBoxElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(textBoxEditor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)

                ' The AllAmt column is right-aligned and every other text column left-aligned, so
                ' a reused editor never keeps the alignment of the previous cell.
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                    CType(textBoxElement, Telerik.WinControls.UI.RadTextBoxElement).TextAlign = HorizontalAlignment.Right
                Else
                    CType(textBoxElement, Telerik.WinControls.UI.RadTextBoxElement).TextAlign = HorizontalAlignment.Left
                End If
                ' Removing before the AddHandler at the end keeps at most one KeyPress
                ' subscription on an editor element that may be reused for later cells;
                ' RemoveHandler on a handler that is not attached does nothing.
                RemoveHandler CType(textBoxElement, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The add-new row is reached through MasterView.TableAddNewRow rather than Rows,
                ' so its value is read from there; for other rows e.RowIndex indexes Rows.
                If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
                    If DGVAllowances.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value IsNot Nothing Then
                        ' A Nothing cell value leaves the editor text untouched rather than
                        ' writing an empty string.
                        textBoxElement.Text = DGVAllowances.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                ' Only the section and description columns have their lock state recalculated
                ' here; other columns keep whatever ReadOnly they already have.
                Select Case e.ColumnIndex
                    Case 6, 7
                        With DGVAllowances
                            If .MasterView.TableAddNewRow.IsCurrent = True Then
                                If .MasterView.TableAddNewRow.Cells(5).Value IsNot Nothing Then
                                    Select Case .MasterView.TableAddNewRow.Cells(5).Value.ToString.ToUpper
                                        ' For these fixed types, CellEndEdit has already written
                                        ' both section and description, so both cells stay locked
                                        ' when an editor opens on them.
                                        Case "Travel concession or assistance under section 10(5)".ToUpper, "Death cum retirement gratuity under section 10(10)".ToUpper, "Commuted value of pension under section 10(10A)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper, "House rent allowance under section 10(13A)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        ' The general section 10 type gets default text from
                                        ' CellEndEdit but leaves both cells editable so the user
                                        ' can refine them.
                                        Case "Amount of any other exemption under section 10".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                        ' In the add-new row, any other type unlocks section and
                                        ' description and blanks them when they are the pair filled
                                        ' in for an earlier type choice, so that text does not remain.
                                        Case Else
                                            ' The non-empty check matters because every string
                                            ' ends with an empty string. Example: section "Section
                                            ' 10(14)" with description "Other special allowances
                                            ' under section 10(14)" matches ignoring case, so both
                                            ' are blanked. Section "Sec A" with description "misc"
                                            ' is kept.
                                            If Convert.ToString(.CurrentRow.Cells(6).Value) <> "" AndAlso Convert.ToString(.CurrentRow.Cells(7).Value).EndsWith(Convert.ToString(.CurrentRow.Cells(6).Value), StringComparison.OrdinalIgnoreCase) Then
                                                .CurrentRow.Cells(6).Value = ""
                                                .CurrentRow.Cells(7).Value = ""
                                            End If
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                    End Select
                                End If

                            Else
                                ' Existing rows follow the same lock rules as the add-new row, but
                                ' their section and description text is never blanked here.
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
                ' Reattached only after the editor text has been loaded, so setting that text does
                ' not go through the KeyPress handler.
                AddHandler CType(textBoxElement, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same editor setup for the gratuity grid, but with no column-dependent locking; dgvedit is
    ''' set to "GratuityAllowances" so shared code can tell the grids apart.
    ''' </summary>
    Private Sub DGVGratuity_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVGratuity.CellEditorInitialized
        dgvedit = "GratuityAllowances"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                Dim textBoxEditor As Telerik.WinControls.UI.RadTextBoxEditor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                Dim textBoxElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(textBoxEditor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)

                ' This grid is expected to have an AllAmt column as well, which is right-aligned
                ' like in the allowances grid.
                If e.ColumnIndex = DGVGratuity.Columns("AllAmt").Index Then
                    CType(textBoxElement, Telerik.WinControls.UI.RadTextBoxElement).TextAlign = HorizontalAlignment.Right
                Else
                    CType(textBoxElement, Telerik.WinControls.UI.RadTextBoxElement).TextAlign = HorizontalAlignment.Left
                End If
                ' The same remove-then-add pairing as in the allowances handler keeps one KeyPress
                ' subscription per editor element.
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
    ''' Runs after any allowances cell leaves edit mode. It keys the row, applies the new-regime
    ''' restriction on amounts, then fills section and description from the chosen type.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
            ' A Rowid is created only when empty, so a row keeps the same GUID across all later
            ' edits.
            If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()

            End If
        Else
            If Convert.ToString(DGVAllowances.CurrentRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.CurrentRow.Cells("Rowid").Value = Guid.NewGuid().ToString()

            End If
        End If
        ' The restriction applies only when the 115BAC regime flag is set and the current
        ' financial year is 2019 or later; otherwise amounts are left as entered.
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2019 Then
            ' Because of Option Compare Text, these equality tests ignore case, just like the
            ' ToUpper comparisons elsewhere.
            If Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                ' Any exception raised while zeroing amounts or showing messages is caught here,
                ' and the handler goes on to the section and description step.
                Try
                    If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
                        ' Column 8 holds the amount; the add-new row is zeroed directly because
                        ' the loop below walks only ChildRows.
                        DGVAllowances.MasterView.TableAddNewRow.Cells(8).Value = 0
                    End If
                    ' When the grid has no rows, only the warning is shown; the add-new row's
                    ' amount was zeroed above.
                    If DGVAllowances.Rows.Count = 0 Then
                        ' The message names the current row's type. With no rows present there is
                        ' nothing more to zero.
                        ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    Else

                        ' Every visible row is rechecked, not just the edited one. Example: two
                        ' house rent rows already in the grid both get amount 0, and two messages
                        ' are shown.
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
        ' The value of whichever of columns 5, 6 or 7 was edited is matched against the type
        ' names. So typing a type name exactly into the description also triggers the same fill
        ' and lock.
        Select Case e.ColumnIndex
            Case 5, 6, 7
                With DGVAllowances
                    If .MasterView.TableAddNewRow.IsCurrent = True Then
                        If .MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value IsNot Nothing Then

                            ' Each fixed type writes a matching section and description, then
                            ' locks both so they stay consistent with the type;
                            ' CellEditorInitialized keeps them locked on later edits.
                            Select Case .MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value.ToString.ToUpper
                                Case "Travel concession or assistance under section 10(5)".ToUpper
                                    ' Example: choosing the travel type sets section "Section
                                    ' 10(5)" and a description equal to the type text. The Case
                                    ' Else test on an editor reopen would later recognise this as
                                    ' a prefilled pair.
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
                                Case "Amount of any other exemption under section 10".ToUpper
                                    ' Defaults are written only into blank cells, so text the user
                                    ' has already typed for a general exemption is kept.
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then
                                        .CurrentRow.Cells(6).Value = "Section 10"
                                    End If
                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then
                                        .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                                ' This type is filled and locked here, but it is not listed in
                                ' CellEditorInitialized, so there it falls under Case Else.
                                Case "Other special allowances under section 10(14)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(14)"
                                    .CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True

                                ' Any other value, including free text typed in columns 6 or 7,
                                ' unlocks both cells without changing their contents.
                                Case Else
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                            End Select
                        End If
                    Else
                        ' Existing rows get the same type-to-section mapping through CurrentRow;
                        ' only the order of setting values and locks differs from the add-new
                        ' branch.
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
                                    ' As for the add-new row, a blank section gets "Section 10"
                                    ' while user-entered text is kept and both cells stay
                                    ' editable.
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
                                ' Unrecognised values leave existing text in place and only make
                                ' both cells editable again.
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
