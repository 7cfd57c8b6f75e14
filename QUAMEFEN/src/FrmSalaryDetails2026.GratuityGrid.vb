' Handles editing events for the gratuity grid and the DgvChapterVIAOthers grid on the salary
' details form, and stops data errors from raising. When a gratuity cell in columns 5 to 7
' finishes editing, the row gets a GUID Rowid if it has none. A recognised description then fills
' and locks columns 6 and 7, and ExemptSection is copied into AllDesc. One error handler serves
' both the allowances and gratuity grids. When a DgvChapterVIAOthers editor opens, its event
' handlers are attached exactly once, and text editors are aligned and preloaded with the cell's
' value. Under Option Compare Text, every "=" string comparison in the file ignores case.
Option Compare Text

Imports System.Data.SqlClient
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports FldRight.FrmIncomeTax
Imports System.Drawing.Printing


Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "Parameters"
#End Region

#Region "Grid Control's Method"

    ''' <summary>
    ''' Runs after any gratuity cell edit. If Rowid is empty or Nothing, the row first gets a new
    ''' GUID string there, so each row has a key before the other steps run. This includes a row
    ''' still being typed into the add-new row. Convert.ToString turns Nothing into "", and an
    ''' existing Rowid is never replaced.
    ''' </summary>
    Private Sub DGVGratuity_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVGratuity.CellEndEdit
        ' The add-new row is not yet in the Rows collection, so it is reached through
        ' TableAddNewRow rather than by index.
        If (DGVGratuity.MasterView.TableAddNewRow.IsCurrent) Then
            If (Convert.ToString(DGVGratuity.MasterView.TableAddNewRow.Cells("Rowid").Value) = "") Then
                DGVGratuity.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        Else
            If (Convert.ToString(DGVGratuity.CurrentRow.Cells("Rowid").Value) = "") Then
                DGVGratuity.CurrentRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        End If

        ' Only columns 5 to 7 drive the description lookup; edits in any other column stop after
        ' the Rowid step.
        Select Case (CType(e, Telerik.WinControls.UI.GridViewCellEventArgs).ColumnIndex)
            Case 5 To 7
                With DGVGratuity
                    Dim str As String
                    ' Reads the edited value from the add-new row, but writes the results through
                    ' CurrentRow, just as the branch for existing rows does.
                    If DGVGratuity.MasterView.TableAddNewRow.IsCurrent Then
                        ' A Nothing value skips everything below, including the unlock and the
                        ' AllDesc copy, so cells 6 and 7 keep whatever lock state they had.
                        If (Not (CType(DGVGratuity.MasterView.TableAddNewRow, Telerik.WinControls.UI.GridViewRowInfo).Cells(e.ColumnIndex)).Value Is Nothing) Then
                            str = CType(DGVGratuity.MasterView.TableAddNewRow, Telerik.WinControls.UI.GridViewRowInfo).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            ' Both sides are upper-cased, so "gratuity under section 19(1)"
                            ' matches. Cell 6 then gets "[Table: Sl. No. 3,4,5,6]", cell 7 gets
                            ' the text in its stored casing, and both become read-only so the pair
                            ' cannot drift apart.
                            If str = "Gratuity under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table: Sl. No. 3,4,5,6]"
                                DGVGratuity.CurrentRow.Cells(7).Value = "Gratuity under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf str = "Commuted value of pension under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table: Sl. No. 7,8,9]"
                                DGVGratuity.CurrentRow.Cells(7).Value = "Commuted value of pension under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf str = "Compensation as received by workmen under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table Sl. No. 10,11]"
                                DGVGratuity.CurrentRow.Cells(7).Value = "Compensation as received by workmen under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf str = "Amount received on voluntary retirement or termination of service under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table Sl. No. 12]"
                                DGVGratuity.CurrentRow.Cells(7).Value = "Amount received on voluntary retirement or termination of service under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf str = "Cash equivalent of leave salary encashment under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table: Sl. No. 13,14]"
                                DGVGratuity.CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            Else
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = False
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = False
                            End If
                            ' Runs after the match, so AllDesc picks up ExemptSection as it stands
                            ' once the branches above have run.
                            DGVGratuity.CurrentRow.Cells("AllDesc").Value = DGVGratuity.CurrentRow.Cells("ExemptSection").Value
                        End If
                    Else
                        ' Handles existing rows with the same five descriptions and labels as the
                        ' add-new branch; keep the two lists identical when adding or changing a
                        ' description.
                        If (Not CType(DGVGratuity.CurrentRow, Telerik.WinControls.UI.GridViewRowInfo).Cells(e.ColumnIndex).Value Is Nothing) Then
                            str = CType(DGVGratuity.CurrentRow, Telerik.WinControls.UI.GridViewRowInfo).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            If str = "Gratuity under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table: Sl. No. 3,4,5,6]"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).Value = "Gratuity under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf str = "Commuted value of pension under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table: Sl. No. 7,8,9]"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).Value = "Commuted value of pension under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf str = "Compensation as received by workmen under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table Sl. No. 10,11]"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).Value = "Compensation as received by workmen under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf str = "Amount received on voluntary retirement or termination of service under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table Sl. No. 12]"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).Value = "Amount received on voluntary retirement or termination of service under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf str = "Cash equivalent of leave salary encashment under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table: Sl. No. 13,14]"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            Else
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = False
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = False
                            End If
                            DGVGratuity.CurrentRow.Cells("AllDesc").Value = DGVGratuity.CurrentRow.Cells("ExemptSection").Value
                        End If
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Shared by two grids. Setting ThrowException to False swallows errors such as a value that
    ''' cannot be converted to the column type, so no exception reaches the user and editing
    ''' continues.
    ''' </summary>
    Private Sub DGVAllowances_DataError(ByVal sender As Object, ByVal e As GridViewDataErrorEventArgs) Handles DGVAllowances.DataError, DGVGratuity.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Runs each time an editor opens in DgvChapterVIAOthers, before the user types into it.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEditorInitialized(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        ' Records in the form-level dgvedit field which grid owns the open editor.
        dgvedit = "DgvChapterVIAOthers"

        Select Case (CType(e, Telerik.WinControls.UI.GridViewCellEventArgs).ColumnIndex)

            ' Column 3 uses a dropdown editor. DirectCast throws if a different editor type
            ' arrives here, and a Nothing editor is skipped by the check below.
            Case 3 ''80 TTA
                Dim combo As RadDropDownListEditor = DirectCast(e.ActiveEditor, RadDropDownListEditor)
                If combo IsNot Nothing Then
                    If (TypeOf CType(e, Telerik.WinControls.UI.GridViewCellEventArgs).Column Is GridViewComboBoxColumn) Then
                        Dim editor As RadDropDownListEditorElement = TryCast(combo.EditorElement, RadDropDownListEditorElement)
                        ' The grid can hand back the same editor instance on later edits, so
                        ' removing before adding keeps exactly one SelectedIndexChanged
                        ' subscription. RemoveHandler on a handler that is not attached does
                        ' nothing.
                        RemoveHandler editor.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler editor.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                End If

            Case Else
                ' Only text-box columns get alignment, preload and key handling; other editor
                ' types opened in these columns are left untouched.
                If e.ActiveEditor IsNot Nothing Then
                    If (TypeOf CType(e, Telerik.WinControls.UI.GridViewCellEventArgs).Column Is GridViewTextBoxColumn) Then
                        Dim obj As RadTextBoxEditor = DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                        Dim objtxt As RadTextBoxEditorElement = TryCast(obj.EditorElement, RadTextBoxEditorElement)
                        Select Case (CType(e, Telerik.WinControls.UI.GridViewCellEventArgs).ColumnIndex)
                            ' Only columns 5 to 7 are right-aligned. The other text columns are
                            ' set back to left, as the grid reuses the editor.
                            Case 5 To 7
                                objtxt.TextAlign = HorizontalAlignment.Right
                            Case Else
                                objtxt.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' The handler is detached while Text is set from the cell, then
                        ' reattached, so KeyPress stays subscribed once however often this editor
                        ' is reused.
                        RemoveHandler objtxt.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' The add-new row is read through TableAddNewRow and other rows through
                        ' Rows(e.RowIndex). If the cell holds Nothing, the editor's Text is not
                        ' set here.
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent Then
                            If Not CType(DgvChapterVIAOthers.MasterView.TableAddNewRow, Telerik.WinControls.UI.GridViewRowInfo).Cells(e.ColumnIndex).Value Is Nothing Then
                                objtxt.Text = CType(DgvChapterVIAOthers.MasterView.TableAddNewRow, Telerik.WinControls.UI.GridViewRowInfo).Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If Not DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                                objtxt.Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If
                        AddHandler objtxt.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If
        End Select
    End Sub

#End Region

End Class
