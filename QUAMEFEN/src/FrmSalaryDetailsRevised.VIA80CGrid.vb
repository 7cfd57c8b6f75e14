' Event handlers for the deduction grids on the salary form, mostly DgvChapterVIA80C. When a cell
' editor opens, column 4 gets a dropdown list chosen by the section in column 3, while other text
' columns get alignment and the shared KeyPress filter. That filter finds the editing grid through
' the shared dgvedit string, caps text length by column name and hands amount keys to
' DecimalValidsal. When an edit ends, amounts in columns 5 to 7 are copied rightward and rounded
' to whole numbers or two decimals depending on roundoffsalflag. Option Compare Text makes the
' string Select Case matches below case-insensitive.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer.CommonClass
Imports Telerik.WinControls.UI.Docking
Partial Public Class FrmSalaryDetailsRevised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Setting ThrowException to False stops the grid from raising an exception when a cell value
    ''' cannot be stored.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvChapterVIAOthers.DataError
        e.ThrowException = False
    End Sub
    Private Sub DgvChapterVIA80C_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' txtBoxSalarydetails_KeyPress reads this string to decide which grid's current cell it is
        ' filtering, so it must be set before the KeyPress handler is attached below.
        dgvedit = "DgvChapterVIA80C"
        Dim colclick As Integer = e.ColumnIndex
        ' Column 4 holds the description dropdown, and its choices depend on the section text in
        ' column 3.
        If (colclick = 4) Then
            Dim radDropDown As RadDropDownListEditor = CType(e.ActiveEditor, RadDropDownListEditor)
            If radDropDown IsNot Nothing Then
                If TypeOf e.Column Is GridViewComboBoxColumn Then
                    Dim editor As RadDropDownListEditorElement = TryCast(radDropDown.EditorElement, RadDropDownListEditorElement)
                    ' An empty or DBNull section leaves only a blank choice in the dropdown.
                    If IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                        editor.DataSource = New String() {""}
                    Else
                        ' Because of Option Compare Text, "80c" matches "80C" here. A section
                        ' other than these three leaves the editor's DataSource unchanged.
                        Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                            Case "80C"
                                ' The two lists are the same except that the list for 2013 and
                                ' later adds the insurance entry for a disabled person just before
                                ' "Others".
                                If gCurrentFinyear >= 2013 Then
                                    editor.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Others"}
                                Else
                                    editor.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others"}
                                End If

                            Case "80CCC"
                                editor.DataSource = New String() {"", "Contribution to Pension Fund"}


                            Case "80CCD(1)"
                                editor.DataSource = New String() {"", "Employee's/Assessee's cont. towards NPS"}

                        End Select
                    End If
                    ' Writing the cell's stored value back into the editor after DataSource is
                    ' replaced keeps the existing choice visible when editing starts.
                    If Not DgvChapterVIA80C.CurrentRow.Cells(4).Value Is Nothing Then
                        editor.Text = DgvChapterVIA80C.CurrentRow.Cells(4).Value.ToString
                    End If
                    ' RemoveHandler does nothing if the handler is not attached, so removing
                    ' before adding keeps exactly one subscription even when the same editor
                    ' element is initialized again.
                    RemoveHandler editor.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged 'Attach Selected_Index_Change Event
                    AddHandler editor.SelectedIndexChanged, AddressOf CmbDsc80C_SelectedIndexChanged
                End If
            End If
        Else
            ' All columns other than 4 use text editors. They get alignment, the current value and
            ' the keystroke filter.
            If e.ActiveEditor IsNot Nothing Then
                If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                    Dim txt As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                    Dim editor As RadTextBoxEditorElement = TryCast(txt.EditorElement, RadTextBoxEditorElement)

                    Dim colNum As Integer = e.ColumnIndex
                    Select Case colNum
                        ' Columns 5, 6 and 7 are the amount columns that CellEndEdit copies and
                        ' rounds, so they are right aligned.
                        Case 5, 6, 7
                            editor.TextAlign = HorizontalAlignment.Right
                        Case Else
                            editor.TextAlign = HorizontalAlignment.Left
                    End Select
                    ' This follows the same detach-then-attach pattern as the dropdown, so
                    ' repeated edits do not stack KeyPress handlers.
                    RemoveHandler editor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                    ' The new-row placeholder is read through TableAddNewRow. Existing rows are
                    ' read by e.RowIndex from Rows. The editor is then preloaded with the cell's
                    ' text.
                    If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent Then
                        If Not DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                            editor.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                        End If
                    Else
                        If Not DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                            editor.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                        End If
                    End If
                    AddHandler editor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                End If
            End If
        End If


    End Sub
    Private Sub DgvChapterVIA80C_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        ' For column 4, choosing "National saving certificate (IX issue)" is kept only when
        ' gCurrentFinyear is 2013 or later. For an earlier year the cell is blanked. Both sides
        ' are uppercased before comparing.
        If e.ColumnIndex = 4 Then
            With DgvChapterVIA80C
                If (.MasterView.TableAddNewRow.IsCurrent) Then
                    If .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        Dim val As String = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                        Select Case val
                            Case "National saving certificate (IX issue)".ToUpper
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                    Case Else
                                        .MasterView.TableAddNewRow.Cells(4).Value = ""
                                End Select
                        End Select
                    End If
                Else
                    ' Existing rows are read and cleared through ChildRows at e.RowIndex, while
                    ' the add-new row is handled separately above.
                    If .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        Dim val As String = .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                        Select Case val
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

        ' The column is taken from CurrentCell rather than e.ColumnIndex. Description and section
        ' columns hold text, so they skip the amount copying and rounding.
        Dim col_name As String = DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
        Select Case col_name
            Case "AllDesc", "Description"
                Exit Sub
            Case "Section"  'Do not Change any Amount Formula
                Exit Sub
            Case Else
                ' Amounts cascade rightward: editing column 5 copies its value into 6 and 7,
                ' editing 6 copies into 7, and editing 7 touches nothing else. For example,
                ' 1500.456 typed in column 5 fills all three cells, which then round to 1500.46,
                ' or to 1500 when roundoffsalflag is set.
                If (DgvChapterVIA80C.CurrentCell).ColumnIndex = 5 Then
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                ElseIf (DgvChapterVIA80C.CurrentCell).ColumnIndex = 6 Then
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value

                End If
                ' DBNull is turned into 0 before CDbl. Math.Round uses banker's rounding by
                ' default, so 2.5 becomes 2 and 3.5 becomes 4 when rounding to whole numbers.
                If roundoffsalflag = True Then
                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
                Else
                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' This suppresses grid data errors for the 80C grid in the same way as for
    ''' DgvChapterVIAOthers.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' One handler serves all three grids. Ctrl+V and Shift+Insert are marked handled so pasted
    ''' text cannot get past the per-keystroke length and decimal checks in
    ''' txtBoxSalarydetails_KeyPress.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGVAllowances.KeyDown, DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown
        'Disable Cntrl+V Key And Shift + Insert
        If ((e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert)) = True Then e.Handled = True
    End Sub
    Private Sub txtBoxSalarydetails_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            ' If dgvedit matches none of the names, dgr stays a new grid with no current cell. The
            ' column lookup below then throws, and the catch rejects the key.
            Dim dgr As New RadGridView
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    dgr = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    dgr = DgvChapterVIA80C
                Case "DGVAllowances"
                    dgr = DGVAllowances
            End Select
            ' The sender is the text editor element this handler was attached to in
            ' CellEditorInitialized.
            Dim txtBoxSalarydetails As RadTextBoxEditorElement = sender
            Dim col_name As String = dgr.Columns(dgr.CurrentCell.ColumnIndex).Name
            ' Length limits apply to the text before the new key, and Asc 8 (backspace) is always
            ' allowed. A description stops accepting characters at 50, a section at 7, and an
            ' amount at 15.
            Select Case col_name
                Case "AllDesc", "Description"
                    If (txtBoxSalarydetails.Text.Length > 49) And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                    Exit Sub
                Case "Section"
                    If (txtBoxSalarydetails.Text.Length > 6) And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                    Exit Sub
                Case Else
                    If txtBoxSalarydetails.Text.Length > 14 And Not Asc(e.KeyChar) = 8 Then
                        e.Handled = True
                        Exit Sub
                    Else
                        ' Amount keys within the length limit are passed to DecimalValidsal
                        ' together with the editor, which makes the final decision on accepting
                        ' the character.
                        DecimalValidsal(txtBoxSalarydetails, e)
                    End If
            End Select
        Catch ex As Exception
            ' Any failure rejects the keystroke and shows the exception message in an error box.
            e.Handled = True
            ShowMessage(ex.Message, Windows.Forms.MessageBoxButtons.OK, sProdName, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' This repeats the copy-and-round logic of CellEndEdit for columns 5 to 7 without the column-4
    ''' year check. Having no Handles clause, it runs only where it is attached with AddHandler.
    ''' </summary>
    Private Sub txtBox80Cdetails_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim col_name As String = DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
        Select Case col_name
            Case "AllDesc", "Description"
                Exit Sub
            Case "Section"  'Do not Change any Amount Formula
                Exit Sub
            Case Else
                ' As in CellEndEdit, a value in column 5 fills 6 and 7, and a value in column 6
                ' fills 7.
                If (DgvChapterVIA80C.CurrentCell).ColumnIndex = 5 Then
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                ElseIf (DgvChapterVIA80C.CurrentCell).ColumnIndex = 6 Then
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value

                End If
                ' All three amounts are rounded again even if only one changed, with DBNull
                ' treated as 0.
                If roundoffsalflag = True Then
                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
                Else
                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
                End If
        End Select

    End Sub
End Class
