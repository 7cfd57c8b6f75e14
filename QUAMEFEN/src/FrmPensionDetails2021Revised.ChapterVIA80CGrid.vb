' Runs the editing events of the Chapter VI-A grids, mainly DgvChapterVIA80C. For that grid,
' column 3 holds the section, column 4 a description picked from a dropdown, and columns 5 to 7
' three amounts. When an editor opens, CellEditorInitialized fills the dropdown for the row's
' section and gCurrentFinyear, or sets the alignment and key handling of a text editor. When
' editing ends, CellEndEdit checks the description, copies amounts forward from column 5 to 6 to
' 7, caps them for non-80C sections from 2014, and rounds them according to roundoffsalflag. Other
' handlers suppress grid data-error exceptions and block paste shortcuts. With Option Compare
' Text, string comparisons here, including the Select Case section matches, ignore case.
Option Compare Text
Imports DataAccessLayer
Imports GenerateSelectionQuery
Imports System.Math
Imports System.Data.SqlDbType
Imports System.ComponentModel
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data

Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Setting ThrowException to False stops the grid from raising an exception when a cell value
    ''' can't be converted or committed.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DgvChapterVIAOthers.DataError
        e.ThrowException = False
    End Sub
    ''' <summary>
    ''' Stores the grid's name in the form-level dgvedit field before choosing an editor by column.
    ''' Column 4 gets the description dropdown; every other column gets text-editor setup.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        dgvedit = "DgvChapterVIA80C"
        Select Case e.ColumnIndex
            Case 4
                Dim cmbDscValues As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)
                If cmbDscValues IsNot Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim cmbstr As RadDropDownListEditorElement = TryCast(cmbDscValues.EditorElement, RadDropDownListEditorElement)
                        ' With no section in column 3, the dropdown offers only a blank entry. For
                        ' a section other than the three handled below, DataSource is not set
                        ' here, so the editor keeps whatever list it already had.
                        If (IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value)) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                            cmbstr.DataSource = {""}
                        Else
                            Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                                Case "80C"
                                    ' The 80C list depends on the year. From 2015 it includes
                                    ' "Sukanya Samriddhi Account". From 2013 to 2014 it ends with
                                    ' the disability-insurance entry. Earlier years get neither of
                                    ' those. For example, gCurrentFinyear = 2014 fails the first
                                    ' test and takes the middle list.
                                    If gCurrentFinyear >= 2015 Then

                                        cmbstr.DataSource = {"",
                                                "Statuatory Provident Fund",
                                                "Recognized Provident Fund",
                                                "15 year Public Provident Fund",
                                                "10-15 year Post Office CTD a/c",
                                                "ULIP of UTI",
                                                "Annuity Plan of LIC",
                                                "Equity Linked Saving Scheme of MF/UTI",
                                                "Notified Pension Fund By MF/UTI",
                                                "Home Loan Acccount(National Housing Bank)",
                                                "NPF of National Housing Bank",
                                                "C/O pur./construction of a new residential house",
                                                "Non Commutable Deferred Annuity",
                                                "Deferred Annuity By Government",
                                                "Notified National Saving Scheme (NSS 1992)",
                                                "ULIP of LIC Mutual Fund (Dhanraksha)",
                                                "Annuity plan of LIC (Jeevan Dhara)",
                                                "Annuity plan of LIC (Jeevan Akshay)",
                                                "Group Insurance Scheme",
                                                "Approved Superannuation Fund",
                                                "Housing Finance Scheme",
                                                "Life Insurance Premium",
                                                "National saving certificate (VI issue)",
                                                "National saving certificate (VII issue)",
                                                "National saving certificate (VIII issue)",
                                                "National saving certificate (IX issue)",
                                                "Investment in Infrastructure bonds/debentures",
                                                "Tuition Fees (For 2 children)",
                                                "Insurance on life of disable person/suffering from specified disease",
                                                "Sukanya Samriddhi Account",
                                                "Others"}

                                    ElseIf gCurrentFinyear >= 2013 Then

                                        cmbstr.DataSource = {"",
                                                "Statuatory Provident Fund",
                                                "Recognized Provident Fund",
                                                "15 year Public Provident Fund",
                                                "10-15 year Post Office CTD a/c",
                                                "ULIP of UTI",
                                                "Annuity Plan of LIC",
                                                "Equity Linked Saving Scheme of MF/UTI",
                                                "Notified Pension Fund By MF/UTI",
                                                "Home Loan Acccount(National Housing Bank)",
                                                "NPF of National Housing Bank",
                                                "C/O pur./construction of a new residential house",
                                                "Non Commutable Deferred Annuity",
                                                "Deferred Annuity By Government",
                                                "Notified National Saving Scheme (NSS 1992)",
                                                "ULIP of LIC Mutual Fund (Dhanraksha)",
                                                "Annuity plan of LIC (Jeevan Dhara)",
                                                "Annuity plan of LIC (Jeevan Akshay)",
                                                "Group Insurance Scheme",
                                                "Approved Superannuation Fund",
                                                "Housing Finance Scheme",
                                                "Life Insurance Premium",
                                                "National saving certificate (VI issue)",
                                                "National saving certificate (VII issue)",
                                                "National saving certificate (VIII issue)",
                                                "National saving certificate (IX issue)",
                                                "Investment in Infrastructure bonds/debentures",
                                                "Tuition Fees (For 2 children)",
                                                "Insurance on life of disable person/suffering from specified disease",
                                                "Others"}
                                    Else
                                        cmbstr.DataSource = {"",
                                                "Statuatory Provident Fund",
                                                "Recognized Provident Fund",
                                                "15 year Public Provident Fund",
                                                "10-15 year Post Office CTD a/c",
                                                "ULIP of UTI",
                                                "Annuity Plan of LIC",
                                                "Equity Linked Saving Scheme of MF/UTI",
                                                "Notified Pension Fund By MF/UTI",
                                                "Home Loan Acccount(National Housing Bank)",
                                                "NPF of National Housing Bank",
                                                "C/O pur./construction of a new residential house",
                                                "Non Commutable Deferred Annuity",
                                                "Deferred Annuity By Government",
                                                "Notified National Saving Scheme (NSS 1992)",
                                                "ULIP of LIC Mutual Fund (Dhanraksha)",
                                                "Annuity plan of LIC (Jeevan Dhara)",
                                                "Annuity plan of LIC (Jeevan Akshay)",
                                                "Group Insurance Scheme",
                                                "Approved Superannuation Fund",
                                                "Housing Finance Scheme",
                                                "Life Insurance Premium",
                                                "National saving certificate (VI issue)",
                                                "National saving certificate (VII issue)",
                                                "National saving certificate (VIII issue)",
                                                "National saving certificate (IX issue)",
                                                "Investment in Infrastructure bonds/debentures",
                                                "Tuition Fees (For 2 children)",
                                                "Others"}
                                    End If
                                Case "80CCC"
                                    cmbstr.DataSource = {"", "Contribution to Pension Fund"}
                                Case "80CCD(1)"
                                    cmbstr.DataSource = {"", "Employee's/Assessee's cont. towards NPS"}
                            End Select
                        End If

                        ' Runs after DataSource is set, so the cell's current description shows as
                        ' the editor text and isn't replaced by the list's first item.
                        If DgvChapterVIA80C.CurrentRow.Cells(4).Value IsNot Nothing Then
                            cmbstr.Text = DgvChapterVIA80C.CurrentRow.Cells(4).Value.ToString
                        End If
                        ' Removing the handler first means that opening the same editor element
                        ' again still leaves only one CmbDsc80C_SelectedIndexChanged subscription,
                        ' because RemoveHandler does nothing when the handler isn't attached.
                        RemoveHandler cmbstr.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                        AddHandler cmbstr.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                    End If
                End If

            Case Else

                If e.ActiveEditor IsNot Nothing Then
                    ' Only text-box editors are set up here. Other editor types in these columns
                    ' are left unchanged.
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        Dim txtBoxSalary As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                        Dim txtboxSlary1 As RadTextBoxEditorElement = TryCast(txtBoxSalary.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' Columns 5 to 7 are the amount columns that CellEndEdit rounds, so
                            ' they are right-aligned. Other text columns align left.
                            Case 5, 6, 7
                                txtboxSlary1.TextAlign = HorizontalAlignment.Right
                            Case Else
                                txtboxSlary1.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' The handler is removed and then re-added, so repeated editor
                        ' initialisation never stacks duplicate KeyPress handlers.
                        RemoveHandler txtboxSlary1.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' A row still being entered lives in TableAddNewRow, not in Rows, so its
                        ' value has to be read from there to seed the editor text.
                        If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent Then
                            If DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtboxSlary1.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtboxSlary1.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If
                        AddHandler txtboxSlary1.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Does the checks and calculations after a cell edit is committed. The column-4 check runs
    ''' first, then the amount logic for the current cell.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        Dim str As String

        ' For column 4, "National saving certificate (IX issue)" is cleared back to an empty
        ' string when gCurrentFinyear is below 2013. The empty Case Is >= 2013 keeps the value for
        ' later years. Both sides are upper-cased before the comparison.
        If e.ColumnIndex = 4 Then
            With DgvChapterVIA80C
                ' As in CellEditorInitialized, a row being added has to be read and written
                ' through TableAddNewRow. Committed rows are reached through ChildRows by
                ' e.RowIndex.
                If .MasterView.TableAddNewRow.IsCurrent Then
                    If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        str = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                        Select Case str
                            Case "National saving certificate (IX issue)".ToUpper
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                    Case Else
                                        .MasterView.TableAddNewRow.Cells(4).Value = ""
                                End Select
                        End Select
                    End If
                Else
                    If .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        str = .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                        Select Case str
                            Case "National saving certificate (IX issue)".ToUpper
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                    Case Else
                                        .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                                End Select
                        End Select
                    End If
                End If
            End With
        End If

        With DgvChapterVIA80C

            ' This dispatches on the current cell's column name, not on e.ColumnIndex. The empty
            ' cases mean that edits to the description and section columns do no amount
            ' processing.
            Select Case CType(.Columns(.CurrentCell.ColumnIndex), Telerik.WinControls.UI.GridViewDataColumn).Name
                Case "AllDesc", "Description"
                Case "Section"
                Case Else
                    ' From 2014, the section in column 3 decides the rules: 80C rows are copied
                    ' and rounded without a cap, and all other sections are capped. If column 3 is
                    ' Nothing, nothing happens for that year range.
                    If gCurrentFinyear >= 2014 Then
                        If .CurrentRow.Cells(3).Value IsNot Nothing Then
                            Select Case .CurrentRow.Cells(3).Value.ToString
                                Case "80C"
                                    ' An edit in column 5 overwrites both 6 and 7. An edit in
                                    ' column 6 overwrites only 7. An edit in column 7 changes
                                    ' nothing before rounding, so a later edit of an earlier
                                    ' column discards manual values in later columns.
                                    If .CurrentCell.ColumnIndex = 5 Then
                                        .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                        .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                    ElseIf .CurrentCell.ColumnIndex = 6 Then
                                        .CurrentRow.Cells(7).Value = .CurrentRow.Cells(6).Value
                                    End If
                                    ' When roundoffsalflag is set, values round to whole numbers,
                                    ' e.g. 1234.56 becomes 1235. Otherwise they round to two
                                    ' decimals. DBNull is treated as 0.
                                    If roundoffsalflag Then
                                        .CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(5).Value), 0, .CurrentRow.Cells(5).Value)), 0)
                                        .CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(6).Value), 0, .CurrentRow.Cells(6).Value)), 0)
                                        .CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(7).Value), 0, .CurrentRow.Cells(7).Value)), 0)
                                    Else
                                        .CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(5).Value), 0, .CurrentRow.Cells(5).Value)), 2)
                                        .CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(6).Value), 0, .CurrentRow.Cells(6).Value)), 2)
                                        .CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(7).Value), 0, .CurrentRow.Cells(7).Value)), 2)
                                    End If
                                Case Else
                                    ' Other sections, such as 80CCC or 80CCD(1), are capped at
                                    ' 150000 from 2015 and at 100000 before that. For example,
                                    ' 200000 typed into column 5 in 2016 sets columns 6 and 7 to
                                    ' 150000, while 90000 in 2014 is copied unchanged. Val returns
                                    ' 0 for an empty value and reads only the leading numeric part
                                    ' of text.
                                    If .CurrentCell.ColumnIndex = 5 Then
                                        .CurrentRow.Cells(6).Value = Min(Val(.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                        .CurrentRow.Cells(7).Value = Min(Val(.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                    ElseIf .CurrentCell.ColumnIndex = 6 Then
                                        .CurrentRow.Cells(7).Value = Min(Val(.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                    End If
                                    If roundoffsalflag Then
                                        .CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(5).Value), 0, .CurrentRow.Cells(5).Value)), 0)
                                        ' The cap is applied again after rounding, so a rounded
                                        ' value in column 6 or 7 can never exceed the limit.
                                        ' Column 5 keeps the full typed amount.
                                        .CurrentRow.Cells(6).Value = Min(Val(Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(6).Value), 0, .CurrentRow.Cells(6).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                        .CurrentRow.Cells(7).Value = Min(Val(Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(7).Value), 0, .CurrentRow.Cells(7).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                    Else
                                        .CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(5).Value), 0, .CurrentRow.Cells(5).Value)), 2)
                                        .CurrentRow.Cells(6).Value = Min(Val(Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(6).Value), 0, .CurrentRow.Cells(6).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                        .CurrentRow.Cells(7).Value = Min(Val(Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(7).Value), 0, .CurrentRow.Cells(7).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                    End If
                            End Select
                        End If
                    Else
                        ' Before 2014, amounts are copied forward and rounded the same way for
                        ' every section, with no cap.
                        If .CurrentCell.ColumnIndex = 5 Then
                            .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                            .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                        ElseIf .CurrentCell.ColumnIndex = 6 Then
                            .CurrentRow.Cells(7).Value = .CurrentRow.Cells(6).Value
                        End If
                        If roundoffsalflag Then
                            .CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(5).Value), 0, .CurrentRow.Cells(5).Value)), 0)
                            .CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(6).Value), 0, .CurrentRow.Cells(6).Value)), 0)
                            .CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(7).Value), 0, .CurrentRow.Cells(7).Value)), 0)
                        Else
                            .CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(5).Value), 0, .CurrentRow.Cells(5).Value)), 2)
                            .CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(6).Value), 0, .CurrentRow.Cells(6).Value)), 2)
                            .CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(.CurrentRow.Cells(7).Value), 0, .CurrentRow.Cells(7).Value)), 2)
                        End If
                    End If

            End Select
        End With
    End Sub
    ''' <summary>
    ''' Same as for DgvChapterVIAOthers: data errors on this grid don't raise exceptions.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
    End Sub
    ''' <summary>
    ''' One handler covers all three grids. Ctrl+V and Shift+Insert are marked as handled, so those
    ''' paste keystrokes are not processed further. In VB, "=" binds tighter than "And", so each
    ''' test reads as modifier And (KeyCode = key).
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVAllowances.KeyDown, DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown
        If ((e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert)) Then
            e.Handled = True
        End If
    End Sub
End Class
