' Sets up the in-cell editors of the DgvChapterVIA80C grid each time a cell enters edit mode. For
' column 4, a drop-down editor, the list of choices is picked from the section text in column 3 of
' the current row and, for "80C", from gCurrentFinyear. The stored description is then shown and a
' selection handler is attached. For other text-box columns, text alignment is set by column, the
' cell's current value is copied into the editor, and a key-press handler is attached. Option
' Compare Text makes the string cases below case-insensitive, so "80c" matches "80C".
Option Compare Text
Option Explicit On
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports GrabCode
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub DgvChapterVIA80C_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' Set before the column switch, so the shared dgvedit field names this grid whichever
        ' column is edited.
        dgvedit = "DgvChapterVIA80C" 'cells edit
        Select Case e.ColumnIndex
            Case 4
                Dim activeEditor = DirectCast(e.ActiveEditor, RadDropDownListEditor)
                If Not (activeEditor Is Nothing) Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim EditorElement As RadDropDownListEditorElement

                        EditorElement = TryCast(activeEditor.EditorElement, RadDropDownListEditorElement)

                        ' A row with no section yet gets a list holding only a blank entry. Both
                        ' DBNull and Nothing count as empty.
                        If IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing = True Then
                            EditorElement.DataSource = New String() {""}
                        Else
                            ' A section other than the three below leaves the editor's DataSource
                            ' as it was.
                            Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString

                                Case "80C"
                                    ' Checked newest year first, so each list has one more entry
                                    ' than the next. 2015 or later gives 31 entries, including
                                    ' "Sukanya Samriddhi Account". 2013 or 2014 gives 30 entries,
                                    ' keeping the disability-insurance entry. Earlier years give
                                    ' 29 entries. Example: gCurrentFinyear = 2014 fails the first
                                    ' test, passes the second, and gets the 30-entry list.
                                    If gCurrentFinyear >= 2015 Then
                                        EditorElement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Sukanya Samriddhi Account", "Others"}
                                    ElseIf gCurrentFinyear >= 2013 Then
                                        EditorElement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Others"}
                                    Else
                                        EditorElement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others"}
                                    End If

                                ' 80CCC and 80CCD(1) each offer a blank plus one fixed
                                ' description.
                                Case "80CCC"
                                    EditorElement.DataSource = New String() {"", "Contribution to Pension Fund"}

                                Case "80CCD(1)"
                                    EditorElement.DataSource = New String() {"", "Employee's/Assessee's cont. towards NPS"}
                            End Select
                        End If

                        ' Shows the row's saved description in the editor. A DBNull value appears
                        ' as "0", and a Nothing value leaves the text untouched.
                        If Not DgvChapterVIA80C.CurrentRow.Cells(4).Value Is Nothing Then
                            EditorElement.Text = IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(4).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(4).Value).ToString
                        End If

                        ' Removing before adding keeps exactly one subscription when the same
                        ' editor element is initialized again, so CmbDsc80C_SelectedIndexChanged
                        ' does not fire several times per change.
                        RemoveHandler EditorElement.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                        AddHandler EditorElement.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged 'AddHandler All columns / Item Selected Index Changed
                    End If
                End If

            ' Every column other than 4 lands here, but only text-box columns are configured.
            ' Other column types keep their default editor setup.
            Case Else
                If Not (e.ActiveEditor Is Nothing) Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        Dim TextBox As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                        Dim editorElement = TryCast(TextBox.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' Columns 5, 6 and 7 are right-aligned; every other text column is
                            ' left-aligned.
                            Case 5, 6, 7
                                editorElement.TextAlign = HorizontalAlignment.Right
                            Case Else
                                editorElement.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' Paired with the AddHandler at the end of this block so
                        ' txtBoxSalarydetails_KeyPress is attached once per editor element, not
                        ' once per edit.
                        RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress 'when textbox column selected
                        ' While the add-new row is current, its cell is read through
                        ' TableAddNewRow. Otherwise the value comes from the row at e.RowIndex. An
                        ' empty (Nothing) value leaves the editor text as it is in either case.
                        If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent Then
                            If Not (DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing) Then
                                editorElement.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString 'cell edit on textbox & insert a new row
                            End If
                        Else
                            If Not (DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing) Then
                                editorElement.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString 'when selected any cells edit on textbox
                            End If
                        End If
                        ' Attached only after the text is filled in, so the copied value is not
                        ' run through the key-press handler.
                        AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress 'AddHandler when textbox column selected
                    End If
                End If
        End Select
    End Sub

End Class
