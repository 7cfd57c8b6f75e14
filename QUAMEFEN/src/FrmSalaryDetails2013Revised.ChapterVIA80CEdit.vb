' Manages cell editing in the DgvChapterVIA80C grid and shields it, DgvChapterVIAOthers and
' DGVAllowances from data-error exceptions and paste keystrokes. When an editor opens,
' CellEditorInitialized fills the column 4 drop-down from the section in column 3 and the
' financial year in gCurrentFinyear, or aligns and preloads the text editor for other columns.
' When editing ends, CellEndEdit checks the investment type and copies amounts from column 5 to 6
' to 7. For rows outside section 80C from 2014 on, it caps those copies, then rounds all three
' amounts as roundoffsalflag directs. Option Compare Text makes every string comparison here
' case-insensitive, so "80c" matches "80C".
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub DgvChapterVIAOthers_DataError(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvChapterVIAOthers.DataError
        ' Setting ThrowException to False keeps the grid from raising the exception when a cell
        ' value fails conversion or validation, so a bad entry does not stop the form.
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Runs each time an editor opens on a DgvChapterVIA80C cell. It prepares the drop-down list of
    ''' investment types for column 4, or the text box used by every other text column.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEditorInitialized
        ' Records in the form-level field dgvedit that this grid owns the active editor, as a
        ' plain string name.
        dgvedit = "DgvChapterVIA80C"
        ' Column 4 holds the investment type and is edited through a drop-down. All other columns
        ' are handled below only when they are text box columns.
        Select Case e.ColumnIndex
            Case 4
                Dim editor As Telerik.WinControls.UI.RadDropDownListEditor = e.ActiveEditor
                If Not editor Is Nothing Then
                    If TypeOf (e.Column) Is Telerik.WinControls.UI.GridViewComboBoxColumn Then
                        Dim elem As RadDropDownListEditorElement = TryCast(editor.EditorElement, RadDropDownListEditorElement)
                        ' When the row has no section in column 3, the list holds a single blank
                        ' entry, so no investment type can be chosen yet.
                        If IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(3).Value) Or DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                            elem.DataSource = New String() {""}
                        Else
                            Dim A_Sec As String = DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                            ' The comparison ignores case because of Option Compare Text. Any
                            ' section other than the three tested leaves the DataSource as it was.
                            If A_Sec = "80C" Then
                                ' The 80C list depends on the year. From 2015 on, it has one more
                                ' entry before "Others" than the 2013 to 2014 list, which itself
                                ' has one more than the list for earlier years. For example, a
                                ' gCurrentFinyear of 2014 selects the middle list.
                                If gCurrentFinyear >= 2015 Then
                                    elem.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)",
                                "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)",
                                "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)",
                                "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Sukanya Samriddhi Account", "Others"}
                                ElseIf gCurrentFinyear >= 2013 Then
                                    elem.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)",
                                      "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)",
                                      "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)",
                                      "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Insurance on life of disable person/suffering from specified disease", "Others"}
                                Else
                                    elem.DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)",
                                    "NPF of National Housing Bank", "C/O pur./construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)",
                                    "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)",
                                    "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others"}
                                End If
                            ElseIf A_Sec = "80CCC" Then
                                ' Sections 80CCC and 80CCD(1) each offer one investment type
                                ' besides the blank entry.
                                elem.DataSource = New String() {"", "Contribution to Pension Fund"}
                            ElseIf A_Sec = "80CCD(1)" Then
                                elem.DataSource = New String() {"", "Employee's/Assessee's cont. towards NPS"}
                            End If
                        End If
                        ' The stored value is written back after the list is assigned, so the
                        ' existing choice is shown against the new DataSource.
                        If Not DgvChapterVIA80C.CurrentRow.Cells(4).Value Is Nothing Then
                            elem.Text = DgvChapterVIA80C.CurrentRow.Cells(4).Value.ToString
                        End If
                        ' Detaching before attaching leaves exactly one subscription, even when
                        ' the same editor element is set up again for a later edit. RemoveHandler
                        ' matches by target and method, so a new delegate still removes the old
                        ' one.
                        RemoveHandler elem.SelectedIndexChanged, New Telerik.WinControls.UI.Data.PositionChangedEventHandler(AddressOf Me.CmbDsc80C_SelectedIndexChanged)
                        AddHandler elem.SelectedIndexChanged, New Telerik.WinControls.UI.Data.PositionChangedEventHandler(AddressOf Me.CmbDsc80C_SelectedIndexChanged)
                    End If
                End If
            Case Else
                ' Only text box columns are prepared here. Any other editor type is left
                ' untouched.
                If Not (e.ActiveEditor Is Nothing) Then
                    If TypeOf e.Column Is GridViewTextBoxColumn Then
                        Dim txtBox As Telerik.WinControls.UI.RadTextBoxEditor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                        Dim txtSalaryDetailsElement As RadTextBoxEditorElement = TryCast(txtBox.EditorElement, RadTextBoxEditorElement)
                        Select Case e.ColumnIndex
                            ' Columns 5, 6 and 7 hold amounts and are right-aligned. Text in the
                            ' other columns is left-aligned.
                            Case 5, 6, 7
                                txtSalaryDetailsElement.TextAlign = HorizontalAlignment.Right
                            Case Else
                                txtSalaryDetailsElement.TextAlign = HorizontalAlignment.Left
                        End Select
                        ' The KeyPress handler is taken off while the editor text is loaded and
                        ' put back once at the end, so repeated edits never stack duplicate
                        ' subscriptions.
                        RemoveHandler txtSalaryDetailsElement.KeyPress, AddressOf Me.txtBoxSalarydetails_KeyPress

                        ' The add-new row is not addressed through Rows, so its pending value is
                        ' read from TableAddNewRow instead.
                        If DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent Then
                            If DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtSalaryDetailsElement.Text = DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                            End If
                        Else
                            If DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                                txtSalaryDetailsElement.Text = DgvChapterVIA80C.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                            End If
                        End If

                        AddHandler txtSalaryDetailsElement.KeyPress, AddressOf Me.txtBoxSalarydetails_KeyPress
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs after a DgvChapterVIA80C cell is committed. It checks the investment type, then fills
    ''' and rounds the amount columns 5, 6 and 7 of the current row.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        ' A "National saving certificate (IX issue)" entry is kept only when gCurrentFinyear is
        ' 2013 or later. For example, in 2012 the cell is cleared to "".
        If e.ColumnIndex = 4 Then 'INVESTMENT TYPE

            With DgvChapterVIA80C
                If .MasterView.TableAddNewRow.IsCurrent Then
                    If Not (.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing) Then
                        Dim v As String = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                        If v = "National saving certificate (IX issue)".ToUpper Then
                            Select Case gCurrentFinyear
                                ' This empty case keeps the value for 2013 and later years.
                                Case Is >= 2013
                                Case Else
                                    .MasterView.TableAddNewRow.Cells(4).Value = ""
                            End Select
                        End If
                    End If
                Else
                    ' Existing rows are read through ChildRows at e.RowIndex, while the add-new
                    ' row uses TableAddNewRow above.
                    If Not (.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing) Then
                        Dim v As String = .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                        If v = "National saving certificate (IX issue)".ToUpper Then
                            Select Case gCurrentFinyear
                                Case Is >= 2013
                                Case Else
                                    .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                            End Select
                        End If
                    End If
                End If

            End With

        End If
        ' Edits to the text columns AllDesc, Description and Section end here, so only the amount
        ' and type columns go on to the recalculation below. The column is taken from CurrentCell,
        ' not from e.
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc"
                Exit Sub
            Case "Description"
                Exit Sub
            Case "Section"
                Exit Sub
            Case Else

        End Select

        ' From 2014 on, amounts are handled by section. Earlier years use the uncapped branch
        ' further down for every section.
        If gCurrentFinyear >= 2014 Then

            ' A row whose section cell is Nothing gets no recalculation. A DBNull section turns
            ' into "" through ToString and falls into the capped Case Else.
            If Not DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                Select Case DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString
                    ' For 80C rows, an amount typed in column 5 fills columns 6 and 7, and one
                    ' typed in column 6 fills column 7. None is capped here.
                    Case "80C"
                        If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                            DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                        ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
                        End If
                        ' roundoffsalflag chooses whole numbers or two decimals, and DBNull counts
                        ' as 0. Math.Round rounds halves to even, so 1234.5 becomes 1234 and
                        ' 1234.567 becomes 1234.57.
                        If roundoffsalflag Then
                            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
                        Else
                            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
                        End If
                    ' Other sections copy amounts the same way but cap columns 6 and 7. The cap is
                    ' 150000 when gCurrentFinyear is 2015 or later, and 100000 before. For
                    ' example, 180000 entered in column 5 gives 150000 in columns 6 and 7 for
                    ' 2015, and 100000 for 2014.
                    Case Else


                        If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        End If
                        ' Column 5 is rounded but never capped, so it keeps the full amount
                        ' entered.
                        If roundoffsalflag Then
                            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                            ' The cap is applied again after rounding, so rounding can never lift
                            ' the value above it. For example, 99999.996 in 2014 rounds to 100000
                            ' and stays at the cap.
                            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        Else
                            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                        End If
                End Select
            End If

        Else

            ' Before 2014, every section copies column 5 into 6 and 7, or column 6 into 7, with no
            ' cap. Rounding follows the same roundoffsalflag rule as above.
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
    ''' Same suppression as for DgvChapterVIAOthers: a failed cell value does not raise an
    ''' exception.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' One handler serves DGVAllowances, DgvChapterVIAOthers and DgvChapterVIA80C. It swallows
    ''' Ctrl+V and Shift+Insert so the grids do not take pasted keyboard input.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVAllowances.KeyDown, DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown
        ' The = comparison binds tighter than And, so each half reads as "modifier held and key
        ' matches". Setting Handled stops the grid from processing the keystroke further.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub

End Class
