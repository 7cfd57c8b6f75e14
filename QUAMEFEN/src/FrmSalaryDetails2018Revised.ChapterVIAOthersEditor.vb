' Prepares the in-cell editors of the DgvChapterVIAOthers grid and silences data errors in
' DGVAllowances. Each time an editor opens, the handler first records the grid name in the shared
' dgvedit field. It then attaches column 3's drop-down to CmbDsc80TTA_SelectedIndexChanged, or
' aligns and fills a text editor before attaching txtBoxSalarydetails_KeyPress.
Imports DataAccessLayer
Imports System.IO.Compression
Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub DgvChapterVIAOthers_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        ' Set on every editor start, before any handler is attached, so dgvedit names this grid
        ' while its editor is open.
        dgvedit = "DgvChapterVIAOthers"
        Select Case e.ColumnIndex
            Case 3
                Dim editor As Telerik.WinControls.UI.RadDropDownListEditor = DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadDropDownListEditor)

                If editor IsNot Nothing Then
                    If TypeOf e.Column Is Telerik.WinControls.UI.GridViewComboBoxColumn Then
                        Dim dropDownListEditorElement As Telerik.WinControls.UI.RadDropDownListEditorElement = TryCast(editor.EditorElement, Telerik.WinControls.UI.RadDropDownListEditorElement)

                        ' Removing before adding keeps exactly one subscription if the same editor
                        ' element is initialized again; otherwise repeated edits would stack
                        ' duplicate handlers and the selection logic would run several times.
                        RemoveHandler dropDownListEditorElement.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler dropDownListEditorElement.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                End If
            Case Else
                If e.ActiveEditor IsNot Nothing Then
                    If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                        Dim txtBoxEditor As Telerik.WinControls.UI.RadTextBoxEditor = DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)

                        Dim txtBoxEditorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(txtBoxEditor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' Columns 5, 6 and 7 are right-aligned and every other text column is
                            ' left-aligned, so a reused editor never keeps another column's
                            ' alignment.
                            Case 5, 6, 7
                                txtBoxEditorElement.TextAlign = HorizontalAlignment.Right
                            Case Else
                                txtBoxEditorElement.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' Detached here and reattached after the text is filled, so each editor
                        ' carries at most one KeyPress subscription.
                        RemoveHandler txtBoxEditorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' The add-new row is read through TableAddNewRow, not through
                        ' Rows(e.RowIndex).
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent = True Then
                            ' A Nothing cell value leaves the editor's existing text as it is.
                            If DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtBoxEditorElement.Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtBoxEditorElement.Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If
                        AddHandler txtBoxEditorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If

        End Select
    End Sub

    Private Sub DGVAllowances_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DGVAllowances.DataError
        ' Setting ThrowException to False stops the grid from raising an exception for a bad
        ' value, so the error is dropped without any message.
        e.ThrowException = False
    End Sub
End Class
