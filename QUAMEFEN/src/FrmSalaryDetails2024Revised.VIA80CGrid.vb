' Handles editing in the Chapter VI-A deduction grids of the salary form. When an editor opens in
' the 80C grid, the description combo list is chosen by the row's section and gCurrentFinyear, and
' text editors get their alignment, starting text and a keypress handler. When an edit ends, the
' amount columns 5, 6 and 7 are copied forward from the edited column, capped for sections other
' than 80C from 2014 on, and rounded according to roundoffsalflag. Data errors in the 80C and
' Others grids are swallowed, and paste shortcuts are blocked in three grids. Option Compare Text
' makes every string comparison in this file case-insensitive, including the Select Case matches
' on section and description text.
Option Compare Text
Imports System.Data.OleDb
Imports ValreLixET.TaxFunctions
Imports System.Math
Imports ValreLixET.DBFunctions
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Setting ThrowException to False means a value the Others grid cannot convert or store raises
    ''' no exception out of the grid.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_DataError(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvChapterVIAOthers.DataError

        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Runs each time the 80C grid opens an editor. Column 4 is the description combo box and gets
    ''' a list that depends on the section in cell 3. Every other text box column gets its
    ''' alignment, its starting text and the keypress handler.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' Marks this grid as the one being edited in the shared field dgvedit, which other
        ' handlers on the form can read.
        dgvedit = "DgvChapterVIA80C"
        Select Case e.ColumnIndex
            Case 4
                ' DirectCast throws if column 4's editor is some other type. A Nothing editor
                ' passes through and is caught by the check below.
                Dim ddl As Telerik.WinControls.UI.RadDropDownListEditor = DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadDropDownListEditor)

                Dim cmb As Telerik.WinControls.UI.RadDropDownListEditorElement
                If ddl IsNot Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        cmb = TryCast(ddl.EditorElement, Telerik.WinControls.UI.RadDropDownListEditorElement)

                        ' With no section in cell 3, the list holds only a blank entry, so a
                        ' description cannot be picked before a section. IsDBNull(Nothing) returns
                        ' False, so evaluating both sides of Or does no harm.
                        If IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                            cmb.DataSource = New String() {""}
                        Else
                            ' Only 80C, 80CCC and 80CCD(1) set a list; any other section leaves
                            ' the editor's previous DataSource in place. Because of Option Compare
                            ' Text, "80c" also matches.
                            Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                                Case "80C"

                                    ' The year picks the 80C list. From 2015 on, "Sukanya
                                    ' Samriddhi Account" is added; from 2013 on, the
                                    ' disabled-person insurance entry is added; earlier years stop
                                    ' at tuition fees. For example, gCurrentFinyear = 2014 gives
                                    ' the middle list. Each list opens with a blank entry so a
                                    ' choice can be cleared.
                                    If gCurrentFinyear >= 2015 Then
                                        cmb.DataSource = New String() {"", "Statuatory Provident Fund",
                                                       "Recognized Provident Fund",
                                                       "15 year Public Provident Fund",
                                                       "10-15 year Post Office CTD a/c",
                                                       "ULIP of UTI",
                                                       "Annuity Plan of LIC",
                                                       "Equity Linked Saving Scheme of MF/UTI",
                                                       "Notified Pension Fund By MF/UTI",
                                                       "Home Loan Acccount(National Housing Bank)",
                                                       "NPF of National Housing Bank", "C/O pur./construction of a new residential house",
                                                       "Non Commutable Deferred Annuity", "Deferred Annuity By Government",
                                                       "Notified National Saving Scheme (NSS 1992)",
                                                       "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)",
                                                       "Annuity plan of LIC (Jeevan Akshay)",
                                                       "Group Insurance Scheme", "Approved Superannuation Fund",
                                                       "Housing Finance Scheme", "Life Insurance Premium",
                                                       "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)",
                                                       "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)",
                                                       "Insurance on life of disable person/suffering from specified disease", "Sukanya Samriddhi Account", "Others"}
                                    ElseIf gCurrentFinyear >= 2013 Then

                                        ' Same as the 2015 list but without the Sukanya Samriddhi
                                        ' entry.
                                        cmb.DataSource = New String() {"", "Statuatory Provident Fund",
                                                                           "Recognized Provident Fund",
                                                                           "15 year Public Provident Fund",
                                                                           "10-15 year Post Office CTD a/c",
                                                                           "ULIP of UTI",
                                                                           "Annuity Plan of LIC",
                                                                           "Equity Linked Saving Scheme of MF/UTI",
                                                                           "Notified Pension Fund By MF/UTI",
                                                                           "Home Loan Acccount(National Housing Bank)",
                                                                           "NPF of National Housing Bank", "C/O pur./construction of a new residential house",
                                                                           "Non Commutable Deferred Annuity", "Deferred Annuity By Government",
                                                                           "Notified National Saving Scheme (NSS 1992)",
                                                                           "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)",
                                                                           "Annuity plan of LIC (Jeevan Akshay)",
                                                                           "Group Insurance Scheme", "Approved Superannuation Fund",
                                                                           "Housing Finance Scheme", "Life Insurance Premium",
                                                                           "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)",
                                                                           "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)",
                                                                           "Insurance on life of disable person/suffering from specified disease", "Others"}
                                    Else
                                        ' Same as the 2013 list but without the disabled-person
                                        ' insurance entry.
                                        cmb.DataSource = New String() {"", "Statuatory Provident Fund",
                                                                           "Recognized Provident Fund",
                                                                           "15 year Public Provident Fund",
                                                                           "10-15 year Post Office CTD a/c",
                                                                           "ULIP of UTI",
                                                                           "Annuity Plan of LIC",
                                                                           "Equity Linked Saving Scheme of MF/UTI",
                                                                           "Notified Pension Fund By MF/UTI",
                                                                           "Home Loan Acccount(National Housing Bank)",
                                                                           "NPF of National Housing Bank", "C/O pur./construction of a new residential house",
                                                                           "Non Commutable Deferred Annuity", "Deferred Annuity By Government",
                                                                           "Notified National Saving Scheme (NSS 1992)",
                                                                           "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)",
                                                                           "Annuity plan of LIC (Jeevan Akshay)",
                                                                           "Group Insurance Scheme", "Approved Superannuation Fund",
                                                                           "Housing Finance Scheme", "Life Insurance Premium",
                                                                           "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)",
                                                                           "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)",
                                                                           "Others"}
                                    End If

                                Case "80CCC"
                                    ' 80CCC and 80CCD(1) each offer one description plus the blank
                                    ' entry.
                                    cmb.DataSource = New String() {"", "Contribution to Pension Fund"}

                                Case "80CCD(1)"
                                    cmb.DataSource = New String() {"", "Employee's/Assessee's cont. towards NPS"}

                            End Select
                        End If
                        ' Replacing DataSource resets the combo, so the stored description is
                        ' written back as its text and the current value stays visible.
                        If (DgvChapterVIA80C.CurrentRow.Cells(4).Value) IsNot Nothing Then
                            cmb.Text = DgvChapterVIA80C.CurrentRow.Cells(4).Value.ToString
                        End If
                        ' Telerik reuses editor elements, so this handler runs many times on the
                        ' same element. Removing the handler first, which does nothing if it was
                        ' never added, keeps SelectedIndexChanged from firing once per earlier
                        ' initialization.
                        RemoveHandler cmb.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                        AddHandler cmb.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                    End If
                End If
            Case Else
                ' Only GridViewTextBoxColumn cells are handled here. Other column types, or a
                ' missing editor, are left as they are.
                Dim txtEdit As Telerik.WinControls.UI.RadTextBoxEditorElement
                If e.ActiveEditor IsNot Nothing Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        Dim TxtBox As Telerik.WinControls.UI.RadTextBoxEditor = DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                        txtEdit = TryCast(TxtBox.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' Columns 5 to 7 hold amounts and are right-aligned; all other text
                            ' columns are left-aligned.
                            Case 5 To 7
                                txtEdit.TextAlign = HorizontalAlignment.Right
                            Case Else
                                txtEdit.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' Same remove-then-add pattern as the combo handler, so each reused text
                        ' editor carries exactly one KeyPress subscription.
                        RemoveHandler txtEdit.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' The new-row placeholder is not part of Rows, so its value is read from
                        ' TableAddNewRow. Existing rows are read by e.RowIndex.
                        If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent Then
                            If (DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value) IsNot Nothing Then
                                txtEdit.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If (DgvChapterVIA80C.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value) IsNot Nothing Then
                                txtEdit.Text = DgvChapterVIA80C.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If

                        AddHandler txtEdit.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                    End If

                End If
        End Select


    End Sub

    ''' <summary>
    ''' Runs after any cell in the 80C grid finishes editing, in two stages. First, a description in
    ''' column 4 that the year does not allow is cleared. Then the amounts are cascaded and rounded,
    ''' unless the current column is a text column.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        If e.ColumnIndex = 4 Then
            With Me.DgvChapterVIA80C
                If .MasterView.TableAddNewRow.IsCurrent Then
                    If (.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value) IsNot Nothing Then
                        ' "National saving certificate (IX issue)" is kept for years 2013 and
                        ' later and blanked for earlier years. For example, picking it with
                        ' gCurrentFinyear = 2012 leaves an empty description.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "National saving certificate (IX issue)".ToUpper
                                Select Case gCurrentFinyear
                                    Case Is >= 2013

                                    Case Else
                                        .MasterView.TableAddNewRow.Cells(4).Value = ""
                                End Select
                        End Select
                    End If
                Else
                    ' Existing rows are reached through ChildRows by e.RowIndex, while the
                    ' editor-init handler uses Rows. Both lookups need to point at the same row
                    ' for this check to hit the edited cell.
                    If .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        Select Case .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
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
        ' The decision uses CurrentCell, not e.ColumnIndex, so it follows whatever cell is current
        ' when the edit ends. CurrentCell must not be Nothing here.
        Dim activecol As String = DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
        ' Ending an edit in AllDesc, Description or Section leaves the amount columns untouched.
        Select Case activecol
            Case "AllDesc", "Description"
                Exit Sub
            Case "Section"
                Exit Sub
        End Select
        ' From 2014 on, rows whose section is not 80C are capped at 100000 in 2014 and at 150000
        ' from 2015. For example, in 2016 an 80CCC row with 175000 entered in column 5 gets 150000
        ' in columns 6 and 7.
        If gCurrentFinyear >= 2014 Then
            If DgvChapterVIA80C.CurrentRow.Cells(3).Value IsNot Nothing Then
                If DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString <> "80C" Then
                    If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                        ' Val turns Nothing or an empty value into 0, and stops at the first
                        ' non-numeric character, so "12abc" counts as 12. Editing column 5 fills
                        ' both 6 and 7; editing column 6 fills only 7.
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                    ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                    End If
                    ' roundoffsalflag chooses whole numbers or two decimal places. Math.Round with
                    ' no mode rounds halves to even, so 2.5 becomes 2 and 1234.567 becomes 1235,
                    ' or 1234.57 with two decimals. DBNull is mapped to 0 before CDbl, because
                    ' CDbl would throw on DBNull.
                    If roundoffsalflag Then
                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                        ' Columns 6 and 7 are capped again after rounding, so a value typed
                        ' straight into column 7 is limited as well.
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))

                    Else
                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))

                    End If
                Else
                    ' For 80C rows, amounts are copied forward with no per-row cap and then
                    ' rounded the same way.
                    If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                    ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
                    End If
                    If roundoffsalflag Then
                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
                    Else
                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
                    End If

                End If
            End If

        Else
            ' Before 2014 no section is capped; all rows only copy forward and round.
            If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
            ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
            End If
            If roundoffsalflag Then
                DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
            Else
                DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Same exception suppression as the Others grid, applied to the 80C grid.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' One handler serves the KeyDown of the allowances, Others and 80C grids.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGVAllowances.KeyDown, DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown

        ' And binds tighter than Or, so the test is Ctrl+V or Shift+Insert. Marking the key
        ' handled keeps the grid from running its own paste for either shortcut.
        If ((e.Control) And (e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert)) Then
            ' Nothing, do nothing just set Handeld property to true.
            e.Handled = True
        End If
    End Sub
End Class
