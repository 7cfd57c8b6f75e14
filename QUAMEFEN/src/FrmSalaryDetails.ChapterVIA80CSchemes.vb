' Sets up the cell editors of the 80C deduction grid on the salary details form and keeps the
' other Chapter VI-A grid from throwing on bad cell data. When an editor opens in the 80C grid,
' the shared dgvedit field is set to that grid's name first. Column 4 then gets a drop-down of
' scheme descriptions, chosen from the section code in column 3 and from gCurrentFinyear, and its
' selection handler is wired up. Every other text column gets the cell's stored value and the
' key-press handler. Option Compare Text makes the section-code Select Case case-insensitive, so
' "80ccc" matches "80CCC".
Option Compare Text
Imports DataAccessLayer
Imports Newtonsoft
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Turning ThrowException off stops the grid from raising an exception when an entered value
    ''' can't be converted or committed, so bad input doesn't end editing with an error.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DgvChapterVIAOthers.DataError
        e.ThrowException = False
    End Sub

    Private Sub DgvChapterVIA80C_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' This is set on every editor initialisation, whatever the column, so dgvedit names this
        ' grid whenever one of its editors is open.
        dgvedit = "DgvChapterVIA80C"
        ' Column 4 holds the scheme description and uses a combo editor. All other columns are
        ' handled as text boxes below.
        Select Case e.ColumnIndex
            Case 4
                ' DirectCast throws if the active editor is some other type. The Nothing check
                ' below only covers the case where there is no editor.
                Dim radDropDownList As RadDropDownListEditor = DirectCast(e.ActiveEditor, RadDropDownListEditor)
                If radDropDownList IsNot Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim dropDownEditor As RadDropDownListEditorElement = TryCast(radDropDownList.EditorElement, RadDropDownListEditorElement)
                        ' With Or, both tests run, which is harmless here. A blank or DBNull
                        ' section in column 3 leaves a single empty choice, so no description can
                        ' be picked before a section is set.
                        If IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                            dropDownEditor.DataSource = New String() {""}
                        Else
                            ' Only "80C", "80CCC" and "80CCD(1)" assign a list. Any other section
                            ' code leaves DataSource unchanged.
                            Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                                Case "80C"
                                    ' For financial year 2013 or later, the 80C list includes the
                                    ' insurance entry for a disabled person or a specified
                                    ' disease. For 2012, the list at the Else branch is used,
                                    ' which is the same apart from that one entry.
                                    If (gCurrentFinyear >= 2013) Then
                                        dropDownEditor.DataSource = New String() {"", "Statuatory Provident Fund",
                                                                                "Recognized Provident Fund",
                                                                                "15 year Public Provident Fund",
                                                                                "10-15 year Post Office CTD a/c",
                                                                                "ULIP of UTI", "Annuity Plan of LIC",
                                                                                "Equity Linked Saving Scheme of MF/UTI",
                                                                                "Notified Pension Fund By MF/UTI",
                                                                                "Home Loan Acccount(National Housing Bank)",
                                                                                "NPF of National Housing Bank",
                                                                                "C/O pur./construction of a new residential house",
                                                                                "Non Commutable Deferred Annuity", "Deferred Annuity By Government",
                                                                                "Notified National Saving Scheme (NSS 1992)",
                                                                                "ULIP of LIC Mutual Fund (Dhanraksha)",
                                                                                "Annuity plan of LIC (Jeevan Dhara)",
                                                                                "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme",
                                                                                "Approved Superannuation Fund", "Housing Finance Scheme",
                                                                                "Life Insurance Premium",
                                                                                "National saving certificate (VI issue)",
                                                                                "National saving certificate (VII issue)",
                                                                                "National saving certificate (VIII issue)",
                                                                                "National saving certificate (IX issue)",
                                                                                "Investment in Infrastructure bonds/debentures",
                                                                                "Tuition Fees (For 2 children)",
                                                                                "Insurance on life of disable person/suffering from specified disease", "Others"}
                                    Else
                                        ' This is the list for years before 2013. It is otherwise
                                        ' identical to the one above, with "Others" last.
                                        dropDownEditor.DataSource = New String() {"", "Statuatory Provident Fund",
                                                                                "Recognized Provident Fund",
                                                                                "15 year Public Provident Fund",
                                                                                "10-15 year Post Office CTD a/c",
                                                                                "ULIP of UTI", "Annuity Plan of LIC",
                                                                                "Equity Linked Saving Scheme of MF/UTI",
                                                                                "Notified Pension Fund By MF/UTI",
                                                                                "Home Loan Acccount(National Housing Bank)",
                                                                                "NPF of National Housing Bank",
                                                                                "C/O pur./construction of a new residential house",
                                                                                "Non Commutable Deferred Annuity", "Deferred Annuity By Government",
                                                                                "Notified National Saving Scheme (NSS 1992)",
                                                                                "ULIP of LIC Mutual Fund (Dhanraksha)",
                                                                                "Annuity plan of LIC (Jeevan Dhara)",
                                                                                "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme",
                                                                                "Approved Superannuation Fund", "Housing Finance Scheme",
                                                                                "Life Insurance Premium",
                                                                                "National saving certificate (VI issue)",
                                                                                "National saving certificate (VII issue)",
                                                                                "National saving certificate (VIII issue)",
                                                                                "National saving certificate (IX issue)",
                                                                                "Investment in Infrastructure bonds/debentures",
                                                                                "Tuition Fees (For 2 children)", "Others"}
                                    End If

                                ' Sections 80CCC and 80CCD(1) each offer a blank plus one fixed
                                ' description.
                                Case "80CCC"
                                    dropDownEditor.DataSource = New String() {"", "Contribution to Pension Fund"}
                                Case "80CCD(1)"
                                    dropDownEditor.DataSource = New String() {"", "Employee's/Assessee's cont. towards NPS"}
                            End Select
                        End If
                        ' The cell's saved description is put back as the editor text after the
                        ' list is replaced, so opening the editor doesn't blank the value. A saved
                        ' text that isn't in the list still shows.
                        If DgvChapterVIA80C.CurrentRow.Cells(4).Value IsNot Nothing Then dropDownEditor.Text = DgvChapterVIA80C.CurrentRow.Cells(4).Value.ToString

                        ' Removing the handler before adding it keeps exactly one subscription if
                        ' the same editor element is set up again. Otherwise
                        ' CmbDsc80C_SelectedIndexChanged would run once for each time the cell had
                        ' been edited.
                        RemoveHandler dropDownEditor.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                        AddHandler dropDownEditor.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                    End If


                End If
            Case Else
                If e.ActiveEditor IsNot Nothing Then
                    If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then

                        ' This assumes every text-box column uses RadTextBoxEditor. DirectCast
                        ' throws if it doesn't.
                        Dim TextBoxEditor As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                        Dim TxtEditor As RadTextBoxEditorElement = TryCast(TextBoxEditor.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex()
                            ' Only columns 5, 6 and 7 are set to right alignment. Other columns
                            ' get no alignment assignment here.
                            Case 5, 6, 7
                                TxtEditor.TextAlign = Windows.Forms.HorizontalAlignment.Right
                        End Select

                        ' The key-press handler is taken off here and added back after the text is
                        ' loaded. This pairing keeps it attached once per editor, no matter how
                        ' often the editor opens.
                        RemoveHandler TxtEditor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress


                        ' The new-row line is not part of Rows, so while it is current its value
                        ' is read from TableAddNewRow. Otherwise e.RowIndex indexes the existing
                        ' Rows.
                        If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent Then
                            If DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                                TxtEditor.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString

                            End If
                        Else
                            ' If the cell is Nothing, the editor keeps whatever text it already
                            ' had instead of being cleared.
                            If DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                                TxtEditor.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString

                            End If
                        End If


                        AddHandler TxtEditor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                    End If
                End If
        End Select
    End Sub
End Class
