' Sets up each cell editor of the Chapter VI-A 80C grid as it opens, so that what the editor shows
' depends on the row being edited. For column 4, a dropdown, the list of descriptions comes from
' the section code in column 3 of the current row and, for 80C, from gCurrentFinyear. The cell's
' existing value is then shown and CmbDsc80C_SelectedIndexChanged is hooked. For the other text
' columns it sets the alignment, copies the cell's value into the editor and attaches
' txtBoxSalarydetails_KeyPress. Option Compare Text makes the section-code matches below
' case-insensitive, so "80ccc" selects the same list as "80CCC".
Option Compare Text
Imports DataAccessLayer
Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

#Region "DgvChapterVIA80C"
    ''' <summary>
    ''' Runs each time the grid opens an editor for a cell; the column index alone decides between
    ''' the dropdown setup for column 4 and the text-box setup for every other column.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' The form field dgvedit is set to this grid's name for every column, before any editor
        ' check, so it is updated even when the editor turns out to be Nothing.
        dgvedit = "DgvChapterVIA80C"
        Select Case e.ColumnIndex
            Case 4
                ' CType needs the active editor for column 4 to be a RadDropDownListEditor or
                ' Nothing; any other editor type raises an exception here, before the Nothing
                ' check below.
                Dim editorIn As Telerik.WinControls.UI.RadDropDownListEditor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadDropDownListEditor)

                If Not editorIn Is Nothing Then
                    If TypeOf e.Column Is Telerik.WinControls.UI.GridViewComboBoxColumn Then

                        Dim editorlement As Telerik.WinControls.UI.RadDropDownListEditorElement = TryCast(editorIn.EditorElement, Telerik.WinControls.UI.RadDropDownListEditorElement)
                        ' A blank section code (DBNull or Nothing) gives a list holding only an
                        ' empty entry, so no description can be picked until column 3 is filled.
                        If (IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value)) Or (DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing) Then
                            editorlement.DataSource = New String() {""}
                        Else
                            ' A code other than 80C, 80CCC or 80CCD(1) matches no case, so no
                            ' DataSource is assigned for it.
                            Select Case (DgvChapterVIA80C.CurrentRow.Cells(3).Value).ToString
                                Case "80C"

                                    ' The lists build on one another. Any year from 2015 on, for
                                    ' example 2016, gets the fullest list, ending with Sukanya
                                    ' Samriddhi Account before Others.
                                    If gCurrentFinyear >= 2015 Then

                                        editorlement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c",
                                                                                "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)",
                                                                                "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)",
                                                                                "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)",
                                                                                "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium",
                                                                                "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)",
                                                                                "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)",
                                                                                "Insurance on life of disable person/suffering from specified disease", "Sukanya Samriddhi Account",
                                                                                "Others"}
                                    ElseIf gCurrentFinyear >= 2013 Then
                                        ' Years 2013 and 2014 get the same list minus Sukanya
                                        ' Samriddhi Account.
                                        editorlement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c",
                                                                                "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)",
                                                                                "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)",
                                                                                "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)",
                                                                                "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium",
                                                                                "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)",
                                                                                "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)",
                                                                                "Insurance on life of disable person/suffering from specified disease",
                                                                                "Others"}
                                    Else
                                        ' Years before 2013 also lose the insurance entry for a
                                        ' disabled person or specified disease.
                                        editorlement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c",
                                                                                "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)",
                                                                                "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)",
                                                                                "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)",
                                                                                "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium",
                                                                                "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)",
                                                                                "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)",
                                                                                "Others"}

                                    End If


                                Case "80CCC"
                                    ' 80CCC and 80CCD(1) each offer one description besides the
                                    ' blank entry.
                                    editorlement.DataSource = New String() {"", "Contribution to Pension Fund"}
                                Case "80CCD(1)"
                                    editorlement.DataSource = New String() {"", "Employee's/Assessee's cont. towards NPS"}
                            End Select
                        End If

                        ' Only a Nothing value skips this step. A DBNull value is shown as "0"
                        ' through IIf, and any other value, such as "Life Insurance Premium", is
                        ' shown as its own text.
                        If Not DgvChapterVIA80C.CurrentRow.Cells(4).Value Is Nothing Then

                            editorlement.Text = IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(4).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(4).Value).ToString()
                        End If
                        ' Removing the handler before adding it leaves exactly one subscription if
                        ' the same editor element is initialized again; without the removal, one
                        ' selection change would run CmbDsc80C_SelectedIndexChanged once per
                        ' earlier initialization.
                        RemoveHandler editorlement.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                        AddHandler editorlement.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                    End If
                End If
            Case Else

                ' Only text-box columns are set up here; an editor in a column of any other type
                ' gets nothing beyond the dgvedit assignment.
                If Not e.ActiveEditor Is Nothing Then
                    If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                        Dim editorIn As Telerik.WinControls.UI.RadTextBoxEditor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                        Dim editorelement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(editorIn.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)

                        Select Case e.ColumnIndex
                            ' Columns 5 to 7 hold amounts and are right-aligned. Other text
                            ' columns are set back to left.
                            Case 5, 6, 7
                                editorelement.TextAlign = HorizontalAlignment.Right
                            Case Else
                                editorelement.TextAlign = HorizontalAlignment.Left
                        End Select

                        ' KeyPress is detached while the cell value is copied into the editor and
                        ' attached again at the end, so there is only one subscription after
                        ' repeated initializations.
                        RemoveHandler editorelement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                        ' The grid's new-row line is read through TableAddNewRow rather than Rows,
                        ' because that row does not belong to the Rows collection indexed by
                        ' e.RowIndex.
                        If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent Then
                            If Not DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then

                                ' A Nothing value leaves the editor's text as the grid set it; any
                                ' other value is shown through ToString.
                                editorelement.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            ' For an existing row the value comes from the row and column of the
                            ' event; a Nothing value skips the copy in the same way.
                            If Not DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then

                                editorelement.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If

                        ' The handler is attached last, after the initial text is set.
                        AddHandler editorelement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If

        End Select


    End Sub
#End Region

End Class
