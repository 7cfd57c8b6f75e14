' Handles in-cell editing for two Telerik grids on the revised pension form: DGVAllowances, whose
' rows carry a Rowid key, a description in column 5, a section in column 6, a description text in
' column 7 and an amount in column 8, and DgvChapterVIAOthers. When an editor opens, each grid's
' handler writes its name into the shared dgvedit field, sets the text alignment, copies the cell
' value into the editor and attaches txtBoxSalarydetails_KeyPress once. When an allowance edit
' ends, the row gets a GUID key, rows refused under the 115BAC regime have their amount zeroed,
' and known descriptions fill and lock columns 6 and 7. Option Compare Text makes every plain =
' and <> string test in this file case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Declaration"

#End Region

#Region "Grid Events"


    ''' <summary>
    ''' Fires each time an editor opens on a DGVAllowances cell, before the user types. Only
    ''' text-box columns get alignment, seeding, locking and the KeyPress wiring. Any other editor
    ''' leaves the handler with just dgvedit set. The Chapter VI-A grid's handler also writes
    ''' dgvedit, so the field names whichever grid opened an editor most recently.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized

        ' Records which grid started the current edit.
        dgvedit = "DGVAllowances"

        ' AndAlso short-circuits, so the cast below is reached only when there is a live editor on
        ' a text-box column.
        If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is GridViewTextBoxColumn Then
            ' CType converts the active editor to RadTextBoxEditor so that its editor element can
            ' be reached for alignment, text and key handling. It throws if the editor is of
            ' another type.
            Dim tb = CType(e.ActiveEditor, RadTextBoxEditor)

            ' TryCast gives Nothing instead of throwing when the element is not a
            ' RadTextBoxEditorElement.
            Dim txtBoxEditor As RadTextBoxEditorElement = TryCast(tb.EditorElement, RadTextBoxEditorElement)


            ' Only the AllAmt column is right-aligned in this grid.
            If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                txtBoxEditor.TextAlign = HorizontalAlignment.Right
            Else
                txtBoxEditor.TextAlign = HorizontalAlignment.Left
            End If


            ' Editors are reused between cells, so the handler is removed before the text is
            ' loaded and added again at the end. This leaves exactly one KeyPress subscription per
            ' editor. RemoveHandler on a handler that was never added does nothing.
            RemoveHandler txtBoxEditor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

            ' The editor text is seeded from the cell value. A Nothing value leaves the editor
            ' text unchanged.
            If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
                If DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                    ' ToString on a DBNull cell value gives an empty string, so a database null
                    ' clears the editor, while Nothing leaves it as it was.
                    txtBoxEditor.Text = DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                End If
            Else
                If DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                    ' An existing row is addressed through Rows(e.RowIndex). The lock logic below
                    ' uses ChildRows(e.RowIndex) for the same kind of row.
                    txtBoxEditor.Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                End If
            End If

            ' Before columns 6 (section) and 7 (description) are edited, they are locked when
            ' column 5 holds a fixed description and unlocked for the catch-all exemption.
            Select Case e.ColumnIndex
                    ' The lookup here lists five fixed exemptions plus the catch-all. The section
                    ' 10(14) allowance that CellEndEdit recognises is not listed, so it falls to
                    ' the last branch.
                    Case 6, 7
                        With DGVAllowances
                            ' The new-row branch reads column 5 from TableAddNewRow but sets
                            ' ReadOnly through CurrentRow, which is the add-new row while that row
                            ' is current.
                            If .MasterView.TableAddNewRow.IsCurrent Then
                                If DGVAllowances.MasterView.TableAddNewRow.Cells(5).Value IsNot Nothing Then
                                    ' Both sides are upper-cased, so the match ignores case
                                    ' whether or not Option Compare Text applies.
                                    Dim strdsc As String = DGVAllowances.MasterView.TableAddNewRow.Cells(5).Value.ToString.ToUpper
                                    ' Travel concession, gratuity, commuted pension, leave
                                    ' encashment and house rent rows lock both columns. This keeps
                                    ' the canned section and description that CellEndEdit writes
                                    ' from being overwritten.
                                    If strdsc = "Travel concession or assistance under section 10(5)".ToUpper Then
                                        .CurrentRow.Cells(6).ReadOnly = True
                                        .CurrentRow.Cells(7).ReadOnly = True
                                    ElseIf strdsc = "Death cum retirement gratuity under section 10(10)".ToUpper Then
                                        .CurrentRow.Cells(6).ReadOnly = True
                                        .CurrentRow.Cells(7).ReadOnly = True
                                    ElseIf strdsc = "Commuted value of pension under section 10(10A)".ToUpper Then
                                        .CurrentRow.Cells(6).ReadOnly = True
                                        .CurrentRow.Cells(7).ReadOnly = True
                                    ElseIf strdsc = "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper Then
                                        .CurrentRow.Cells(6).ReadOnly = True
                                        .CurrentRow.Cells(7).ReadOnly = True
                                    ElseIf strdsc = "House rent allowance under section 10(13A)".ToUpper Then
                                        .CurrentRow.Cells(6).ReadOnly = True
                                        .CurrentRow.Cells(7).ReadOnly = True
                                    ElseIf strdsc = "Amount of any other exemption under section 10".ToUpper Then
                                        ' The catch-all exemption leaves both columns editable, so
                                        ' a custom section and description can be entered.
                                        .CurrentRow.Cells(6).ReadOnly = False
                                        .CurrentRow.Cells(7).ReadOnly = False
                                    Else
                                        ' A leftover canned pair is cleared only when column 6 is
                                        ' not blank and column 7 ends with column 6's text,
                                        ' ignoring case. For example, "Section 10(5)" with "Travel
                                        ' concession or assistance under section 10(5)" matches
                                        ' and both cells become blank. A user pair such as "Sec
                                        ' 80" and "Donation" does not match and is kept.
                                        If Convert.ToString(.CurrentRow.Cells(6).Value) <> "" AndAlso Convert.ToString(.CurrentRow.Cells(7).Value).EndsWith(Convert.ToString(.CurrentRow.Cells(6).Value), StringComparison.OrdinalIgnoreCase) Then
                                            .CurrentRow.Cells(6).Value = ""
                                            .CurrentRow.Cells(7).Value = ""
                                        End If
                                        .CurrentRow.Cells(6).ReadOnly = False
                                        .CurrentRow.Cells(7).ReadOnly = False
                                    End If
                                End If
                            Else
                                ' For existing rows the same lookup runs on ChildRows(e.RowIndex).
                                ' Here the final branch only unlocks the columns and never clears
                                ' them.
                                If DGVAllowances.ChildRows(e.RowIndex).Cells(5).Value IsNot Nothing Then
                                    Dim strdsc As String = DGVAllowances.ChildRows(e.RowIndex).Cells(5).Value.ToString.ToUpper
                                    If strdsc = "Travel concession or assistance under section 10(5)".ToUpper Then
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    ElseIf strdsc = "Death cum retirement gratuity under section 10(10)".ToUpper Then
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    ElseIf strdsc = "Commuted value of pension under section 10(10A)".ToUpper Then
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    ElseIf strdsc = "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper Then
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    ElseIf strdsc = "House rent allowance under section 10(13A)".ToUpper Then
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    ElseIf strdsc = "Amount of any other exemption under section 10".ToUpper Then
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = False
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = False
                                    Else
                                        .ChildRows(e.RowIndex).Cells(6).ReadOnly = False
                                        .ChildRows(e.RowIndex).Cells(7).ReadOnly = False
                                    End If
                                End If
                            End If
                        End With
                End Select

            AddHandler txtBoxEditor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub
    ''' <summary>
    ''' Runs when an edit in DGVAllowances ends and works in three steps in a fixed order. It first
    ''' ensures the row has a Rowid, then applies the 115BAC refusal scan, then applies the canned
    ''' section and description for columns 5 to 7. Because the key is set first, a refused row
    ''' still gets its Rowid before its amount is zeroed.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        ' The add-new row is not reachable through Rows(e.RowIndex), so it is read through
        ' TableAddNewRow instead.
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
            ' Convert.ToString turns Nothing and DBNull into "", so a row whose Rowid is missing
            ' or blank gets a GUID once. After that, later edits keep the same key.
            If (Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value)) = "" Then
                ' A new GUID string is used, so the key does not depend on the row's position or
                ' on how many rows exist.
                DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid.ToString()
            End If
        Else
            If (Convert.ToString(DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value)) = "" Then
                ' Only a blank key is replaced. An existing key is never overwritten, so a row
                ' keeps the Rowid it had when it was first edited or loaded.
                DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
            End If
        End If

        ' Under the section 115BAC regime, from financial year 2019 on, travel concession and
        ' house rent allowance rows are refused. This branch covers an edited row that already
        ' exists; the Else branch covers the new row. And evaluates every operand, so
        ' ObjPensionRevised must be set even when the regime flag would decide the result.
        If ObjPensionRevised.regime115BAC = True And gCurrentFinyear >= 2019 And Not DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
            ' Option Compare Text makes these = comparisons case-insensitive, so they match
            ' regardless of case even without the ToUpper used elsewhere.
            If Convert.ToString(DGVAllowances.ChildRows(e.RowIndex).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(e.RowIndex).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                ' The Try block catches and discards any exception from the scan or the message
                ' calls, so the description matching after this block still runs.
                Try
                    ' With no rows in the grid, only the message is shown and nothing is zeroed.
                    If DGVAllowances.Rows.Count = 0 Then
                        ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        ' Exit Try skips the scan and continues with the description-matching
                        ' step.
                        Exit Try
                    End If
                    ' The whole grid is scanned rather than just the edited row, so every refused
                    ' row has its amount in column 8 set to 0, and one message is shown per such
                    ' row.
                    For i As Integer = 0 To DGVAllowances.ChildRows.Count - 1
                        If Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                            ' The amount is zeroed before the message appears. For example, two
                            ' house rent rows and one travel concession row give three amounts set
                            ' to 0 and three messages.
                            DGVAllowances.ChildRows(i).Cells(8).Value = 0
                            ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
        Else
            ' This is the new-row path of the same regime check. The trigger is the description
            ' typed in the add-new row, and the scan then zeroes column 8 on every refused row
            ' already in the grid.
            If ObjPensionRevised.regime115BAC = True And gCurrentFinyear >= 2019 Then
                If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                    Try
                        ' With an empty grid, the message names the value in column 5 of
                        ' CurrentRow, which is the add-new row while it is current.
                        If DGVAllowances.Rows.Count = 0 Then
                            ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Try
                        End If
                        ' This scan covers only ChildRows and is the same as the existing-row scan
                        ' above, so rows entered earlier are zeroed again whenever a new refused
                        ' description is typed.
                        For i As Integer = 0 To DGVAllowances.ChildRows.Count - 1
                            If Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                                DGVAllowances.ChildRows(i).Cells(8).Value = 0
                                ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If


        ' Ending an edit in column 5, 6 or 7 matches that same cell's value against the known
        ' descriptions. Typing a listed description into column 6 or 7 therefore also sets both
        ' section and description.
        Select Case e.ColumnIndex
            ' Column 5 holds the chosen description, and columns 6 and 7 hold the section and
            ' description text. An edit in any of them is matched against the same seven
            ' descriptions.
            Case 5, 6, 7
                With DGVAllowances
                    If .MasterView.TableAddNewRow.IsCurrent Then
                        ' A Nothing value skips the match entirely, so columns 6 and 7 and their
                        ' lock state stay as they were.
                        If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                            ' The value is upper-cased and compared against upper-cased literals,
                            ' so the match ignores case.
                            Dim dsc As String = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            ' Each fixed description overwrites columns 6 and 7 with its section
                            ' label and full wording. For example, choosing "Commuted value of
                            ' pension under section 10(10A)" sets column 6 to "Section 10(10A)"
                            ' and locks both cells.
                            If dsc = "Travel concession or assistance under section 10(5)".ToUpper Then
                                ' Fixed exemptions get a canned section and description and are
                                ' locked so they stay in step with column 5.
                                .CurrentRow.Cells(6).Value = "Section 10(5)"
                                .CurrentRow.Cells(6).ReadOnly = True
                                .CurrentRow.Cells(7).Value = "Travel concession or assistance under section 10(5)"
                                .CurrentRow.Cells(7).ReadOnly = True
                            ElseIf dsc = "Death cum retirement gratuity under section 10(10)".ToUpper Then
                                .CurrentRow.Cells(6).Value = "Section 10(10)"
                                .CurrentRow.Cells(6).ReadOnly = True
                                .CurrentRow.Cells(7).Value = "Death cum retirement gratuity under section 10(10)"
                                .CurrentRow.Cells(7).ReadOnly = True
                            ElseIf dsc = "Commuted value of pension under section 10(10A)".ToUpper Then
                                .CurrentRow.Cells(6).Value = "Section 10(10A)"
                                .CurrentRow.Cells(6).ReadOnly = True
                                .CurrentRow.Cells(7).Value = "Commuted value of pension under section 10(10A)"
                                .CurrentRow.Cells(7).ReadOnly = True
                            ElseIf dsc = "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper Then
                                .CurrentRow.Cells(6).Value = "Section 10(10AA)"
                                .CurrentRow.Cells(6).ReadOnly = True
                                .CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 10(10AA)"
                                .CurrentRow.Cells(7).ReadOnly = True
                            ElseIf dsc = "House rent allowance under section 10(13A)".ToUpper Then
                                    .CurrentRow.Cells(6).Value = "Section 10(13A)"
                                .CurrentRow.Cells(6).ReadOnly = True
                                .CurrentRow.Cells(7).Value = "House rent allowance under section 10(13A)"
                                .CurrentRow.Cells(7).ReadOnly = True
                            ElseIf dsc = "Amount of any other exemption under section 10".ToUpper Then
                                    ' The catch-all fills "Section 10" and its default wording
                                    ' only into blank cells. A custom section or description typed
                                    ' earlier is kept, and both cells stay editable.
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then
                                        .CurrentRow.Cells(6).Value = "Section 10"
                                    End If
                                    .CurrentRow.Cells(6).ReadOnly = False

                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then
                                        .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If
                                    .CurrentRow.Cells(7).ReadOnly = False
                            ElseIf dsc = "Other special allowances under section 10(14)".ToUpper Then
                                    ' The section 10(14) allowance is filled and locked here in
                                    ' the same way as the fixed exemptions, although the
                                    ' editor-initialisation lookup does not list it.
                                    .CurrentRow.Cells(6).Value = "Section 10(14)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Else
                                    ' An unrecognised value only unlocks columns 6 and 7 and
                                    ' leaves their contents as typed. Stale canned pairs on the
                                    ' add-new row are cleared in CellEditorInitialized instead.
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                                End If
                        End If
                    Else
                        ' Existing rows are read through CurrentRow. This is the row whose edit
                        ' just ended.
                        If DGVAllowances.CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                            Dim dsc As String = DGVAllowances.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            If dsc = "Travel concession or assistance under section 10(5)".ToUpper Then
                                DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(5)"
                                DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                DGVAllowances.CurrentRow.Cells(7).Value = "Travel concession or assistance under section 10(5)"
                                DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf dsc = "Death cum retirement gratuity under section 10(10)".ToUpper Then
                                DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(10)"
                                DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                DGVAllowances.CurrentRow.Cells(7).Value = "Death cum retirement gratuity under section 10(10)"
                                DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf dsc = "Commuted value of pension under section 10(10A)".ToUpper Then
                                DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(10A)"
                                DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                DGVAllowances.CurrentRow.Cells(7).Value = "Commuted value of pension under section 10(10A)"
                                DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf dsc = "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper Then
                                DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(10AA)"
                                DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                DGVAllowances.CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 10(10AA)"
                                DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf dsc = "House rent allowance under section 10(13A)".ToUpper Then
                                DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(13A)"
                                DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells(7).Value = "House rent allowance under section 10(13A)"
                                DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf dsc = "Amount of any other exemption under section 10".ToUpper Then
                                    If Convert.ToString(DGVAllowances.CurrentRow.Cells(6).Value) = "" Then
                                        DGVAllowances.CurrentRow.Cells(6).Value = "Section 10"
                                    End If
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = False

                                    If Convert.ToString(DGVAllowances.CurrentRow.Cells(7).Value) = "" Then
                                        DGVAllowances.CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = False
                            ElseIf dsc = "Other special allowances under section 10(14)".ToUpper Then
                                    DGVAllowances.CurrentRow.Cells(6).Value = "Section 10(14)"
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                    DGVAllowances.CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                                Else
                                    DGVAllowances.CurrentRow.Cells(6).ReadOnly = False
                                    DGVAllowances.CurrentRow.Cells(7).ReadOnly = False
                                End If
                        End If
                    End If


                End With
        End Select


    End Sub

    ''' <summary>
    ''' Records which grid started the current edit.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        ' This is the same dgvedit field that DGVAllowances_CellEditorInitialized writes, so it
        ' now names this grid until another editor opens.
        dgvedit = "DgvChapterVIAOthers"

        ' Column 3 gets only the drop-down wiring before the method returns. Every other column
        ' gets the text-box setup, and only when its editor is a text box.
        Select Case e.ColumnIndex
            ' Column 3 is a drop-down. Its SelectedIndexChanged handler is removed and then added,
            ' so a reused editor never calls CmbDsc80TTA_SelectedIndexChanged twice.
            Case 3
                ' Column 3 must open a RadDropDownListEditor. CType throws InvalidCastException
                ' for any other editor type.
                Dim activeEditor As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)
                If Not activeEditor Is Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        ' TryCast gives Nothing instead of throwing when the element is not a
                        ' RadDropDownListEditorElement.
                        Dim comboBoxEditor As RadDropDownListEditorElement = TryCast(activeEditor.EditorElement, RadDropDownListEditorElement)
                        RemoveHandler comboBoxEditor.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler comboBoxEditor.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged

                    End If
                    ' Exit Sub skips the text-box setup below, which applies only to text columns.
                    Exit Sub
                Else
                    ' With no active editor there is nothing to wire, so the method ends here.
                    Exit Sub
                End If
            Case Else
                ' Same guard as in the allowance grid: the text-box setup needs a live editor on a
                ' text-box column.
                If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is GridViewTextBoxColumn Then
                    Dim tb = CType(e.ActiveEditor, RadTextBoxEditor)

                    Dim txtBoxEditor As RadTextBoxEditorElement = TryCast(tb.EditorElement, RadTextBoxEditorElement)

                    ' Columns 5, 6 and 7 of this grid are right-aligned.
                    Select Case e.ColumnIndex
                        Case 5, 6, 7
                            txtBoxEditor.TextAlign = HorizontalAlignment.Right
                        Case Else
                            txtBoxEditor.TextAlign = HorizontalAlignment.Left
                    End Select

                    ' This is the same single-subscription pattern as in DGVAllowances: remove,
                    ' seed the text, then add.
                    RemoveHandler txtBoxEditor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                    ' The add-new row is read through TableAddNewRow because Rows(e.RowIndex) does
                    ' not reach it.
                    If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent Then
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                            txtBoxEditor.Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                        End If
                    Else
                        ' Cell values are passed through ToString, so a numeric amount appears in
                        ' the editor in the current culture's number format.
                        If DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                            txtBoxEditor.Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                        End If
                    End If

                    AddHandler txtBoxEditor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                End If
        End Select


    End Sub

#End Region

    ''' <summary>
    ''' Setting ThrowException to False keeps the grid from throwing when a cell value fails
    ''' conversion or validation.
    ''' </summary>
    Private Sub DGVAllowances_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DGVAllowances.DataError
        ' Nothing else is set on the event arguments, so this handler neither reports nor corrects
        ' the failed value.
        e.ThrowException = False
    End Sub

End Class
