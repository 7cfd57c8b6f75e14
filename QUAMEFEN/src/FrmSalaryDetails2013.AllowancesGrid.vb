' Handles cell editing in two grids on the salary details form: the allowances grid and the
' Chapter VIA others grid. When an editor opens, each handler stores the grid's name in the
' form-level field dgvedit. For text columns it then sets the text alignment, loads the cell's
' current value into the editor, and attaches txtBoxSalarydetails_KeyPress. In the Chapter VIA
' grid, column 3 attaches CmbDsc80TTA_SelectedIndexChanged to its drop-down editor instead. When
' an allowance edit ends, a row that has no Rowid is given a new GUID.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub DGVAllowances_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        ' The grid name is set before the null-editor check, so it is recorded even when no editor
        ' is active.
        dgvedit = "DGVAllowances"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim editor As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                Dim textbox As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)

                ' Only the AllAmt column is right-aligned. Every other text column in this grid is
                ' left-aligned.
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                    textbox.TextAlign = HorizontalAlignment.Right
                Else
                    textbox.TextAlign = HorizontalAlignment.Left
                End If

                ' The handler is removed before the value is loaded and added again afterwards.
                ' Because of this it never fires while Text is being set, and it is attached only
                ' once even if the same editor element is initialized again.
                RemoveHandler textbox.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The new-row line is not part of Rows, so its value must be read from
                ' TableAddNewRow. Reading Rows(e.RowIndex) would not reach it.
                If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then

                    ' A cell with a null value leaves the editor's text as it was.
                    If DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textbox.Text = DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textbox.Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If

                AddHandler textbox.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

    Private Sub DGVAllowances_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        ' Rowid is set at most once per row. An empty or null Rowid becomes a fresh GUID string,
        ' and an existing one is kept on later edits.
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        Else
            If Convert.ToString(DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        End If

    End Sub

    Private Sub DGVAllowances_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DGVAllowances.DataError
        ' Stops the grid from throwing on conversion or validation errors, so bad input does not
        ' raise an exception.
        e.ThrowException = False
    End Sub

    Private Sub DgvChapterVIAOthers_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        dgvedit = "DgvChapterVIAOthers"
        ' Column 3 takes the drop-down path and then exits. It never reaches the text-box setup
        ' below.
        Select Case e.ColumnIndex
            Case 3
                Dim editor As RadDropDownListEditor = DirectCast(e.ActiveEditor, RadDropDownListEditor)

                If editor IsNot Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim listEditor As RadDropDownListEditorElement = TryCast(editor.EditorElement, RadDropDownListEditorElement)
                        ' Removing before adding keeps CmbDsc80TTA_SelectedIndexChanged from being
                        ' attached twice to the same editor element.
                        RemoveHandler listEditor.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler listEditor.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                End If
                Exit Sub
        End Select

        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim editor As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                Dim textbox As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)

                Select Case e.ColumnIndex
                    ' Columns 5, 6 and 7 are right-aligned, and the other text columns are
                    ' left-aligned.
                    Case 5, 6, 7
                        textbox.TextAlign = HorizontalAlignment.Right
                    Case Else
                        textbox.TextAlign = HorizontalAlignment.Left
                End Select

                ' The same pattern as the allowances grid: detach the handler, load the cell or
                ' new-row value, then attach it again.
                RemoveHandler textbox.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent Then
                    If DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textbox.Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textbox.Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If
                AddHandler textbox.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

End Class
