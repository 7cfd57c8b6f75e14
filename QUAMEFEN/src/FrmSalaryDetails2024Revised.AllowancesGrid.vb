' Manages the allowances grid on the salary form. It ties the allowance name chosen in column 5 to
' a section reference in column 6 and a description in column 7, and zeroes the amount in column 8
' for allowances the new regime rules out. When a text editor opens, the editor-initialized
' handler loads the cell value, re-wires the shared key-press handler and sets whether columns 6
' and 7 may be edited. When an edit ends, the end-edit handler stamps a Rowid, applies the regime
' check, then fills in and locks or unlocks columns 6 and 7. Option Compare Text makes the = and
' Select Case string comparisons here ignore letter case.
Option Compare Text
Imports System.Data.SqlClient
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs when the grid opens an editor on a cell. Only text box columns are configured; for any
    ''' other editor type the method just records dgvedit and returns.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        Dim str As String

        ' Records which grid is being edited in the form-level dgvedit field. It is set before the
        ' null check, so it changes even when no editor is opened.
        dgvedit = "DGVAllowances"
        ' Without an active editor there is no text or alignment to configure.
        If e.ActiveEditor Is Nothing Then Exit Sub
        If TypeOf e.Column Is GridViewTextBoxColumn Then
            ' The column type check above is what lets ActiveEditor be taken as a RadTextBoxEditor
            ' here.
            Dim _TextBoxEditor As RadTextBoxEditor = e.ActiveEditor
            Dim editorElement As RadTextBoxEditorElement = TryCast(_TextBoxEditor.EditorElement, RadTextBoxEditorElement)

            ' Only the AllAmt column gets right-aligned typing; other text columns keep the
            ' editor's default alignment.
            If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                editorElement.TextAlign = HorizontalAlignment.Right
            End If

            ' This RemoveHandler is paired with the AddHandler at the end. Together they leave a
            ' reused editor element with one attachment of the key-press handler, not one more per
            ' edit session.
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

            ' The add-new row is held apart from Rows, so its value has to be read through
            ' TableAddNewRow. If the cell holds Nothing, the editor text is left as it came.
            If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
                If DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                    editorElement.Text = DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                End If
            Else
                If DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                    editorElement.Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                End If
            End If

            ' Only the section (6) and description (7) columns depend on the allowance in column
            ' 5. Their read-only state is settled here, before the user types.
            Select Case e.ColumnIndex
                Case 6, 7
                    With DGVAllowances
                        ' Values are read through TableAddNewRow, but flags are set through
                        ' CurrentRow, which is the add-new row while IsCurrent is True.
                        If .MasterView.TableAddNewRow.IsCurrent = True Then
                            ' A blank allowance in column 5 leaves the read-only flags on columns
                            ' 6 and 7 as they were.
                            If .MasterView.TableAddNewRow.Cells(5).Value IsNot Nothing Then
                                str = .MasterView.TableAddNewRow.Cells(5).Value.ToString().ToUpper()
                                Select Case str
                                    ' These five allowances have a fixed section, so both columns
                                    ' are locked before typing. The end-edit handler is where
                                    ' their values are written.
                                    Case "Travel concession or assistance under section 10(5)".ToUpper()
                                        .CurrentRow.Cells(6).ReadOnly = True
                                        .CurrentRow.Cells(7).ReadOnly = True
                                    Case "Death cum retirement gratuity under section 10(10)".ToUpper()
                                        .CurrentRow.Cells(6).ReadOnly = True
                                        .CurrentRow.Cells(7).ReadOnly = True
                                    Case "Commuted value of pension under section 10(10A)".ToUpper()
                                        .CurrentRow.Cells(6).ReadOnly = True
                                        .CurrentRow.Cells(7).ReadOnly = True
                                    Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper()
                                        .CurrentRow.Cells(6).ReadOnly = True
                                        .CurrentRow.Cells(7).ReadOnly = True
                                    Case "House rent allowance under section 10(13A)".ToUpper()
                                        .CurrentRow.Cells(6).ReadOnly = True
                                        .CurrentRow.Cells(7).ReadOnly = True
                                    ' These two allowances leave both columns editable here. For
                                    ' 10(14), the end-edit handler locks them again once an edit
                                    ' in columns 5 to 7 ends on that row.
                                    Case "Amount of any other exemption under section 10".ToUpper()
                                        .CurrentRow.Cells(6).ReadOnly = False
                                        .CurrentRow.Cells(7).ReadOnly = False
                                    Case "Other special allowances under section 10(14)".ToUpper()
                                        .CurrentRow.Cells(6).ReadOnly = False
                                        .CurrentRow.Cells(7).ReadOnly = False
                                    Case Else
                                        ' Only the add-new row clears section and description for
                                        ' an unrecognised allowance, and only when they hold the pair
                                        ' filled in for an earlier choice; an existing row keeps what
                                        ' it holds.
                                        If Convert.ToString(.CurrentRow.Cells(6).Value) <> "" AndAlso Convert.ToString(.CurrentRow.Cells(7).Value).EndsWith(Convert.ToString(.CurrentRow.Cells(6).Value), StringComparison.OrdinalIgnoreCase) Then
                                            ' Example: section "Section 10(13A)" with description
                                            ' "House rent allowance under section 10(13A)" ends
                                            ' with the section text when case is ignored, so both
                                            ' are cleared. A hand-typed pair such as "Sec 10" with
                                            ' "Bonus" is kept.
                                            .CurrentRow.Cells(6).Value = ""
                                            .CurrentRow.Cells(7).Value = ""
                                        End If
                                        .CurrentRow.Cells(6).ReadOnly = False
                                        .CurrentRow.Cells(7).ReadOnly = False
                                End Select
                            End If
                        Else
                            ' Existing rows are read by e.RowIndex through ChildRows, and the
                            ' flags are set on that same row rather than on CurrentRow.
                            If .ChildRows(e.RowIndex).Cells(5).Value IsNot Nothing Then
                                str = .ChildRows(e.RowIndex).Cells(5).Value.ToString().ToUpper()
                                Select Case str
                                    Case "Travel concession or assistance under section 10(5)".ToUpper()
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    Case "Death cum retirement gratuity under section 10(10)".ToUpper()
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    Case "Commuted value of pension under section 10(10A)".ToUpper()
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper()
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    Case "House rent allowance under section 10(13A)".ToUpper()
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    Case "Amount of any other exemption under section 10".ToUpper()
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = False
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = False
                                    Case "Other special allowances under section 10(14)".ToUpper()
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

            ' Re-attaches the key-press handler removed above, after the editor text and read-only
            ' flags have been set.
            AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub

    ''' <summary>
    ''' Runs when a cell edit is committed. It gives the row an identity, applies the new-regime
    ''' limits, then derives columns 6 and 7 from the edited cell's text.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        Dim i As Integer
        Dim str As String
        ' A row without a Rowid gets a new GUID string the first time one of its cells finishes
        ' editing. Later edits find it non-blank and leave it unchanged.
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
            If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value()) = "" Then
                DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value() = System.Guid.NewGuid.ToString()
            End If
        Else
            If Convert.ToString(DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value()) = "" Then
                DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value() = System.Guid.NewGuid.ToString()
            End If
        End If
        ' A non-negative RowIndex is handled as an existing row. Otherwise the edit is treated as
        ' being on the add-new row, which is read through TableAddNewRow.
        If e.RowIndex >= 0 Then
            ' The check applies when regime115BAC is set and gCurrentFinyear is 2019 or later.
            ' With And rather than AndAlso, both conditions are evaluated even when the first is
            ' False.
            If ObjSalaryRevised.regime115BAC = True And modCommon.gCurrentFinyear >= 2019 Then
                ' Only travel concession or house rent allowance in the edited row's column 5
                ' triggers the check. Under Option Compare Text the match ignores letter case.
                If Convert.ToString(DGVAllowances.ChildRows(e.RowIndex).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(e.RowIndex).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                    ' Any exception raised while zeroing amounts or showing messages is caught and
                    ' discarded, so the column 6 and 7 logic below still runs.
                    Try
                        ' With Rows empty, a message is shown and nothing is zeroed.
                        If DGVAllowances.Rows.Count = 0 Then
                            modCommon.ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Else
                            ' The scan covers all rows in ChildRows, not just the edited one.
                            ' Example: with two house rent rows present, both get column 8 set to
                            ' 0 and one message each, so two messages appear.
                            For i = 0 To DGVAllowances.ChildRows.Count - 1 Step 1
                                If Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                                    DGVAllowances.ChildRows(i).Cells(8).Value = 0
                                    modCommon.ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                End If
                            Next
                        End If

                    Catch ex As Exception

                    End Try
                End If
            End If
        Else
            ' Same regime and year condition as for existing rows, here applied to the add-new
            ' row's allowance.
            If ObjSalaryRevised.regime115BAC = True And modCommon.gCurrentFinyear >= 2019 Then
                If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                    Try
                        ' The add-new row's own amount is zeroed first, since the loop below
                        ' covers only rows already in ChildRows.
                        DGVAllowances.MasterView.TableAddNewRow.Cells(8).Value = 0
                        If DGVAllowances.Rows.Count = 0 Then
                            modCommon.ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Else
                            For i = 0 To DGVAllowances.ChildRows.Count - 1 Step 1
                                If Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                                    DGVAllowances.ChildRows(i).Cells(8).Value = 0
                                    modCommon.ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                End If
                            Next
                        End If

                    Catch ex As Exception

                    End Try
                End If
            End If
        End If

        ' The edited cell's own text is used as the allowance name, whichever of columns 5, 6 or 7
        ' was edited. Typing a known allowance name into column 7 therefore has the same effect as
        ' choosing it in column 5.
        Select Case e.ColumnIndex
            Case 5, 6, 7
                With DGVAllowances
                    If .MasterView.TableAddNewRow.IsCurrent = True Then
                        ' A blank edited cell leaves columns 6 and 7 untouched.
                        If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                            str = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString().ToUpper()
                            Select Case str
                                ' Example: ending an edit with "House rent allowance under section
                                ' 10(13A)" writes "Section 10(13A)" to column 6 and the full name
                                ' to column 7, then locks both.
                                Case "Travel concession or assistance under section 10(5)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(5)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Travel concession or assistance under section 10(5)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(10)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Death cum retirement gratuity under section 10(10)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Commuted value of pension under section 10(10A)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(10A)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Commuted value of pension under section 10(10A)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(10AA)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 10(10AA)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "House rent allowance under section 10(13A)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(13A)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "House rent allowance under section 10(13A)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                ' The general section 10 exemption fills only blank cells, so a
                                ' section or description already typed for it is kept. Both
                                ' columns stay editable.
                                Case "Amount of any other exemption under section 10".ToUpper()
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then
                                        .CurrentRow.Cells(6).Value = "Section 10"
                                    End If
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then
                                        .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If
                                    .CurrentRow.Cells(7).ReadOnly = False
                                ' Section 10(14) is filled and locked like the fixed-section cases
                                ' above, although the editor-initialized handler unlocks it.
                                Case "Other special allowances under section 10(14)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(14)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                ' Any other text, such as an edited description that no longer
                                ' matches a name, unlocks both columns without changing their
                                ' values.
                                Case Else
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                            End Select
                        End If
                    Else
                        ' For an existing row, the edited value is read from CurrentRow rather
                        ' than by e.RowIndex, and the derived section and description are written
                        ' to CurrentRow as well.
                        If .CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                            str = .CurrentRow.Cells(e.ColumnIndex).Value.ToString().ToUpper()
                            Select Case str
                                Case "Travel concession or assistance under section 10(5)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(5)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Travel concession or assistance under section 10(5)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(10)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Death cum retirement gratuity under section 10(10)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Commuted value of pension under section 10(10A)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(10A)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Commuted value of pension under section 10(10A)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(10AA)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 10(10AA)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "House rent allowance under section 10(13A)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(13A)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "House rent allowance under section 10(13A)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                ' Same blank-only filling as in the add-new branch, so user text
                                ' in columns 6 and 7 is kept.
                                Case "Amount of any other exemption under section 10".ToUpper()
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then
                                        .CurrentRow.Cells(6).Value = "Section 10"
                                    End If
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then
                                        .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If
                                    .CurrentRow.Cells(7).ReadOnly = False
                                Case "Other special allowances under section 10(14)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(14)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                ' An unrecognised name unlocks both columns and leaves their
                                ' values as they are.
                                Case Else
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                            End Select
                        End If
                    End If
                End With
        End Select
    End Sub


End Class
