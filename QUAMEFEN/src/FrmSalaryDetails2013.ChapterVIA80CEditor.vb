' Sets up the in-cell editors of the Chapter VIA 80C grid as each cell enters edit. For column 4
' it fills the drop-down with descriptions chosen by the section code in column 3 and, for 80C, by
' the current financial year. It then seeds the editor text and hooks a selection-change handler.
' For text-box columns it sets alignment, loads the cell value into the editor and hooks a
' key-press handler. Option Compare Text makes string comparisons, including the section codes
' matched in Select Case, case-insensitive.
Option Compare Text

#Disable Warning BC42016 ' Conversion from "String()" to "Object" is implied.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.CompilerServices
Imports Telerik.WinControls.UI
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Web

Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

#Region "Events"
#Region "Chapter VIA80C"

    Private Sub DgvChapterVIA80C_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' Set for every column before any branch runs, so code reading this shared field sees this
        ' grid as the one being edited.
        dgvedit = "DgvChapterVIA80C"
        ' Column 4 is the description drop-down; every other column goes to the Case Else branch.
        Select Case e.ColumnIndex
            Case 4
                Dim ddl As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)
                ' The cast above throws for a non-drop-down editor, so this check only guards
                ' against a missing editor or a column that is not a combo box.
                If ddl IsNot Nothing AndAlso TypeOf e.Column Is GridViewComboBoxColumn Then
                    Dim editorElement As RadDropDownListEditorElement = TryCast(ddl.EditorElement, RadDropDownListEditorElement)

                    ' A missing or DBNull section code leaves only a blank entry, so no
                    ' description can be picked until a section is chosen in column 3.
                    If (IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) = True Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing) Then
                        editorElement.DataSource = New String() {""}
                    Else
                        ' Because of Option Compare Text, "80c" matches "80C". A code other than
                        ' the three listed leaves the editor's DataSource as it was.
                        Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                            Case "80C"
                                ' Years are tested highest first. For example, 2016 gets the first
                                ' list, the only one with "Sukanya Samriddhi Account". 2014 gets
                                ' the second, which adds the disabled-person insurance entry. 2012
                                ' gets the third. Every list starts with a blank entry and ends
                                ' with "Others".
                                If gCurrentFinyear >= 2015 Then
                                    editorElement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI",
                                                                "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)",
                                               "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)",
                                               "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)",
                                               "Insurance on life of disable person/suffering from specified disease", "Sukanya Samriddhi Account", "Others"}
                                ElseIf gCurrentFinyear >= 2013 Then
                                    editorElement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI",
                                                                "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)",
                                               "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)",
                                               "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)",
                                               "Insurance on life of disable person/suffering from specified disease", "Others"}
                                Else
                                    editorElement.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI",
                                                                "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)",
                                                "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)",
                                                "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others"}
                                End If

                            ' Sections 80CCC and 80CCD(1) each offer a blank entry plus one fixed
                            ' description, whatever the year.
                            Case "80CCC"
                                editorElement.DataSource = New String() {"", "Contribution to Pension Fund"}
                            Case "80CCD(1)"
                                editorElement.DataSource = New String() {"", "Employee's/Assessee's cont. towards NPS"}

                        End Select
                    End If
                    ' Shows the stored description in the editor. A DBNull value is shown as "0"
                    ' through IIf, and Nothing leaves the text untouched.
                    If DgvChapterVIA80C.CurrentRow.Cells(4).Value IsNot Nothing Then
                        editorElement.Text = IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(4).Value) = True, 0, DgvChapterVIA80C.CurrentRow.Cells(4).Value).ToString()
                    End If
                    ' Removing before adding keeps a single subscription to
                    ' CmbDsc80C_SelectedIndexChanged, even though this code runs every time a
                    ' description cell enters edit.
                    RemoveHandler editorElement.SelectedIndexChanged, New Telerik.WinControls.UI.Data.PositionChangedEventHandler(AddressOf CmbDsc80C_SelectedIndexChanged)
                    AddHandler editorElement.SelectedIndexChanged, New Telerik.WinControls.UI.Data.PositionChangedEventHandler(AddressOf CmbDsc80C_SelectedIndexChanged)

                End If

            ' Only a text-box column with an active editor is configured here. Other editor types
            ' in other columns get no setup.
            Case Else
                If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is GridViewTextBoxColumn Then
                    Dim dtp As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)

                    Dim editorElement As RadTextBoxEditorElement = TryCast(dtp.EditorElement, RadTextBoxEditorElement)

                    ' change the editor elements format
                    Select Case e.ColumnIndex
                        ' Columns 5 to 7 are right-aligned; all other text columns are
                        ' left-aligned.
                        Case 5, 6, 7
                            editorElement.TextAlign = HorizontalAlignment.Right
                        Case Else
                            editorElement.TextAlign = HorizontalAlignment.Left
                    End Select
                    ' Paired with the AddHandler at the end of this branch, so
                    ' txtBoxSalarydetails_KeyPress stays attached only once across repeated edits.
                    RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    ' While the add-new row is current, its value is read from TableAddNewRow
                    ' directly rather than through Rows(e.RowIndex).
                    If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent = True Then
                        ' A Nothing cell value leaves the editor's existing text unchanged instead
                        ' of clearing it.
                        If DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                            editorElement.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                        End If
                    Else
                        ' For an existing row, e.RowIndex indexes the grid's Rows collection to
                        ' fetch the value being edited.
                        If DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                            editorElement.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                        End If
                    End If

                    AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                End If

        End Select


    End Sub
#End Region

#End Region
End Class
