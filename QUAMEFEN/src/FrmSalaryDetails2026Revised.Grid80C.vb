' Handles editing in the Chapter VI-A deduction grids on the salary-details form. When a cell
' editor opens in the 80C grid, the description column gets a drop-down whose entries depend on
' the row's section and on gCurrentFinyear, and text columns get an alignment and a key-press
' handler. When an edit ends, the amount in column 5 is copied into columns 6 and 7, capped for
' non-80C sections from 2014 on, and rounded. Grid data errors are silenced, and paste keystrokes
' are swallowed in three grids. Option Compare Text makes every string Select Case here ignore
' letter case.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Stops data errors in the other-deductions grid, such as a value that will not convert to its
    ''' column's type, from being thrown as exceptions; nothing else reports them here.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DgvChapterVIAOthers.DataError
        e.ThrowException = False
    End Sub
    ''' <summary>
    ''' Prepares whichever editor the grid has just opened. Column 4 gets a section-dependent list
    ''' of descriptions. Every other text column gets an alignment, its current cell text and the
    ''' shared key-press filter.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' Sets the form-level dgvedit field to this grid's name before any editor setup, so it
        ' names the grid being edited.
        dgvedit = "DgvChapterVIA80C"
        ' Column 4 is the description drop-down; any other column is handled as a text box.
        Select Case e.ColumnIndex
            Case 4
                Dim editor As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)
                If Not editor Is Nothing Then
                    If TypeOf e.Column Is GridViewComboBoxColumn Then
                        Dim columnEditor As RadDropDownListEditorElement = TryCast(editor.EditorElement, RadDropDownListEditorElement)
                        ' Column 3 holds the section. With no section yet, the list has only a
                        ' single blank entry.
                        If IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                            columnEditor.DataSource = {""}
                        Else
                            ' Because of Option Compare Text, a section typed as "80c" still
                            ' matches "80C".
                            Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                                Case "80C"
                                    ' The 80C list grows by financial year. For 2015 onward it
                                    ' includes both the disabled-person insurance entry and
                                    ' Sukanya Samriddhi. For 2013 and 2014 it has the insurance
                                    ' entry only, and before 2013 it has neither. For example, a
                                    ' gCurrentFinyear of 2014 takes the middle list.
                                    If gCurrentFinyear >= 2015 Then
                                        columnEditor.DataSource = {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", _
                                                                 "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", _
                                                                 "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", _
                                                                 "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", _
                                                                 "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Sukanya Samriddhi Account", "Others"}
                                    ElseIf gCurrentFinyear >= 2013 Then
                                        ' The list for 2013 and 2014 lacks only Sukanya Samriddhi
                                        ' compared with the list above.
                                        columnEditor.DataSource = {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", _
                                                         "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", _
                                                         "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", _
                                                         "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", _
                                                         "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Others"}
                                    Else
                                        ' The list for years before 2013 ends at tuition fees,
                                        ' then Others.
                                        columnEditor.DataSource = {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", _
                                                                  "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", _
                                                                  "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", _
                                                                  "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", _
                                                                  "Tuition Fees (For 2 children)", "Others"}
                                    End If
                                ' A section matching none of the three cases leaves the editor's
                                ' data source as it was.
                                Case "80CCC"
                                    ' 80CCC and 80CCD(1) each offer one fixed description after
                                    ' the blank entry.
                                    columnEditor.DataSource = {"", "Contribution to Pension Fund"}
                                Case "80CCD(1)"
                                    columnEditor.DataSource = {"", "Employee's/Assessee's cont. towards NPS"}

                            End Select
                        End If
                        ' Puts the cell's stored description back into the editor, since replacing
                        ' the data source would otherwise show the first list entry.
                        If DgvChapterVIA80C.CurrentRow.Cells(4).Value IsNot Nothing Then
                            columnEditor.Text = DgvChapterVIA80C.CurrentRow.Cells(4).Value.ToString
                        End If

                        ' Removing before adding keeps exactly one subscription when the same
                        ' editor element is opened again for a later edit.
                        RemoveHandler columnEditor.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                        AddHandler columnEditor.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                    End If
                End If
            Case Else
                ' Every editor except column 4 reaches this branch, but only text-box columns are
                ' set up.
                If Not e.ActiveEditor Is Nothing Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        Dim txtBoxEditordtl As RadTextBoxEditor
                        txtBoxEditordtl = CType(e.ActiveEditor, RadTextBoxEditor)
                        Dim txtBoxEditorelmntdtlnew As RadTextBoxEditorElement
                        txtBoxEditorelmntdtlnew = TryCast(txtBoxEditordtl.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' Columns 5 to 7 are the amount columns that the end-edit handler
                            ' mirrors and rounds, so they are right-aligned.
                            Case 5 To 7
                                txtBoxEditorelmntdtlnew.TextAlign = HorizontalAlignment.Right
                            Case Else
                                txtBoxEditorelmntdtlnew.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' Same remove-then-add pattern as for the drop-down, so the key-press
                        ' filter runs once per key rather than once per past edit.
                        RemoveHandler txtBoxEditorelmntdtlnew.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' The new-row line is not in Rows, so its value must come from
                        ' TableAddNewRow rather than Rows(e.RowIndex).
                        If Me.DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent = True Then
                            If Me.DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtBoxEditorelmntdtlnew.Text = Me.DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If Me.DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtBoxEditorelmntdtlnew.Text = Me.DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If
                        AddHandler txtBoxEditorelmntdtlnew.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' After an edit it checks the description against the financial year, then derives and rounds
    ''' the amount columns 5 to 7 of the current row.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        ' Column 4 is the description. The only value checked is the ninth-issue savings
        ' certificate, which is blanked for years before 2013.
        If e.ColumnIndex = 4 Then
            With DgvChapterVIA80C
                If .MasterView.TableAddNewRow.IsCurrent = True Then

                    If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        ' Compares uppercased text, so letter case in the stored value does not
                        ' affect the match.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "National saving certificate (IX issue)".ToUpper
                                Select Case gCurrentFinyear
                                    ' Empty case: from 2013 onward the value is kept. For example,
                                    ' 2012 clears the cell and 2013 leaves it.
                                    Case Is >= 2013
                                    Case Else
                                        .MasterView.TableAddNewRow.Cells(4).Value = ""
                                End Select
                        End Select
                    End If
                Else
                    ' Existing rows are reached through ChildRows using the event's row index.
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
        ' Edits in the description and section columns need no amount work. Any other column,
        ' including the amount columns themselves, runs the mirroring and rounding below.
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc", "Description", "Section"
            Case Else
                ' From 2014, sections other than 80C are capped at 150000 for 2015 onward and at
                ' 100000 for 2014. Before 2014 the amounts are copied with no cap. A row with no
                ' section skips all amount work.
                If gCurrentFinyear >= 2014 Then
                    If DgvChapterVIA80C.CurrentRow.Cells(3).Value IsNot Nothing Then
                        ' Non-80C rows, such as 80CCC or 80CCD(1), are the capped ones. An 80C row
                        ' takes the uncapped branch further down.
                        If DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString <> "80C" Then
                            If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                ' Editing column 5 fills both 6 and 7 with the smaller of the
                                ' entry and the cap. Val turns the cell and the IIf result into
                                ' Doubles for Math.Min. For example, 200000 entered in 2015 gives
                                ' 150000 in columns 6 and 7, while 120000 in 2014 gives 100000.
                                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                ' Editing column 6 only caps it into column 7; column 5 is left
                                ' alone.
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            End If
                            ' roundoffsalflag chooses whole numbers; otherwise amounts keep two
                            ' decimals. A DBNull cell is treated as 0. Column 5 is rounded but
                            ' never capped, while 6 and 7 are capped again after rounding, so a
                            ' direct edit to either is also held to the cap.
                            If roundoffsalflag = True Then
                                DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))   'DGV Check 
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))  'DGV Check 
                            Else
                                ' Two-decimal example: in 2015, 160000.456 in column 7 rounds to
                                ' 160000.46 and is then capped to 150000.
                                DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))  'DGV check
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))  'DGV Check 
                            End If
                        Else
                            ' For an 80C row the amount is copied across unchanged, with no cap.
                            If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                            ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
                            End If
                            ' Same rounding rule as above, without any cap on columns 6 and 7.
                            If roundoffsalflag = True Then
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
                    ' Before 2014 every section, including rows with no section, mirrors column 5
                    ' into 6 and 7 without a cap.
                    If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                    ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
                    End If
                    ' Rounding here matches the 80C branch: whole numbers under roundoffsalflag,
                    ' otherwise two decimals, and DBNull becomes 0.
                    If roundoffsalflag = True Then
                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
                    Else
                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Same suppression of thrown data errors as the other-deductions grid, applied to the 80C
    ''' grid.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' One handler serves the allowances grid and both Chapter VI-A grids.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVAllowances.KeyDown, DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown
        ' And binds tighter than Or, so this reads as Ctrl+V or Shift+Insert. Marking either as
        ' handled stops the grid from acting on the paste keystroke.
        If e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
    End Sub
End Class
