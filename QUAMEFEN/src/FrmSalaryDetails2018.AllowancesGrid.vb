' Handles editing events for two Telerik grids on the salary form: the allowances grid and the
' Chapter VI-A others grid. When an editor opens, each handler records the grid's name in the
' form-level dgvedit field, copies the cell's stored value into the editor and attaches the form's
' shared KeyPress or SelectedIndexChanged handler. In the allowances grid, column 5 holds an
' exemption type. That choice decides twice whether columns 6 and 7 (section and description) are
' locked: once when an editor opens and again, with canonical text filled in, when an edit ends.
' Ending an edit also gives each row a GUID Rowid and, under the new tax regime from 2019 on,
' zeroes column 8 for travel and house rent rows. Option Compare Text makes the plain = and Select
' Case string tests below case-insensitive.
Option Compare Text

Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs each time an editor opens on an allowances cell. It prepares only text box editors: it
    ''' sets alignment, seeds the editor text from the cell and, for the section and description
    ''' columns, sets their read-only state from the exemption type in column 5.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        Dim dDGVAllowances As Telerik.WinControls.UI.RadGridView
        ' Marks this grid as the one being edited; the Chapter VI-A handler below writes its own
        ' grid name into the same field.
        dgvedit = "DGVAllowances"
        If Not e.ActiveEditor Is Nothing Then
            ' Only text box columns are prepared here; editors for other column types are left
            ' untouched.
            If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                Dim editor As Telerik.WinControls.UI.RadTextBoxEditor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                Dim textBoxElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(editor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
                ' Matched by column name, so only the amount column is right-aligned; every other
                ' text column keeps the editor's default alignment.
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then textBoxElement.TextAlign = HorizontalAlignment.Right
                ' Removing before the AddHandler at the end leaves exactly one subscription on
                ' this editor element, however often it opens; RemoveHandler on a handler that was
                ' never attached does nothing.
                RemoveHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The add-new row is not part of Rows, so its pending value has to be read through
                ' TableAddNewRow instead.
                If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
                    ' A cell holding Nothing leaves the editor text as the editor already has it
                    ' rather than failing on ToString.
                    If (Not DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing) Then  'Added on 28 Nov 2017
                        textBoxElement.Text = DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If (Not DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing) Then  'Added on 28 Nov 2017
                        textBoxElement.Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                ' Lock state matters only when the section (6) or description (7) cell is being
                ' edited.
                Select Case e.ColumnIndex
                    Case 6, 7
                        dDGVAllowances = DGVAllowances
                        If dDGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
                            ' The exemption type chosen in column 5 of the row being added decides
                            ' whether its section and description may be typed over.
                            If (Not dDGVAllowances.MasterView.TableAddNewRow.Cells(5).Value Is Nothing) Then  'Added on 28 Nov 2017
                                Select Case dDGVAllowances.MasterView.TableAddNewRow.Cells(5).Value.ToString.ToUpper
                                    ' These fixed sections get their canonical section and
                                    ' description from CellEndEdit, so both cells stay locked.
                                    Case "Travel concession or assistance under section 10(5)".ToUpper,
                                       "Death cum retirement gratuity under section 10(10)".ToUpper,
                                       "Commuted value of pension under section 10(10A)".ToUpper
                                        dDGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                        dDGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                                    Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper,
                                          "House rent allowance under section 10(13A)".ToUpper
                                        dDGVAllowances.CurrentRow.Cells(6).ReadOnly = True
                                        dDGVAllowances.CurrentRow.Cells(7).ReadOnly = True
                                    ' The catch-all exemption leaves section and description open
                                    ' so the user can write their own.
                                    Case "Amount of any other exemption under section 10".ToUpper
                                        dDGVAllowances.CurrentRow.Cells(6).ReadOnly = False
                                        dDGVAllowances.CurrentRow.Cells(7).ReadOnly = False
                                    ' Only the add-new row has a filled-in section and description
                                    ' pair cleared for an unlisted choice; existing rows keep their
                                    ' values and are just unlocked.
                                    Case Else
                                        ' Clears an auto-filled pair left from an earlier choice.
                                        ' For example, section "Section 10" with description
                                        ' "Amount of any other exemption under section 10" ends
                                        ' with the section text (case ignored), so both are wiped.
                                        ' A user-written pair such as "Sec X" / "My note" does not
                                        ' match and is kept.
                                        If Convert.ToString(dDGVAllowances.CurrentRow.Cells(6).Value) <> "" AndAlso Convert.ToString(dDGVAllowances.CurrentRow.Cells(7).Value).EndsWith(Convert.ToString(dDGVAllowances.CurrentRow.Cells(6).Value), StringComparison.OrdinalIgnoreCase) Then
                                            dDGVAllowances.CurrentRow.Cells(6).Value = ""
                                            dDGVAllowances.CurrentRow.Cells(7).Value = ""
                                        End If
                                        dDGVAllowances.CurrentRow.Cells(6).ReadOnly = False
                                        dDGVAllowances.CurrentRow.Cells(7).ReadOnly = False
                                End Select
                            End If
                        Else
                            ' Same lock rules for a committed row, read through the row's position
                            ' in ChildRows.
                            If (Not dDGVAllowances.ChildRows(e.RowIndex).Cells(5).Value Is Nothing) Then  'Added on 03 Dec 2017
                                Select Case dDGVAllowances.ChildRows(e.RowIndex).Cells(5).Value.ToString.ToUpper
                                    Case "Travel concession or assistance under section 10(5)".ToUpper,
                                       "Death cum retirement gratuity under section 10(10)".ToUpper,
                                       "Commuted value of pension under section 10(10A)".ToUpper
                                        dDGVAllowances.ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        dDGVAllowances.ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper,
                                          "House rent allowance under section 10(13A)".ToUpper
                                        dDGVAllowances.ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                        dDGVAllowances.ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                    Case "Amount of any other exemption under section 10".ToUpper
                                        dDGVAllowances.ChildRows(e.RowIndex).Cells(6).ReadOnly = False
                                        dDGVAllowances.ChildRows(e.RowIndex).Cells(7).ReadOnly = False
                                    ' Unlike the add-new branch, existing values are never cleared
                                    ' here; the cells are only unlocked.
                                    Case Else
                                        dDGVAllowances.ChildRows(e.RowIndex).Cells(6).ReadOnly = False
                                        dDGVAllowances.ChildRows(e.RowIndex).Cells(7).ReadOnly = False
                                End Select
                            End If
                        End If
                        dDGVAllowances = Nothing
                End Select
                ' Reattaches the key filter after the editor text and lock flags have been set.
                AddHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after an allowances cell is committed. It gives the row an identifier if it lacks one,
    ''' blocks travel and house rent exemptions under the new regime, and fills or unlocks the
    ''' section and description for the chosen exemption type.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
            ' A GUID is assigned only while Rowid is empty. A new row gets one on its first
            ' committed cell, and later edits keep that value.
            If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()   'Added on 03 Dec 2017
        Else
            If Convert.ToString(DGVAllowances.CurrentRow.Cells("Rowid").Value) = "" Then DGVAllowances.CurrentRow.Cells("Rowid").Value = Guid.NewGuid().ToString() 'Added on 03 Dec 2017
        End If

        ' The check applies only when the form's salary object uses the 115BAC regime and the
        ' financial year is 2019 or later.
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2019 Then
            ' Or evaluates both tests. Under Option Compare Text the match ignores case, so "house
            ' rent allowance under section 10(13A)" also triggers it.
            If Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or
           Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                Try
                    ' With no committed rows, the flagged row can only be the add-new row. In that
                    ' case the user just gets the message and nothing is zeroed.
                    If DGVAllowances.Rows.Count = 0 Then
                        ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Try
                    End If
                    ' Every visible row is scanned, not just the edited one. Each matching row has
                    ' column 8 zeroed and shows its own message, so two house rent rows produce
                    ' two message boxes.
                    For i As Integer = 0 To DGVAllowances.ChildRows.Count - 1
                        If Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or
                    Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                            DGVAllowances.ChildRows(i).Cells(8).Value = 0
                            ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
        End If

        ' The section lookup runs when the exemption type (5), section (6) or description (7) is
        ' edited.
        Select Case e.ColumnIndex
            Case 5, 6, 7
                With DGVAllowances
                    If .MasterView.TableAddNewRow.IsCurrent = True Then
                        If (Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing) Then  'Added on 28 Nov 2017
                            ' The edited column's own value is matched, not always column 5.
                            ' Typing "House rent allowance under section 10(13A)" into column 7
                            ' therefore also sets column 6 to "Section 10(13A)" and locks both.
                            Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                                ' Each fixed exemption writes its canonical section label and
                                ' description into columns 6 and 7, then locks them;
                                ' CellEditorInitialized keeps them locked on later opens.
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
                                Case "Amount of any other exemption under section 10".ToUpper
                                    ' Defaults are written only into empty cells, so a section or
                                    ' description the user already typed survives when the type is
                                    ' chosen again.
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then .CurrentRow.Cells(6).Value = "Section 10"
                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                                ' Any other value unlocks both cells without changing what they
                                ' hold.
                                Case Else
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                            End Select
                        End If
                    Else
                        ' Committed rows get the same mapping as the add-new branch, reading the
                        ' edited cell through CurrentRow.
                        If (Not .CurrentRow.Cells(e.ColumnIndex).Value Is Nothing) Then 'Added on 03 Dec 2017
                            Select Case .CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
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
                                Case "Amount of any other exemption under section 10".ToUpper
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then .CurrentRow.Cells(6).Value = "Section 10"
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    .CurrentRow.Cells(7).ReadOnly = False
                                Case Else
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                            End Select
                        End If
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Setting ThrowException to False makes the grid drop a data error instead of raising it as an
    ''' exception.
    ''' </summary>
    Private Sub DGVAllowances_DataError(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DGVAllowances.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Prepares editors for the Chapter VI-A others grid. The column 3 dropdown gets a selection
    ''' handler, and text columns get alignment, seeded text and the shared key filter.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        ' Overwrites the shared field so later form code sees this grid, not the allowances grid,
        ' as the one being edited.
        dgvedit = "DgvChapterVIAOthers"
        Select Case e.ColumnIndex
            ' Column 3 is edited through a dropdown editor whose selection changes are routed to
            ' CmbDsc80TTA_SelectedIndexChanged.
            Case 3
                Dim editor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadDropDownListEditor)
                If editor IsNot Nothing Then
                    If TypeOf e.Column Is Telerik.WinControls.UI.GridViewComboBoxColumn Then
                        Dim editorElement = TryCast(editor.EditorElement, Telerik.WinControls.UI.RadDropDownListEditorElement)
                        ' Remove-then-add keeps a single SelectedIndexChanged subscription even
                        ' when the same editor element is opened again.
                        RemoveHandler editorElement.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler editorElement.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                End If
            Case Else
                If Not e.ActiveEditor Is Nothing Then
                    If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                        Dim editor As Telerik.WinControls.UI.RadTextBoxEditor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                        Dim textBoxElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(editor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
                        ' Columns 5, 6 and 7 are right-aligned; the remaining text columns keep
                        ' the default alignment.
                        Select Case e.ColumnIndex
                            Case 5, 6, 7
                                textBoxElement.TextAlign = HorizontalAlignment.Right
                        End Select

                        RemoveHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' As in the allowances grid, the add-new row's pending value comes from
                        ' TableAddNewRow because that row is not in Rows.
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent = True Then

                            If Not DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then  'Added on 28 Nov 2017
                                textBoxElement.Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If Not DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then  'Added on 28 Nov 2017
                                textBoxElement.Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If

                        ' Pairs with the RemoveHandler above so this text editor carries one
                        ' KeyPress subscription to the shared filter.
                        AddHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                    End If
                End If
        End Select
    End Sub

End Class
