' Prepares the cell editor of the Chapter VI-A 80C grid each time editing starts in one of its
' cells. For column 4 it fills a dropdown with choices that depend on the section code in column 3
' and, for "80C", on gCurrentFinyear; it then wires CmbDsc80C_SelectedIndexChanged to that
' dropdown. For text-box columns it sets alignment by column, loads the cell's current value and
' wires txtBoxSalarydetails_KeyPress. It writes the grid's name into the form-level dgvedit field.
' Option Compare Text makes the Select Case on the section code case-insensitive, so "80c" matches
' "80C".
Option Compare Text
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs once per editor activation. Column 4 takes the dropdown path and returns early; every
    ''' other column falls through to the text-box path, which only acts when an editor exists and
    ''' the column is a GridViewTextBoxColumn.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEditorInitialized(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' The name is stored before any branch, so dgvedit is set even on the column 4 path that
        ' exits early and on columns where no editor work is done.
        dgvedit = "DgvChapterVIA80C"
        Dim clmindex As Integer = e.ColumnIndex

        ' Column 4 holds the scheme description and column 3 the section code it depends on, so
        ' the list of choices is rebuilt on every edit from the row's current section.
        If clmindex = 4 Then
            ' CType expects the active editor in column 4 to be a dropdown editor, and the Nothing
            ' check below covers the case where no editor is active at all.
            Dim col_editor As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)
            If col_editor IsNot Nothing Then
                If TypeOf e.Column Is GridViewComboBoxColumn Then
                    Dim editer As RadDropDownListEditorElement = TryCast(col_editor.EditorElement, RadDropDownListEditorElement)

                    ' Or evaluates both sides, which is harmless here because IsDBNull(Nothing)
                    ' returns False. A row with no section yet gets a single blank choice, so no
                    ' scheme can be picked before a section is chosen.
                    If IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                        editer.DataSource = New String() {""}
                    Else
                        ' Only "80C", "80CCC" and "80CCD(1)" are handled. Any other section code
                        ' leaves the editor's DataSource as it was.
                        Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                            Case "80C"
                                ' The threshold is checked from the newest year down, so the first
                                ' match wins. For example, a gCurrentFinyear of 2014 fails the
                                ' 2015 test and takes the 2013 branch, and 2012 falls to the Else
                                ' list.
                                If gCurrentFinyear >= 2015 Then
                                    editer.DataSource = New String() {"", _
                                                                      "Statuatory Provident Fund", _
                                                                      "Recognized Provident Fund", _
                                                                      "15 year Public Provident Fund", _
                                                                      "10-15 year Post Office CTD a/c", _
                                                                      "ULIP of UTI", _
                                                                      "Annuity Plan of LIC", _
                                                                      "Equity Linked Saving Scheme of MF/UTI", _
                                                                      "Notified Pension Fund By MF/UTI", _
                                                                      "Home Loan Acccount(National Housing Bank)", _
                                                                      "NPF of National Housing Bank", _
                                                                      "C/O pur./construction of a new residential house", _
                                                                      "Non Commutable Deferred Annuity", _
                                                                      "Deferred Annuity By Government", _
                                                                      "Notified National Saving Scheme (NSS 1992)", _
                                                                      "ULIP of LIC Mutual Fund (Dhanraksha)", _
                                                                      "Annuity plan of LIC (Jeevan Dhara)", _
                                                                      "Annuity plan of LIC (Jeevan Akshay)", _
                                                                      "Group Insurance Scheme", _
                                                                      "Approved Superannuation Fund", _
                                                                      "Housing Finance Scheme", _
                                                                      "Life Insurance Premium", _
                                                                      "National saving certificate (VI issue)", _
                                                                      "National saving certificate (VII issue)", _
                                                                      "National saving certificate (VIII issue)", _
                                                                      "National saving certificate (IX issue)", _
                                                                      "Investment in Infrastructure bonds/debentures", _
                                                                      "Tuition Fees (For 2 children)", _
                                                                      "Insurance on life of disable person/suffering from specified disease", _
                                                                      "Sukanya Samriddhi Account", _
                                                                      "Others"}
                                ElseIf gCurrentFinyear >= 2013 Then
                                    ' Same as the 2015 list minus "Sukanya Samriddhi Account".
                                    ' Each list starts with "" so the description can be cleared
                                    ' back to blank.
                                    editer.DataSource = New String() {"", _
                                                                      "Statuatory Provident Fund", _
                                                                      "Recognized Provident Fund", _
                                                                      "15 year Public Provident Fund", _
                                                                      "10-15 year Post Office CTD a/c", _
                                                                      "ULIP of UTI", _
                                                                      "Annuity Plan of LIC", _
                                                                      "Equity Linked Saving Scheme of MF/UTI", _
                                                                      "Notified Pension Fund By MF/UTI", _
                                                                      "Home Loan Acccount(National Housing Bank)", _
                                                                      "NPF of National Housing Bank", _
                                                                      "C/O pur./construction of a new residential house", _
                                                                      "Non Commutable Deferred Annuity", _
                                                                      "Deferred Annuity By Government", _
                                                                      "Notified National Saving Scheme (NSS 1992)", _
                                                                      "ULIP of LIC Mutual Fund (Dhanraksha)", _
                                                                      "Annuity plan of LIC (Jeevan Dhara)", _
                                                                      "Annuity plan of LIC (Jeevan Akshay)", _
                                                                      "Group Insurance Scheme", _
                                                                      "Approved Superannuation Fund", _
                                                                      "Housing Finance Scheme", _
                                                                      "Life Insurance Premium", _
                                                                      "National saving certificate (VI issue)", _
                                                                      "National saving certificate (VII issue)", _
                                                                      "National saving certificate (VIII issue)", _
                                                                      "National saving certificate (IX issue)", _
                                                                      "Investment in Infrastructure bonds/debentures", _
                                                                      "Tuition Fees (For 2 children)", _
                                                                      "Insurance on life of disable person/suffering from specified disease", _
                                                                      "Others"}
                                Else
                                    ' Years before 2013 get the shortest list, which lacks both
                                    ' the disability-insurance entry and "Sukanya Samriddhi
                                    ' Account".
                                    editer.DataSource = New String() {"", _
                                                                      "Statuatory Provident Fund", _
                                                                      "Recognized Provident Fund", _
                                                                      "15 year Public Provident Fund", _
                                                                      "10-15 year Post Office CTD a/c", _
                                                                      "ULIP of UTI", _
                                                                      "Annuity Plan of LIC", _
                                                                      "Equity Linked Saving Scheme of MF/UTI", _
                                                                      "Notified Pension Fund By MF/UTI", _
                                                                      "Home Loan Acccount(National Housing Bank)", _
                                                                      "NPF of National Housing Bank", _
                                                                      "C/O pur./construction of a new residential house", _
                                                                      "Non Commutable Deferred Annuity", _
                                                                      "Deferred Annuity By Government", _
                                                                      "Notified National Saving Scheme (NSS 1992)", _
                                                                      "ULIP of LIC Mutual Fund (Dhanraksha)", _
                                                                      "Annuity plan of LIC (Jeevan Dhara)", _
                                                                      "Annuity plan of LIC (Jeevan Akshay)", _
                                                                      "Group Insurance Scheme", _
                                                                      "Approved Superannuation Fund", _
                                                                      "Housing Finance Scheme", _
                                                                      "Life Insurance Premium", _
                                                                      "National saving certificate (VI issue)", _
                                                                      "National saving certificate (VII issue)", _
                                                                      "National saving certificate (VIII issue)", _
                                                                      "National saving certificate (IX issue)", _
                                                                      "Investment in Infrastructure bonds/debentures", _
                                                                      "Tuition Fees (For 2 children)", _
                                                                      "Others"}

                                End If


                            ' 80CCC offers a blank plus one fixed description.
                            Case "80CCC"
                                editer.DataSource = New String() {"", _
                                                                  "Contribution to Pension Fund"}

                            ' 80CCD(1) likewise offers a blank plus one fixed description. The
                            ' case label must match the stored section text exactly, apart from
                            ' letter case.
                            Case "80CCD(1)"
                                editer.DataSource = New String() {"", _
                                                                  "Employee's/Assessee's cont. towards NPS"}
                        End Select
                    End If
                    ' Copies the stored description into the editor so that replacing DataSource
                    ' does not lose the current value. A DBNull cell is shown as "0", because IIf
                    ' returns the Integer 0 and ToString is applied to whichever value it returns.
                    If DgvChapterVIA80C.CurrentRow.Cells(4).Value IsNot Nothing Then
                        editer.Text = IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(4).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(4).Value).ToString
                    End If
                    ' Removing before adding keeps exactly one subscription even if the same
                    ' editor element is handed out again on a later edit. RemoveHandler on a
                    ' handler that is not attached does nothing, and without it each edit would
                    ' add another call to CmbDsc80C_SelectedIndexChanged.
                    RemoveHandler editer.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                    AddHandler editer.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                End If
            End If

            ' Stops here so the text-box setup below never runs for the dropdown column.
            Exit Sub
        End If

        ' Reached for every column except 4. Non-text-box columns, such as checkbox or combo
        ' columns, get no setup.
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim col_editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim editer As RadTextBoxEditorElement = TryCast(col_editor.EditorElement, RadTextBoxEditorElement)
                ' Columns 5, 6 and 7 are right-aligned and every other text column is
                ' left-aligned. Alignment is set on each activation because the editor element may
                ' keep whatever setting it had from a previous column.
                Select Case e.ColumnIndex
                    Case 5, 6, 7
                        editer.TextAlign = HorizontalAlignment.Right
                    Case Else
                        editer.TextAlign = HorizontalAlignment.Left
                End Select
                ' The KeyPress handler is detached before the text is loaded and attached again
                ' after it. Together with the AddHandler below this keeps a single subscription
                ' per editor element.
                RemoveHandler editer.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' When the add-new row is being edited, its value is read through TableAddNewRow
                ' rather than through Rows with e.RowIndex.
                If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent Then
                    ' A Nothing value leaves the editor's text as the grid initialised it.
                    If DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        editer.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    ' For an existing row, e.RowIndex and e.ColumnIndex locate the cell being
                    ' edited. A Nothing value again leaves the editor text unchanged, while DBNull
                    ' is shown as its ToString form.
                    If DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        editer.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                ' Attached only for text-box columns, so the dropdown in column 4 never receives
                ' txtBoxSalarydetails_KeyPress from this method.
                AddHandler editer.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

End Class
