' Handles editing events for two Telerik grids on the salary form: the allowance grid and the
' Chapter VI-A others grid. When a cell editor opens, the handlers record the grid's name in the
' shared dgvedit field. For text editors they set the alignment, copy the cell's current value
' into the editor text and attach the form's keypress handler; the combo column instead gets a
' selection-change handler. When an allowance cell finishes editing, its row gets a GUID in Rowid
' if it has none yet, so every edited allowance row ends up with an identifier.
Option Compare Text
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls

Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Only text-box columns with an active editor are configured; other cells only update dgvedit.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        dgvedit = "DGVAllowances"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim RDrpTextBox As RadTextBoxEditor
                Dim RDrpTextBoxElement As RadTextBoxEditorElement

                RDrpTextBox = e.ActiveEditor
                RDrpTextBoxElement = TryCast(RDrpTextBox.EditorElement, RadTextBoxEditorElement)
                ' Only the AllAmt column is right-aligned, as befits amounts; every other text
                ' column aligns left.
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                    RDrpTextBoxElement.TextAlign = HorizontalAlignment.Right
                Else
                    RDrpTextBoxElement.TextAlign = HorizontalAlignment.Left
                End If

                ' Removing before adding keeps a single subscription when the same editor element
                ' is initialized again; without it, each reuse would add one more call of the
                ' keypress handler per key.
                RemoveHandler RDrpTextBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                ' The add-new row is not reached through Rows(e.RowIndex), so its value is read
                ' from TableAddNewRow instead.
                If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
                    If DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        RDrpTextBoxElement.Text = DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        RDrpTextBoxElement.Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If

                AddHandler RDrpTextBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after each edit, on a new row or an existing one, so a Rowid is in place once any cell
    ''' of the row has been edited.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent = True Then
            ' Convert.ToString turns Nothing and DBNull into an empty string, so both count as
            ' missing. A row edited twice keeps the GUID from its first edit.
            If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid.ToString
            End If
        Else
            If Convert.ToString(DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Columns are chosen by position, not name: index 3 gets the selection handler if it is a
    ''' combo column, indexes 5 to 7 are right-aligned text, and any other text column aligns left.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        dgvedit = "DgvChapterVIAOthers"
        Dim col As Integer = e.ColumnIndex
        Select Case col
            Case 3
                Dim RDrpDown As RadDropDownListEditor
                Dim RDrpDownElement As RadDropDownListEditorElement
                RDrpDown = e.ActiveEditor
                If Not RDrpDown Is Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        RDrpDownElement = TryCast(RDrpDown.EditorElement, RadDropDownListEditorElement)
                        ' This uses the same remove-then-add pattern as the keypress handler, so
                        ' the selection handler stays attached only once.
                        RemoveHandler RDrpDownElement.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler RDrpDownElement.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                End If
            Case Else
                Dim RDrpTextBox As RadTextBoxEditor
                Dim RDrpTextBoxElement As RadTextBoxEditorElement

                If Not e.ActiveEditor Is Nothing Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then

                        RDrpTextBox = e.ActiveEditor
                        RDrpTextBoxElement = TryCast(RDrpTextBox.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            Case 5, 6, 7
                                RDrpTextBoxElement.TextAlign = HorizontalAlignment.Right
                            Case Else
                                RDrpTextBoxElement.TextAlign = HorizontalAlignment.Left
                        End Select

                        RemoveHandler RDrpTextBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' As in the allowance grid, the add-new row's value comes from
                        ' TableAddNewRow rather than Rows.
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent = True Then
                            If DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                                RDrpTextBoxElement.Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                            End If
                        Else
                            If DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                                RDrpTextBoxElement.Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                            End If
                        End If

                        AddHandler RDrpTextBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If
        End Select

    End Sub

End Class
