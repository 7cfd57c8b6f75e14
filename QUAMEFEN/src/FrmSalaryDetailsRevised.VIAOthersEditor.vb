' When an editor opens in the DgvChapterVIAOthers grid, this handler prepares it according to its
' column. It stores the grid name in the form-level field dgvedit. Column 3 is a drop-down editor
' and gets a selection handler. Other text columns get alignment, the cell's current text and a
' key-press handler.
Imports System.Windows.Forms
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetailsRevised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub DgvChapterVIAOthers_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        dgvedit = "DgvChapterVIAOthers"
        Select Case e.ColumnIndex
            Case 3 'Type
                Dim rcmbDeducAgainIncome As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)
                If rcmbDeducAgainIncome IsNot Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim edit As RadDropDownListEditorElement = TryCast(rcmbDeducAgainIncome.EditorElement, RadDropDownListEditorElement)
                        ' Removing before adding keeps exactly one subscription when the editor
                        ' opens again; removing a handler that was never attached does nothing.
                        RemoveHandler edit.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler edit.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                End If
                Exit Select
            Case Else
                If e.ActiveEditor IsNot Nothing Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        Dim dgvasdasd As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                        Dim dgvtextedit As RadTextBoxEditorElement

                        dgvtextedit = TryCast(dgvasdasd.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' The three amount columns are right-aligned. Alignment is set each
                            ' time the editor opens, so a value set for another column does not
                            ' carry over.
                            Case 5, 6, 7
                                dgvtextedit.TextAlign = HorizontalAlignment.Right
                                Exit Select
                            Case Else
                                dgvtextedit.TextAlign = HorizontalAlignment.Left
                                Exit Select
                        End Select

                        ' Detached here and re-attached after the text is loaded, so the editor
                        ' ends with a single KeyPress subscription.
                        RemoveHandler dgvtextedit.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                        ' The add-new row is not part of Rows, so its value is read from
                        ' TableAddNewRow.
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent Then
                            If DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value IsNot Nothing Then
                                dgvtextedit.Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells.Item(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            ' A Nothing cell value leaves the editor's text as it already was.
                            If DgvChapterVIAOthers.Rows(e.RowIndex).Cells.Item(e.ColumnIndex).Value IsNot Nothing Then
                                dgvtextedit.Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells.Item(e.ColumnIndex).Value.ToString
                            End If
                        End If
                        AddHandler dgvtextedit.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If
                Exit Select
        End Select
    End Sub
End Class
