' Sets up the cell editors of the DgvChapterVIAOthers grid each time an edit starts. For column 3,
' the combo editor gets a selection-change handler. For any other text column, the handler sets
' the alignment, loads the cell's value into the editor and hooks a key-press handler. A separate
' handler suppresses data-error exceptions in DGVAllowances.
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub DgvChapterVIAOthers_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        ' On every editor start, the form's dgvedit field is set to this grid's name.
        dgvedit = "DgvChapterVIAOthers"
        Dim CmbChapterVIADeduction As RadDropDownListEditor
        Dim CmbDesc As RadDropDownListEditorElement
        Select Case e.ColumnIndex
            Case 3 '"AllowanceName" 
                CmbChapterVIADeduction = DirectCast(e.ActiveEditor, RadDropDownListEditor)
                If CmbChapterVIADeduction IsNot Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        CmbDesc = TryCast(CmbChapterVIADeduction.EditorElement, RadDropDownListEditorElement)
                        ' Removing the handler before adding it keeps one subscription when an
                        ' editor element is reused, so CmbDsc80TTA_SelectedIndexChanged is not
                        ' called once per earlier edit.
                        RemoveHandler CmbDesc.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler CmbDesc.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                End If
            Case Else
                Dim txtBox As RadTextBoxEditor
                Dim txtBoxEditorElement As RadTextBoxEditorElement
                If e.ActiveEditor IsNot Nothing Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        txtBox = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                        txtBoxEditorElement = TryCast(txtBox.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' Columns 5, 6 and 7 are right aligned, and every other text column is
                            ' left aligned.
                            Case 5, 6, 7
                                txtBoxEditorElement.TextAlign = HorizontalAlignment.Right
                            Case Else
                                txtBoxEditorElement.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' KeyPress is detached while Text is loaded from the cell and is
                        ' reattached afterwards, which leaves one subscription per editor element.
                        RemoveHandler txtBoxEditorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' While the add-new row is current, the value comes from TableAddNewRow,
                        ' and otherwise from Rows at e.RowIndex. A Nothing value leaves the editor
                        ' text unchanged.
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent Then
                            If DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtBoxEditorElement.Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                            End If
                        Else
                            If DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtBoxEditorElement.Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                            End If
                        End If
                        AddHandler txtBoxEditorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If
        End Select
    End Sub

    Private Sub DGVAllowances_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DGVAllowances.DataError
        ' Data errors in DGVAllowances are swallowed here, so no exception is thrown for them.
        e.ThrowException = False
    End Sub

End Class
