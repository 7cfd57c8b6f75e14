' Handles cell editing in two Telerik grids of the salary details form: the allowances grid and
' the Chapter VI-A others grid. When an editor opens, the handlers record the grid in the
' form-level dgvedit, load the stored cell value into the editor, and attach a shared handler. In
' the allowances grid, the exemption name in column 5 decides whether columns 6 (a section label)
' and 7 (the full name) are filled and locked. When an edit ends, the row also gets a GUID Rowid.
' Under the regime115BAC flag from gCurrentFinyear 2019 on, two exemption names have column 8
' zeroed and a warning shown. Option Compare Text makes every plain = string comparison here
' case-insensitive.
Option Compare Text
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Telerik.Windows.Documents.Spreadsheet.Expressions.Functions
Imports DataAccessLayer.ClsDLSalaryDetails
Imports DataAccessLayer.ClsEmployee
Imports DataAccessLayer.ClsHeaddetails
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLClient
Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs when an editor opens in the allowances grid, before the user types. For text box
    ''' columns it loads the cell's stored value into the editor and, for columns 6 and 7, sets
    ''' their read-only flags from the exemption name in column 5 of the same row. Other editor
    ''' types pass through unchanged.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        ' Records which grid opened the editor in the shared dgvedit field; the value is
        ' overwritten by whichever grid last started an edit.
        dgvedit = "DGVAllowances"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim Textboxedtor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim TextBoxEleEdit As RadTextBoxEditorElement = TryCast(Textboxedtor.EditorElement, RadTextBoxEditorElement)
                ' Only the AllAmt column gets right-aligned text; every other text column keeps
                ' the editor's default alignment.
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                    TextBoxEleEdit.TextAlign = HorizontalAlignment.Right
                End If
                ' Detaching the shared key handler before the AddHandler at the end keeps exactly
                ' one subscription, even when this event fires again for the same editor element.
                RemoveHandler DirectCast(TextBoxEleEdit, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The add-new row is not part of Rows, so its value is read through
                ' TableAddNewRow. A Nothing value leaves the editor text as it is rather than
                ' writing an empty string.
                If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
                    If Not DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        DirectCast(TextBoxEleEdit, Telerik.WinControls.RadItem).Text = DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If Not DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        DirectCast(TextBoxEleEdit, Telerik.WinControls.RadItem).Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                ' Column 5 decides locking for columns 6 and 7. With column 5 set to "Commuted
                ' value of pension under section 10(10A)" in any letter case, opening column 6
                ' marks both 6 and 7 read-only. With "Amount of any other exemption under section
                ' 10" or any unlisted name, both become editable. A Nothing in column 5 leaves the
                ' flags untouched.
                Select Case e.ColumnIndex
                    Case 6, 7
                        With DGVAllowances
                            ' While the add-new row is current, CurrentRow refers to that row, so
                            ' the flags land on the row being created.
                            If .MasterView.TableAddNewRow.IsCurrent Then
                                If Not .MasterView.TableAddNewRow.Cells(5).Value Is Nothing Then
                                    Select Case .MasterView.TableAddNewRow.Cells(5).Value.ToString.ToUpper
                                        Case "Travel concession or assistance under section 10(5)".ToUpper, "Death cum retirement gratuity under section 10(10)".ToUpper, "Commuted value of pension under section 10(10A)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper, "House rent allowance under section 10(13A)".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        Case "Amount of any other exemption under section 10".ToUpper
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                        ' For the add-new row, an unlisted exemption keeps any
                                        ' section and description filled in earlier, as the Case
                                        ' Else for existing rows below does.
                                        Case Else
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                    End Select
                                End If
                            Else
                                ' For existing rows the exemption name is read from ChildRows at
                                ' e.RowIndex, the rows the grid currently shows, and the same five
                                ' locked names apply.
                                If Not .ChildRows(e.RowIndex).Cells(5).Value Is Nothing Then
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
                ' Reattached only after the text has been loaded, so each opened editor ends with
                ' one subscription to txtBoxSalarydetails_KeyPress.
                AddHandler DirectCast(TextBoxEleEdit, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs when an allowance cell leaves edit mode, in a fixed order. First the row gets a Rowid.
    ''' Then the regime check on column 5 runs. Finally the section and description cells are filled
    ''' or unlocked from the value just edited.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
            ' A GUID string is written only when Rowid is empty, so a row keeps its first id
            ' across later edits and each new row gets its own. Convert.ToString turns Nothing
            ' into an empty string, so an unset cell counts as empty.
            If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        Else
            ' Existing rows are stamped through CurrentRow, which is the row whose edit just
            ' ended.
            If Convert.ToString(DGVAllowances.CurrentRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.CurrentRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        End If
        ' Both conditions must hold: regime115BAC is True and gCurrentFinyear is 2019 or later.
        ' Under Option Compare Text, the name checks below ignore letter case.
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2019 Then
            If Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or
        Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                ' Any exception raised while zeroing amounts or showing messages is caught and
                ' discarded, so the section fill below still runs.
                Try
                    If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
                        ' Column 8 of the add-new row is zeroed at once, so a new row carrying
                        ' either name keeps no amount there.
                        DGVAllowances.MasterView.TableAddNewRow.Cells(8).Value = 0
                    End If
                    ' With no data rows, the only row with a value is the add-new row. In that
                    ' case the warning is shown and its amount was zeroed above.
                    If DGVAllowances.Rows.Count = 0 Then
                        ShowMessage("Not allowed for '" + Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) + "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    Else
                        ' Otherwise every visible data row whose column 5 holds either name has
                        ' column 8 zeroed, with one message per such row. For example, two house
                        ' rent rows and one travel concession row give three messages, even when
                        ' only one of them was edited.
                        For j = 0 To DGVAllowances.ChildRows.Count - 1
                            If Convert.ToString(DGVAllowances.ChildRows(j).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or
               Convert.ToString(DGVAllowances.ChildRows(j).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                                DGVAllowances.ChildRows(j).Cells(8).Value = 0
                                ShowMessage("Not allowed for '" + Convert.ToString(DGVAllowances.ChildRows(j).Cells(5).Value) + "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try


            End If
        End If
        ' Only edits ending in columns 5, 6 or 7 reach the mapping. The value tested is the edited
        ' cell itself, so typing a listed name into column 6 or 7 fills both cells just as
        ' choosing it in column 5 does.
        Select Case e.ColumnIndex
            Case Is = 5, 6, 7
                With DGVAllowances
                    ' The add-new row is checked first because its edited value lives in
                    ' TableAddNewRow; a Nothing value skips the mapping and leaves both flags as
                    ' they were.
                    If .MasterView.TableAddNewRow.IsCurrent Then
                        If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                            Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                                ' Each fixed exemption writes its section label to column 6 and
                                ' its full name to column 7, then locks both. For example, "house
                                ' rent allowance under section 10(13A)" typed in lower case yields
                                ' "Section 10(13A)" and the name as written in the code,
                                ' overwriting whatever was in those cells.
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
                                ' The catch-all exemption fills only empty cells and leaves both
                                ' editable, so a section or description the user entered survives
                                ' later edits of column 5.
                                Case "Amount of any other exemption under section 10".ToUpper
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then
                                        .CurrentRow.Cells(6).Value = "Section 10"
                                    End If
                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then
                                        .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                                ' The 10(14) entry is filled and locked like the fixed exemptions
                                ' above.
                                Case "Other special allowances under section 10(14)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(14)"
                                    .CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                ' Any other text, including a free section label typed into column
                                ' 6 such as "Section 10(5)", only unlocks both cells and changes
                                ' no values.
                                Case Else
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                            End Select

                        End If
                    Else
                        ' Existing rows repeat the same mapping through CurrentRow, which here is
                        ' the data row just edited. A Nothing value in the edited cell skips it.
                        If Not .CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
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
                                ' As for the add-new row, the catch-all fills only empty cells and
                                ' leaves them editable.
                                Case "Amount of any other exemption under section 10".ToUpper
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then
                                        .CurrentRow.Cells(6).Value = "Section 10"
                                    End If

                                    .CurrentRow.Cells(6).ReadOnly = False
                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then
                                        .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If

                                    .CurrentRow.Cells(7).ReadOnly = False
                                Case "Other special allowances under section 10(14)".ToUpper
                                    .CurrentRow.Cells(6).Value = "Section 10(14)"


                                    .CurrentRow.Cells(6).ReadOnly = True

                                    .CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"

                                    .CurrentRow.Cells(7).ReadOnly = True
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
    ''' Setting ThrowException to False stops the grid from raising an exception when a cell value
    ''' fails conversion or validation, so editing continues without an error being thrown.
    ''' </summary>
    Private Sub DGVAllowances_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DGVAllowances.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Runs when an editor opens in the Chapter VI-A others grid. Column 3 gets its drop-down
    ''' selection handler; text box columns get their stored value and the shared key handler, as in
    ''' the allowances grid.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        dgvedit = "DgvChapterVIAOthers"
        Select Case e.ColumnIndex
            ' Column 3 is expected to hold a drop-down. Its SelectedIndexChanged is routed to
            ' CmbDsc80TTA_SelectedIndexChanged, removed first so the handler is attached once
            ' however often the editor opens.
            Case 3
                Dim DrpEditor As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)
                If Not DrpEditor Is Nothing Then
                    ' Hooking up only happens when the column really is a combo box column;
                    ' otherwise the drop-down editor is left without the handler.
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim DroEleEdit As RadDropDownListEditorElement = TryCast(DrpEditor.EditorElement, RadDropDownListEditorElement)
                        RemoveHandler DroEleEdit.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler DroEleEdit.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                End If
            Case Else
                If Not e.ActiveEditor Is Nothing Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        Dim Textboxedtor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                        Dim TextBoxEleEdit As RadTextBoxEditorElement = TryCast(Textboxedtor.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' Columns 5, 6 and 7 are right-aligned; other text columns keep the
                            ' default alignment.
                            Case 5, 6, 7
                                TextBoxEleEdit.TextAlign = HorizontalAlignment.Right
                        End Select
                        ' The same remove-then-add pattern attaches txtBoxSalarydetails_KeyPress
                        ' once. The editor text is loaded from the add-new row or from Rows at
                        ' e.RowIndex, and a Nothing value leaves it unchanged.
                        RemoveHandler DirectCast(TextBoxEleEdit, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent Then
                            If Not DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                                DirectCast(TextBoxEleEdit, Telerik.WinControls.RadItem).Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If Not DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                                DirectCast(TextBoxEleEdit, Telerik.WinControls.RadItem).Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If
                        AddHandler DirectCast(TextBoxEleEdit, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If
        End Select
    End Sub

End Class
