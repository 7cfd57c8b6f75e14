' Event handlers for two Telerik grids on the salary-details form: the allowances grid and the
' Chapter VIA others grid. When an allowances cell editor opens, the handler records the grid in
' dgvedit, aligns and preloads the editor text, and rewires the shared KeyPress handler. For
' columns 6 and 7 it also locks or unlocks them from the exemption text in column 5. When an
' allowances edit ends, the row gets a GUID Rowid if it has none, and travel or house rent rows
' have column 8 zeroed with a message when SalaryObject.regime115BAC is set. Columns 6 and 7 are
' then filled with the section and description matching the chosen exemption. Option Compare Text
' makes the = and <> string tests in the file ignore case.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs each time an allowances cell editor opens; only text box columns get alignment,
    ''' preloading and the lock rule, and other editors pass through untouched.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        ' Records this grid's name in the shared dgvedit field before any other check, so it is
        ' set even when the editor is Nothing or not a text box.
        dgvedit = "DGVAllowances"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then

                Dim editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim textBoxElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)

                ' Only the AllAmt column is right-aligned; every other text column is
                ' left-aligned.
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                    textBoxElement.TextAlign = HorizontalAlignment.Right
                Else
                    textBoxElement.TextAlign = HorizontalAlignment.Left
                End If
                ' Removing before the later AddHandler means an editor element handed out again
                ' for another cell never carries txtBoxSalarydetails_KeyPress twice; RemoveHandler
                ' on a handler that is not attached does nothing.
                RemoveHandler DirectCast(textBoxElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                ' The add-new row is read through TableAddNewRow rather than Rows(e.RowIndex); a
                ' Nothing cell value leaves the editor text as it was.
                If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
                    If Not DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        DirectCast(textBoxElement, RadItem).Text = DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If Not DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        DirectCast(textBoxElement, RadItem).Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                ' Only columns 6 and 7 get the lock rule, and the decision is made from the
                ' exemption text in column 5 of the same row.
                Select Case e.ColumnIndex

                    Case 6, 7

                        With DGVAllowances
                            ' For the add-new row the exemption is read from TableAddNewRow, while
                            ' the ReadOnly flags are set through CurrentRow, which is that row
                            ' while it is current.
                            If .MasterView.TableAddNewRow.IsCurrent = True Then
                                If Not .MasterView.TableAddNewRow.Cells(5).Value Is Nothing Then
                                    Select Case .MasterView.TableAddNewRow.Cells(5).Value.ToString().ToUpper()
                                        ' These three sections and the two in the next Case get
                                        ' the same result: both detail cells are locked because
                                        ' CellEndEdit fills them with fixed text.
                                        Case "Travel concession or assistance under section 10(5)".ToUpper(), "Death cum retirement gratuity under section 10(10)".ToUpper(), "Commuted value of pension under section 10(10A)".ToUpper()
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper(), "House rent allowance under section 10(13A)".ToUpper()
                                            .CurrentRow.Cells(6).ReadOnly = True
                                            .CurrentRow.Cells(7).ReadOnly = True
                                        ' The catch-all "other exemption" entry leaves both cells
                                        ' editable so a custom section and description can be
                                        ' typed.
                                        Case "Amount of any other exemption under section 10".ToUpper()
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                        ' Only the add-new row clears cells 6 and 7 for an
                                        ' unrecognised exemption, and only when they hold the pair
                                        ' filled in for an earlier choice. Existing rows keep their
                                        ' text and are just unlocked.
                                        Case Else
                                            ' Worked case: cell 6 "Section 10(13A)" and cell 7
                                            ' "House rent allowance under section 10(13A)" match,
                                            ' because EndsWith ignores case here, so both are
                                            ' cleared; cell 6 "Section 80C" with cell 7 "My note"
                                            ' does not match and is kept.
                                            If Convert.ToString(.CurrentRow.Cells(6).Value) <> "" AndAlso Convert.ToString(.CurrentRow.Cells(7).Value).EndsWith(Convert.ToString(.CurrentRow.Cells(6).Value), StringComparison.OrdinalIgnoreCase) Then
                                                .CurrentRow.Cells(6).Value = ""
                                                .CurrentRow.Cells(7).Value = ""
                                            End If
                                            .CurrentRow.Cells(6).ReadOnly = False
                                            .CurrentRow.Cells(7).ReadOnly = False
                                    End Select

                                End If
                            Else
                                ' Existing rows are looked up in ChildRows by e.RowIndex; the
                                ' mapping matches the add-new branch, except that Case Else here
                                ' only unlocks and never clears.
                                If Not .ChildRows(e.RowIndex).Cells(5).Value Is Nothing Then
                                    Select Case .ChildRows(e.RowIndex).Cells(5).Value.ToString().ToUpper()
                                        Case "Travel concession or assistance under section 10(5)".ToUpper(), "Death cum retirement gratuity under section 10(10)".ToUpper(), "Commuted value of pension under section 10(10A)".ToUpper()
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper(), "House rent allowance under section 10(13A)".ToUpper()
                                            .ChildRows(e.RowIndex).Cells(6).ReadOnly = True
                                            .ChildRows(e.RowIndex).Cells(7).ReadOnly = True
                                        Case "Amount of any other exemption under section 10".ToUpper()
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

                ' The KeyPress handler is attached only after the editor text has been preloaded.
                AddHandler DirectCast(textBoxElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                Return
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs when an allowances edit finishes, in three stages in this order: give the row a Rowid,
    ''' apply the new-regime check to column 8, then fill and lock columns 6 and 7 from the edited
    ''' value.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit

        ' A GUID is written only when Rowid is blank, so a row keeps the same identifier across
        ' later edits.
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
            If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        Else
            If Convert.ToString(DGVAllowances.CurrentRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.CurrentRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        End If


        ' The And evaluates both operands; the check applies only when SalaryObject.regime115BAC
        ' is True and gCurrentFinyear is 2019 or more.
        If SalaryObject.regime115BAC And gCurrentFinyear >= 2019 Then
            ' Only the current row's column 5 triggers the check, and = ignores case under Option
            ' Compare Text, so "house rent allowance under section 10(13A)" also matches.
            If Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                Try
                    ' Column 8 of the add-new row is set to 0 before any message is shown.
                    If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
                        DGVAllowances.MasterView.TableAddNewRow.Cells(8).Value = 0
                    End If

                    ' With no committed rows, only the current row is reported. Otherwise every
                    ' visible child row is scanned, so two matching rows both get column 8 set to
                    ' 0 and produce two messages, one after the other.
                    If DGVAllowances.Rows.Count() = 0 Then
                        ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.CurrentRow.Cells(5).Value) & "' in new Tax Regime.", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Else
                        For iChild = 0 To DGVAllowances.ChildRows.Count() - 1
                            If Convert.ToString(DGVAllowances.ChildRows(iChild).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(iChild).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                                DGVAllowances.ChildRows(iChild).Cells(8).Value = 0
                                ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(iChild).Cells(5).Value) & "' in new Tax Regime.", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            End If
                        Next
                    End If


                Catch ex As Exception

                End Try


            End If
        End If

        ' The value of the edited column is what gets matched, so editing column 5, 6 or 7 to a
        ' full exemption description fills both detail cells. Column 6 holding just "Section
        ' 10(5)" matches no case and reaches Case Else.
        Select Case e.ColumnIndex
            Case 5, 6, 7
                With DGVAllowances
                    If .MasterView.TableAddNewRow.IsCurrent = True Then
                        If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                            Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString().ToUpper()
                                ' Both sides are upper-cased, so the match ignores case; each
                                ' fixed exemption writes its section into column 6 and its
                                ' description into column 7, then locks both.
                                Case "Travel concession or assistance under section 10(5)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(5)"
                                    .CurrentRow.Cells(7).Value = "Travel concession or assistance under section 10(5)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(10)"
                                    .CurrentRow.Cells(7).Value = "Death cum retirement gratuity under section 10(10)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Commuted value of pension under section 10(10A)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(10A)"
                                    .CurrentRow.Cells(7).Value = "Commuted value of pension under section 10(10A)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(10AA)"
                                    .CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 10(10AA)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                Case "House rent allowance under section 10(13A)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(13A)"
                                    .CurrentRow.Cells(7).Value = "House rent allowance under section 10(13A)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                ' Defaults are written only into blank cells, so a custom section
                                ' or description typed earlier survives, and both cells stay
                                ' editable.
                                Case "Amount of any other exemption under section 10".ToUpper()
                                    If Convert.ToString(.CurrentRow.Cells(6).Value) = "" Then
                                        .CurrentRow.Cells(6).Value = "Section 10"
                                    End If
                                    If Convert.ToString(.CurrentRow.Cells(7).Value) = "" Then
                                        .CurrentRow.Cells(7).Value = "Amount of any other exemption under section 10"
                                    End If
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                                ' Column 6 gets "Section 10(14)" and column 7 the full
                                ' description, then both are locked like the other fixed sections.
                                Case "Other special allowances under section 10(14)".ToUpper()
                                    .CurrentRow.Cells(6).Value = "Section 10(14)"
                                    .CurrentRow.Cells(7).Value = "Other special allowances under section 10(14)"
                                    .CurrentRow.Cells(6).ReadOnly = True
                                    .CurrentRow.Cells(7).ReadOnly = True
                                ' Unrecognised text only unlocks the two cells and leaves their
                                ' values unchanged.
                                Case Else
                                    .CurrentRow.Cells(6).ReadOnly = False
                                    .CurrentRow.Cells(7).ReadOnly = False
                            End Select
                        End If
                    Else
                        ' Committed rows use the same mapping through CurrentRow; each cell's
                        ' value is set before its ReadOnly flag, and the locked or editable
                        ' outcome per exemption is the same as for the add-new row.
                        If Not .CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
                            Select Case .CurrentRow.Cells(e.ColumnIndex).Value.ToString().ToUpper()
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
                                ' As in the add-new branch, only blank cells receive the default
                                ' section and description, and both remain editable.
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
                                ' Unrecognised text unlocks columns 6 and 7 without touching what
                                ' they hold.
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
    ''' Setting ThrowException to False stops the grid from raising an exception on a data error
    ''' such as a value that cannot be converted to the column type, so the failed value is dropped
    ''' silently.
    ''' </summary>
    Private Sub DGVAllowances_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DGVAllowances.DataError
        e.ThrowException = False

    End Sub
    ''' <summary>
    ''' Editor setup for the Chapter VIA others grid: column 3 gets a drop-down selection handler
    ''' and text box columns get alignment, preloading and the KeyPress handler.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized

        ' Records this grid in dgvedit before the column check, so it is set for every column,
        ' including column 3.
        dgvedit = "DgvChapterVIAOthers"
        Select Case e.ColumnIndex
            ' Column 3 is the drop-down column; SelectedIndexChanged is removed then added so a
            ' reused editor element fires CmbDsc80TTA_SelectedIndexChanged once per change, and
            ' Exit Sub skips the text box logic below.
            Case 3
                Dim combo As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)

                If Not combo Is Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim editor As RadDropDownListEditorElement = TryCast(combo.EditorElement, RadDropDownListEditorElement)
                        RemoveHandler editor.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler editor.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If

                End If
                Exit Sub

            Case Else


                If Not e.ActiveEditor Is Nothing Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then

                        Dim editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                        Dim textBoxElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)

                        Select Case e.ColumnIndex
                            ' Columns 5, 6 and 7 are right-aligned and every other text column is
                            ' left-aligned.
                            Case 5, 6, 7
                                textBoxElement.TextAlign = HorizontalAlignment.Right
                            Case Else
                                textBoxElement.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' Same remove-then-add pattern as in the allowances grid, so KeyPress is
                        ' never attached twice to a reused editor.
                        RemoveHandler DirectCast(textBoxElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                        ' Preloads the editor with the cell's current value, reading the add-new
                        ' row through TableAddNewRow; a Nothing value leaves the editor text
                        ' unchanged.
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent = True Then
                            If Not DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                                DirectCast(textBoxElement, RadItem).Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If Not DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                                DirectCast(textBoxElement, RadItem).Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If


                        AddHandler DirectCast(textBoxElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        Return
                    End If

                End If

        End Select

    End Sub

End Class
