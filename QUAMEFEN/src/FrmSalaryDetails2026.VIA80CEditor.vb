' Sets up the editors of the Chapter VI-A / 80C grid each time a cell edit starts. For column 4,
' it fills a drop-down with descriptions chosen by the section code in column 3 of the current row
' and by gCurrentFinyear. It then puts the stored description back into the editor and attaches
' CmbDsc80C_SelectedIndexChanged. For other text-box columns, it sets the alignment, copies the
' cell value into the editor and attaches txtBoxSalarydetails_KeyPress. Option Compare Text makes
' the section-code Select Case match without regard to case.
Option Compare Text
Imports QUAMEFEN.modCommon
Imports Telerik.Data.Expressions
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "Chapter VIA and 80C Process"

#Region "Variables Declearations here"
#End Region

#Region " DgvChapterVIA80C_CellEditorInitialized"
    Private Sub DgvChapterVIA80C_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' This runs on every editor initialization, whatever the column, so dgvedit always holds
        ' this grid's name after any edit in it starts.
        dgvedit = "DgvChapterVIA80C"
        Select Case e.ColumnIndex
            Case 4 'Nature Dsc
                ' DirectCast throws if column 4's editor is not a RadDropDownListEditor; the check
                ' below only guards against a Nothing editor.
                Dim EditCmb As RadDropDownListEditor = DirectCast(e.ActiveEditor, RadDropDownListEditor)
                If Not EditCmb Is Nothing AndAlso TypeOf e.Column Is GridViewComboBoxColumn Then
                    Dim Cmbelement As RadDropDownListEditorElement = TryCast(EditCmb.EditorElement, RadDropDownListEditorElement)

                    ' Or evaluates both sides. A DBNull or missing section gives a list holding
                    ' only an empty entry.
                    If IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                        Cmbelement.DataSource = New String() {""}
                    Else
                        ' A section other than the three below leaves DataSource as it already
                        ' was.
                        Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                            Case "80C"
                                ' The year tests run from newest to oldest. For example, 2014
                                ' fails >= 2015 but passes >= 2013, so it gets the list with the
                                ' disabled-person insurance entry but without Sukanya Samriddhi.
                                ' 2012 gets the shortest list.
                                If gCurrentFinyear >= 2015 Then
                                    Cmbelement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Sukanya Samriddhi Account", "Others"}
                                ElseIf gCurrentFinyear >= 2013 Then
                                    Cmbelement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Others"}
                                Else
                                    ' This is the same as the 2013 list minus the disabled-person
                                    ' insurance entry.
                                    Cmbelement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others"}
                                End If
                            Case "80CCC"
                                Cmbelement.DataSource = New String() {"", "Contribution to Pension Fund"}
                            Case "80CCD(1)"
                                Cmbelement.DataSource = New String() {"", "Employee's/Assessee's cont. towards NPS"}
                        End Select
                    End If
                    ' This runs after the list is bound, so the saved description shows as the
                    ' editor text. A DBNull value becomes "0".
                    If Not DgvChapterVIA80C.CurrentRow.Cells(4).Value Is Nothing Then
                        Cmbelement.Text = IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(4).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(4).Value).ToString
                    End If
                    ' Removing the handler before adding it keeps a single subscription, even when
                    ' the same editor element is initialized again. Removing a handler that was
                    ' never attached does nothing.
                    RemoveHandler Cmbelement.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                    AddHandler Cmbelement.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                End If
            Case Else
                ' Columns that are not text-box columns, and Nothing editors, get no setup here.
                If Not e.ActiveEditor Is Nothing AndAlso TypeOf e.Column Is GridViewTextBoxColumn Then

                    ' DirectCast assumes every text-box column uses a RadTextBoxEditor.
                    Dim Txt As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                    Dim TxtElement As RadTextBoxEditorElement = TryCast(Txt.EditorElement, RadTextBoxEditorElement)
                    Select Case e.ColumnIndex
                        ' Columns 5, 6 and 7 are right-aligned; every other text column here is
                        ' left-aligned.
                        Case 5, 6, 7
                            TxtElement.TextAlign = HorizontalAlignment.Right
                        Case Else
                            TxtElement.TextAlign = HorizontalAlignment.Left
                    End Select

                    ' The key-press handler is detached while the text is loaded and attached
                    ' again at the end, so only one subscription remains.
                    RemoveHandler TxtElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    ' When the add-new row is current, its cell values are read from
                    ' TableAddNewRow instead of Rows(e.RowIndex).
                    If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent = True Then
                        ' A Nothing value leaves the editor text unchanged.
                        If Not DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                            TxtElement.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                        End If
                    Else
                        ' For an existing row, a Nothing value likewise leaves the editor text as
                        ' it was.
                        If Not DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                            TxtElement.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                        End If
                    End If
                    AddHandler TxtElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                End If
        End Select
    End Sub
#End Region

#End Region

End Class
