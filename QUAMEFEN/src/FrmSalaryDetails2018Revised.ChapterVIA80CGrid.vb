' Manages editing in the Chapter VI-A 80C grid on the salary form, plus error and paste handling
' for it and two sibling grids. When a cell editor opens, column 4 gets a dropdown whose items
' depend on the section text in column 3 and on gCurrentFinyear, and any other text editor gets
' its alignment, its current value and the form's key-press handler. When editing ends, an amount
' typed in column 5 or 6 is copied forward into columns 6 and 7, capped for non-80C rows from 2014
' on, then rounded as roundoffsalflag dictates. Option Compare Text makes every string Select Case
' here match regardless of letter case, so "80c" selects the same branch as "80C".
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sets ThrowException to False so a value the grid cannot convert or validate does not surface
    ''' as an unhandled exception from the other Chapter VI-A grid.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DgvChapterVIAOthers.DataError
        e.ThrowException = False
    End Sub

#Region "80C DataGrid Editor Initialization"
    ''' <summary>
    ''' Branches on the column index: column 4 gets a section-driven description dropdown, and every
    ''' other column gets a configured text editor.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEditorInitialized(sender As System.Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' Stores the grid name in the form-level dgvedit field before any editor setup, so code
        ' elsewhere in the form can read which grid last opened an editor.
        dgvedit = "DgvChapterVIA80C"
        Dim colindex As Integer = e.ColumnIndex
        Select Case colindex
            Case 4
                Dim cmbEditor As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)
                If cmbEditor IsNot Nothing Then
                    ' The dropdown is filled only when the column really is a combo box column. If
                    ' the editor is a dropdown but the column is not, nothing is set up.
                    If TypeOf (e.Column) Is GridViewComboBoxColumn Then
                        Dim cmbEditorElem As RadDropDownListEditorElement = TryCast(cmbEditor.EditorElement, RadDropDownListEditorElement)
                        ' An empty section (Nothing or DBNull) leaves just a single blank choice.
                        ' The user must pick a section in column 3 before real descriptions
                        ' appear.
                        If IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                            cmbEditorElem.DataSource = {""}
                        Else
                            Dim cmbset = DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString()
                            ' A section other than 80C, 80CCC or 80CCD(1) matches no case, so the
                            ' editor keeps whatever DataSource it already had.
                            Select Case cmbset
                                Case "80C"
                                    ' The 80C list grows with the financial year. From 2015 it
                                    ' adds the Sukanya Samriddhi entry. From 2013 it adds the
                                    ' disabled-person insurance entry. Each list starts with a
                                    ' blank item and ends with "Others". For example,
                                    ' gCurrentFinyear 2014 takes the middle list.
                                    If (gCurrentFinyear >= 2015) Then
                                        cmbEditorElem.DataSource = {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund",
                                                                    "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC",
                                                                    "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI",
                                                                    "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank",
                                                                    "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity",
                                                                    "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)",
                                                                    "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)",
                                                                    "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund",
                                                                    "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)",
                                                                    "National saving certificate (VII issue)", "National saving certificate (VIII issue)",
                                                                    "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures",
                                                                    "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease",
                                                                    "Sukanya Samriddhi Account", "Others"}
                                    Else
                                        ' Years 2013 and 2014 get the list without the Sukanya
                                        ' Samriddhi entry.
                                        If (gCurrentFinyear >= 2013) Then
                                            cmbEditorElem.DataSource = {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund",
                                                                      "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC",
                                                                      "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI",
                                                                      "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank",
                                                                      "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity",
                                                                      "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)",
                                                                      "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)",
                                                                      "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund",
                                                                      "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)",
                                                                      "National saving certificate (VII issue)", "National saving certificate (VIII issue)",
                                                                      "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures",
                                                                      "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Others"}
                                        Else
                                            ' Years before 2013 get neither the disabled-person
                                            ' insurance entry nor the Sukanya Samriddhi entry. The
                                            ' NSC IX issue entry is still offered here;
                                            ' CellEndEdit clears it afterwards.
                                            cmbEditorElem.DataSource = {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund",
                                                                        "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC",
                                                                        "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI",
                                                                        "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank",
                                                                        "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity",
                                                                        "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)",
                                                                        "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)",
                                                                        "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund",
                                                                        "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)",
                                                                        "National saving certificate (VII issue)", "National saving certificate (VIII issue)",
                                                                        "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures",
                                                                        "Tuition Fees (For 2 children)", "Others"}
                                        End If
                                    End If
                                ' 80CCC and 80CCD(1) each offer only a blank and one fixed
                                ' description.
                                Case "80CCC"
                                    cmbEditorElem.DataSource = {"", "Contribution to Pension Fund"}
                                Case "80CCD(1)"
                                    cmbEditorElem.DataSource = {"", "Employee's/Assessee's cont. towards NPS"}
                            End Select
                        End If
                        ' Shows the row's existing description in the editor. A stored value
                        ' missing from the new list still appears as text.
                        If DgvChapterVIA80C.CurrentRow.Cells(4).Value IsNot Nothing Then
                            cmbEditorElem.Text = DgvChapterVIA80C.CurrentRow.Cells(4).Value.ToString()
                        End If
                        ' Removing before adding keeps exactly one subscription of
                        ' CmbDsc80C_SelectedIndexChanged, even when the same editor element is
                        ' initialized again.
                        RemoveHandler cmbEditorElem.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                        AddHandler cmbEditorElem.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                    End If
                End If
            ' Non-dropdown columns are configured only when an editor exists and the column is a
            ' text box column. Other column types are left untouched.
            Case Else
                If e.ActiveEditor IsNot Nothing Then
                    If TypeOf (e.Column) Is GridViewTextBoxColumn Then
                        Dim txtEditor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                        Dim txtEditorElem As RadTextBoxEditorElement = TryCast(txtEditor.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' Columns 5, 6 and 7 hold the amounts that CellEndEdit copies, caps
                            ' and rounds, so they are right-aligned. All other text columns are
                            ' left-aligned.
                            Case 5, 6, 7
                                txtEditorElem.TextAlign = HorizontalAlignment.Right
                            Case Else
                                txtEditorElem.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' Detaches the key-press handler before the editor text is reloaded, then
                        ' reattaches it afterwards, so the handler is attached once however often
                        ' the editor opens.
                        RemoveHandler txtEditorElem.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                        ' The add-new row is read through TableAddNewRow instead of by index into
                        ' Rows, so a value typed into an uncommitted row is shown when its editor
                        ' reopens.
                        If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent Then
                            If DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtEditorElem.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                            End If
                        Else
                            If DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtEditorElem.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                            End If
                        End If
                        AddHandler txtEditorElem.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs when a cell edit ends. First it applies the year rule to the column 4 description.
    ''' Then, unless the column is a description or section column, it derives and rounds the amount
    ''' columns 5 to 7 of the current row.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(sender As System.Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit

        Dim dgv As RadGridView
        ' Only column 4 edits are checked against the NSC IX issue rule. The new row and committed
        ' rows are reached through different collections, but the same rule applies to both.
        If e.ColumnIndex = 4 Then
            dgv = DgvChapterVIA80C
            If dgv.MasterView.TableAddNewRow.IsCurrent Then
                If dgv.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                    ' The stored description is upper-cased and compared with the upper-cased
                    ' literal, so the match ignores case.
                    Dim tmp As String = dgv.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString().ToUpper()
                    Select Case tmp
                        Case ("National saving certificate (IX issue)").ToUpper
                            ' From 2013 on the empty case keeps the value. Before 2013 the
                            ' description is reset to "". For example, gCurrentFinyear 2012 turns
                            ' "National saving certificate (IX issue)" into "".
                            Select Case gCurrentFinyear
                                Case Is >= 2013
                                Case Else
                                    dgv.MasterView.TableAddNewRow.Cells(4).Value = ""
                            End Select
                    End Select
                End If
            Else
                ' Committed rows are indexed through ChildRows with e.RowIndex.
                If dgv.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                    Dim tmp As String = dgv.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().ToUpper()
                    Select Case tmp
                        Case ("National saving certificate (IX issue)").ToUpper
                            Select Case gCurrentFinyear
                                Case Is >= 2013
                                Case Else
                                    dgv.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                            End Select
                    End Select
                End If
            End If
            dgv = Nothing
        End If

        ' The column is identified by the name of the current cell's column. Edits in the AllDesc,
        ' Description or Section columns stop here, so they never trigger amount recalculation.
        ' Any other column falls through.
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc", "Description"
                Exit Sub
            Case "Section"
                Exit Sub
        End Select
        ' From 2014 the path depends on the section. Non-80C rows are capped, while 80C rows are
        ' copied uncapped. If column 3 is Nothing, no copying or rounding happens at all.
        If gCurrentFinyear >= 2014 Then
            If DgvChapterVIA80C.CurrentRow.Cells(3).Value IsNot Nothing Then
                If DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString() <> "80C" Then
                    If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                        ' An amount in column 5 fills both columns 6 and 7, limited to 150000 from
                        ' 2015 and to 100000 in 2014. For example, 200000 entered in 2016 on an
                        ' 80CCC row gives 150000 in columns 6 and 7.
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                    ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                        ' Editing column 6 refreshes only column 7, with the same cap. Column 5 is
                        ' left as entered.
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                    End If
                    ' roundoffsalflag chooses whole-number rounding. Otherwise amounts keep two
                    ' decimals. DBNull is treated as 0 before rounding.
                    If roundoffsalflag Then
                        ' Column 5 is rounded but never capped. Columns 6 and 7 are rounded and
                        ' then capped again, so the limit holds even when column 6 or 7 itself was
                        ' edited. For example, 160000.4 in 2016 leaves column 5 at 160000 and
                        ' columns 6 and 7 at 150000.
                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                    Else
                        ' Two-decimal rounding uses Math.Round's default midpoint-to-even rule.
                        ' For example, 1234.567 becomes 1234.57, and 0.125 becomes 0.12.
                        DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                    End If
                Else
                    ' 80C rows copy column 5 or 6 forward without any cap, leaving the total limit
                    ' to be applied elsewhere.
                    If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                    ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
                    End If
                    ' Whole-number rounding uses the same midpoint-to-even rule. For example,
                    ' 1234.5 becomes 1234 and 1235.5 becomes 1236.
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
            ' Before 2014 every row, whatever its section, copies amounts forward uncapped.
            ' Rounding does not depend on column 3 here, so it happens even when the section is
            ' empty.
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
#End Region

    ''' <summary>
    ''' Sets ThrowException to False so conversion or validation failures in the 80C grid are
    ''' swallowed instead of thrown. This covers, for example, a typed value the column cannot hold.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' One handler serves the allowances grid and both Chapter VI-A grids, so the paste rule below
    ''' is identical in all three.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVAllowances.KeyDown, DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown
        ' Marks Ctrl+V and Shift+Insert as handled so the grid does not act on either paste
        ' shortcut. All other keys, including other Ctrl combinations, pass through unchanged.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub

End Class
