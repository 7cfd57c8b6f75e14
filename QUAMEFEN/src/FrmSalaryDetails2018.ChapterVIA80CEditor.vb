' Sets up the cell editor each time one opens in the DgvChapterVIA80C grid. Column 4 is a dropdown
' whose choices depend on the section code in column 3 and on gCurrentFinyear. The editor is then
' preloaded with the cell's value and CmbDsc80C_SelectedIndexChanged is hooked. Other text columns
' get an alignment, a copy of the cell value, and the txtBoxSalarydetails_KeyPress handler. Option
' Compare Text makes the string comparisons here case-insensitive, including the Select Case on
' section codes.
Option Compare Text
Imports System.Data.SqlClient
Imports GenricClass
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2018
    Private Sub DgvChapterVIA80C_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' Set on every call, for every column, before any branching, so the shared dgvedit field
        ' names this grid whenever one of its editors opens.
        dgvedit = "DgvChapterVIA80C"
        Select Case e.ColumnIndex
            Case 4

                ' DirectCast yields Nothing only when ActiveEditor is Nothing; an editor of
                ' another type throws an exception rather than skipping this branch.
                Dim DrpdwnEditor As RadDropDownListEditor = DirectCast(e.ActiveEditor, RadDropDownListEditor)
                If DrpdwnEditor IsNot Nothing Then
                    Dim DrpdwnListEditor As RadDropDownListEditorElement
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        DrpdwnListEditor = TryCast(DrpdwnEditor.EditorElement, RadDropDownListEditorElement)

                        ' Or evaluates both tests; IsDBNull(Nothing) returns False, so an empty
                        ' cell is still safe here. Either way the dropdown offers just one blank
                        ' choice.
                        If IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                            DrpdwnListEditor.DataSource = {""}
                        Else


                            ' Matching ignores case under Option Compare Text, so "80c" selects
                            ' the 80C list. A code other than these three leaves DataSource as it
                            ' was.
                            Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                                Case "80C"
                                    ' The year picks one of three lists that differ only near the
                                    ' end. For 2015 or later, the 31-entry list includes Sukanya
                                    ' Samriddhi Account. For 2013 or 2014, the 30-entry list stops
                                    ' at the disabled-person insurance item. Before 2013, the list
                                    ' has 29 entries. For example, gCurrentFinyear = 2014 takes
                                    ' the middle list. All three lists begin with a blank entry
                                    ' and end with "Others".
                                    If gCurrentFinyear >= 2015 Then
                                        DrpdwnListEditor.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Sukanya Samriddhi Account", "Others"}
                                    Else
                                        If gCurrentFinyear >= 2013 Then
                                            DrpdwnListEditor.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Others"}
                                        Else
                                            DrpdwnListEditor.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others"}
                                        End If

                                    End If
                                Case "80CCC"
                                    DrpdwnListEditor.DataSource = New String() {"", "Contribution to Pension Fund"}
                                Case "80CCD(1)"
                                    DrpdwnListEditor.DataSource = New String() {"", "Employee's/Assessee's cont. towards NPS"}
                            End Select


                        End If

                        ' Text is assigned after DataSource so it is applied to the new list. A
                        ' DBNull value shows as "0", while a Nothing value leaves the editor text
                        ' untouched.
                        If DgvChapterVIA80C.CurrentRow.Cells(4).Value IsNot Nothing Then
                            DrpdwnListEditor.Text = IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(4).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(4).Value).ToString
                        End If

                        ' RemoveHandler does nothing when the handler isn't attached. Removing and
                        ' then re-adding means a repeated initialization of the same editor
                        ' element still leaves one subscription, not several.
                        RemoveHandler DrpdwnListEditor.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                        AddHandler DrpdwnListEditor.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged

                    End If
                End If
            Case Else
                ' Every column other than 4 comes here, but only text-box columns are configured;
                ' an editor of any other column type is left as is.
                If e.ActiveEditor IsNot Nothing Then
                    Dim txtEditorElement As RadTextBoxEditorElement
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        Dim txtEditor1 As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                        txtEditorElement = TryCast(txtEditor1.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' Columns 5 to 7 are right-aligned; every other text column is
                            ' left-aligned.
                            Case 5, 6, 7
                                txtEditorElement.TextAlign = HorizontalAlignment.Right
                            Case Else
                                txtEditorElement.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' Paired with the AddHandler below, this keeps exactly one KeyPress
                        ' subscription on the element.
                        RemoveHandler txtEditorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                        ' When the add-new row is current, the value is read from TableAddNewRow
                        ' instead of Rows(e.RowIndex).
                        If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent Then
                            ' A Nothing value leaves the editor's text as the grid set it.
                            If DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtEditorElement.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                            End If
                        Else
                            ' Existing rows are looked up by e.RowIndex; as with the new row, a
                            ' Nothing value copies nothing.
                            If DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtEditorElement.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                            End If

                        End If
                        AddHandler txtEditorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                    End If
                End If
        End Select

    End Sub

End Class
