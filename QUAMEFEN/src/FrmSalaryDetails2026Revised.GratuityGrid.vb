' Handles editing events for grids on the salary details form. When a gratuity row finishes an
' edit, it gets a GUID in Rowid if it has none. A recognised exemption description in columns 5 to
' 7 then fills and locks the reference and description cells. As each editor in the Chapter VIA
' others grid opens, it is wired to the form's shared handlers, and the grid's name is kept in
' dgvedit. Option Compare Text makes the string equality tests below case-insensitive.
Option Compare Text
Imports System.Drawing.Text
Imports System.Net.Http
Imports DataAccessLayer
Imports GenerateSelectionQuary
Imports System.Web.Script.Serialization
Imports FldRight
Imports GenricClass
Imports LicenseModule
Imports System.Runtime.InteropServices

Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports TelerikData
Imports Telerik.WinControls.UI
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports DigitalSignature
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "  "
#End Region

    ''' <summary>
    ''' Runs after any cell edit in the gratuity grid, so the Rowid step applies to every column and
    ''' the description mapping only to columns 5, 6 and 7.
    ''' </summary>
    Private Sub DGVGratuity_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVGratuity.CellEndEdit


        ' The add-new row is read through TableAddNewRow and an existing row through CurrentRow.
        ' Nothing and an empty value both convert to "", so either gets a fresh GUID, while a
        ' Rowid already present is kept.
        If DGVGratuity.MasterView.TableAddNewRow.IsCurrent = True Then
            If Convert.ToString(DGVGratuity.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DGVGratuity.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString
            End If
        Else
            If Convert.ToString(DGVGratuity.CurrentRow.Cells("Rowid").Value) = "" Then
                DGVGratuity.CurrentRow.Cells("Rowid").Value = Guid.NewGuid().ToString
            End If
        End If

        ' Edits in any other column stop after the Rowid step.
        Select Case e.ColumnIndex
            Case 5, 6, 7

                With DGVGratuity
                    ' A Nothing value in the edited cell skips the whole block, including the
                    ' AllDesc copy at the end.
                    If (.MasterView.TableAddNewRow.IsCurrent = True) Then
                        If (Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing) Then
                            ' The text is upper-cased before comparing, so casing typed by the
                            ' user does not affect the match.
                            Dim allDescriptionLite As String = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            ' For example, "gratuity under section 19(1)" typed in column 5
                            ' matches here. Column 6 becomes "[Table: Sl. No. 3,4,5,6]", column 7
                            ' gets the full description, and both are locked.
                            If allDescriptionLite = "Gratuity under section 19(1)".ToUpper Then
                                .CurrentRow.Cells(6).Value = "[Table: Sl. No. 3,4,5,6]" 'Gratuity under section 19(1)
                                .CurrentRow.Cells(7).Value = "Gratuity under section 19(1)" 'Gratuity under section 19(1)
                                .CurrentRow.Cells(6).ReadOnly = True
                                .CurrentRow.Cells(7).ReadOnly = True
                            ElseIf allDescriptionLite = "Commuted value of pension under section 19(1)".ToUpper Then
                                .CurrentRow.Cells(6).Value = "[Table: Sl. No. 7,8,9]"
                                .CurrentRow.Cells(7).Value = "Commuted value of pension under section 19(1)"
                                .CurrentRow.Cells(6).ReadOnly = True
                                .CurrentRow.Cells(7).ReadOnly = True
                            ElseIf allDescriptionLite = "Compensation as received by workmen under section 19(1)".ToUpper Then
                                .CurrentRow.Cells(6).Value = "[Table Sl. No. 10,11]"
                                .CurrentRow.Cells(7).Value = "Compensation as received by workmen under section 19(1)"
                                .CurrentRow.Cells(6).ReadOnly = True
                                .CurrentRow.Cells(7).ReadOnly = True
                            ElseIf allDescriptionLite = "Amount received on voluntary retirement or termination of service under section 19(1)".ToUpper Then
                                .CurrentRow.Cells(6).Value = "[Table Sl. No. 12]"
                                .CurrentRow.Cells(7).Value = "Amount received on voluntary retirement or termination of service under section 19(1)"
                                .CurrentRow.Cells(6).ReadOnly = True
                                .CurrentRow.Cells(7).ReadOnly = True
                            ElseIf allDescriptionLite = "Cash equivalent of leave salary encashment under section 19(1)".ToUpper Then
                                .CurrentRow.Cells(6).Value = "[Table: Sl. No. 13,14]"
                                .CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 19(1)"
                                .CurrentRow.Cells(6).ReadOnly = True
                                .CurrentRow.Cells(7).ReadOnly = True
                            Else
                                .CurrentRow.Cells(6).ReadOnly = False
                                .CurrentRow.Cells(7).ReadOnly = False
                            End If
                            ' Runs whether or not a description matched, so AllDesc always follows
                            ' ExemptSection after an edit in these columns.
                            .CurrentRow.Cells("AllDesc").Value = .CurrentRow.Cells("ExemptSection").Value
                        End If
                    Else
                        ' Existing rows use the same five mappings as the new-row branch above, so
                        ' a change to one list must be made in both.
                        If (Not DGVGratuity.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing) Then
                            Dim allDescriptionLite As String = DGVGratuity.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            If allDescriptionLite = "Gratuity under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table: Sl. No. 3,4,5,6]"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).Value = "Gratuity under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf allDescriptionLite = "Commuted value of pension under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table: Sl. No. 7,8,9]"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).Value = "Commuted value of pension under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf allDescriptionLite = "Compensation as received by workmen under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table Sl. No. 10,11]"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).Value = "Compensation as received by workmen under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf allDescriptionLite = "Amount received on voluntary retirement or termination of service under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table Sl. No. 12]"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).Value = "Amount received on voluntary retirement or termination of service under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            ElseIf allDescriptionLite = "Cash equivalent of leave salary encashment under section 19(1)".ToUpper Then
                                DGVGratuity.CurrentRow.Cells(6).Value = "[Table: Sl. No. 13,14]"
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = True
                                DGVGratuity.CurrentRow.Cells(7).Value = "Cash equivalent of leave salary encashment under section 19(1)"
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = True
                            Else
                                DGVGratuity.CurrentRow.Cells(6).ReadOnly = False
                                DGVGratuity.CurrentRow.Cells(7).ReadOnly = False
                            End If
                            .CurrentRow.Cells("AllDesc").Value = .CurrentRow.Cells("ExemptSection").Value
                        End If
                    End If

                End With


        End Select
    End Sub

    ''' <summary>
    ''' Prepares each editor as it opens in the Chapter VIA others grid. Column 3 gets the dropdown
    ''' hook, and text box columns get alignment, the current cell value and the key-press hook.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEditorInitialized
        ' Records in the form-level field dgvedit which grid opened the editor, for code that
        ' reads that field.
        dgvedit = "DgvChapterVIAOthers"
        Select Case e.ColumnIndex
            ' Column 3's dropdown is hooked to CmbDsc80TTA_SelectedIndexChanged only when the
            ' column is a combo box column.
            Case 3
                Dim Combo As RadDropDownListEditor
                Combo = e.ActiveEditor
                If Not Combo Is Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim CMB As RadDropDownListEditorElement
                        CMB = TryCast(Combo.EditorElement, RadDropDownListEditorElement)
                        ' Removing before adding keeps exactly one subscription, even when the
                        ' same editor element is opened again and again.
                        RemoveHandler CMB.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                        AddHandler CMB.SelectedIndexChanged, AddressOf CmbDsc80TTA_SelectedIndexChanged
                    End If
                    ' When Combo is Nothing, control falls out of the Select and the method ends
                    ' anyway.
                    Return
                End If
            Case Else
                If Not e.ActiveEditor Is Nothing Then

                    If (TypeOf e.Column Is GridViewTextBoxColumn) Then

                        Dim txtBox As RadTextBoxEditor
                        txtBox = e.ActiveEditor
                        Dim txtBoxElmnt As RadTextBoxEditorElement
                        txtBoxElmnt = TryCast(txtBox.EditorElement, RadTextBoxEditorElement)

                        ' Columns 5, 6 and 7 are right-aligned and every other text column is
                        ' left-aligned.
                        Select Case e.ColumnIndex
                            Case 5, 6, 7
                                txtBoxElmnt.TextAlign = HorizontalAlignment.Right
                            Case Else
                                txtBoxElmnt.TextAlign = HorizontalAlignment.Left
                        End Select

                        ' The key-press handler is detached here and re-attached after the text is
                        ' loaded, which keeps a single subscription on reused editors.
                        RemoveHandler txtBoxElmnt.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' The editor is preloaded from the underlying cell: the add-new row when
                        ' it is current, otherwise the row at e.RowIndex. A Nothing value leaves
                        ' the editor text unchanged.
                        If DgvChapterVIAOthers.MasterView.TableAddNewRow.IsCurrent = True Then
                            If Not DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                                txtBoxElmnt.Text = DgvChapterVIAOthers.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If Not DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                                txtBoxElmnt.Text = DgvChapterVIAOthers.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If

                        End If


                        ' txtBoxSalarydetails_KeyPress then sees every key typed into this editor.
                        AddHandler txtBoxElmnt.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                    End If
                End If
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Shared by the allowances and gratuity grids. Clearing ThrowException stops the grid from
    ''' raising an exception when a cell value fails to convert, and nothing is logged or shown.
    ''' </summary>
    Private Sub DGVAllowances_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DGVAllowances.DataError, DGVGratuity.DataError
        e.ThrowException = False
    End Sub
End Class
