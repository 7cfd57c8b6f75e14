' Handles editing and keys for the Chapter VI-A grids of the salary form. After a cell edit in
' DgvChapterVIA80C, a description in column 4 may be cleared for years before 2013. The amounts in
' columns 5 to 7 are then copied forward, capped and rounded, depending on gCurrentFinyear, the
' row's section in column 3 and roundoffsalflag. Grid data errors are swallowed and paste
' keystrokes are blocked on three grids. A shared KeyPress handler limits typing in grid text
' editors by column name, picking the grid from the dgvedit string. With Option Compare Text,
' string comparisons with = and Select Case here ignore case.
Option Compare Text

Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs after a cell edit ends. The column-4 check uses the event's column index, while the
    ''' amount logic below uses the current cell's column. Edits to description or section columns
    ''' stop after the first part.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        If e.ColumnIndex = 4 Then
            With DgvChapterVIA80C
                ' The add-new row is read through TableAddNewRow; other rows are read through
                ' ChildRows at e.RowIndex.
                If .MasterView.TableAddNewRow.IsCurrent Then
                    Dim AllDesc As String
                    If (.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing) Then
                        AllDesc = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                        Dim InputDesc As String
                        InputDesc = "National saving certificate (IX issue)".ToUpper
                        ' The match ignores case. For gCurrentFinyear below 2013, for example
                        ' 2012, the matched description is blanked, so that choice can't be kept
                        ' for those years; from 2013 on it stays.
                        If AllDesc = InputDesc Then
                            Select Case gCurrentFinyear
                                Case Is < 2013
                                    .MasterView.TableAddNewRow.Cells(4).Value = ""
                                Case Else
                            End Select
                        End If
                    End If
                Else
                    If (.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing) Then
                        Dim AllDesc As String = .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                        Dim InputDesc As String
                        InputDesc = "National saving certificate (IX issue)".ToUpper
                        If AllDesc = InputDesc Then
                            Select Case gCurrentFinyear
                                Case Is < 2013
                                    .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                                Case Else
                            End Select
                        End If
                    End If
                End If
            End With
        End If
        ' Dispatches on the name of the column that now holds focus; description and section
        ' columns need no amount recalculation.
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc", "Description"
                Return
            Case "Section"
                Return
            Case Else
                ' Column 5 feeds columns 6 and 7, and column 6 feeds column 7. An edit to column 7
                ' only triggers the rounding pass.
                If gCurrentFinyear >= 2014 Then
                    ' From 2014 the section text in column 3 picks the cap; if that cell holds
                    ' Nothing, no amount is changed.
                    If DgvChapterVIA80C.CurrentRow.Cells(3).Value IsNot Nothing Then
                        ' Rows whose section is not 80C (case ignored) get a cap of 100000 for
                        ' 2014 and 150000 from 2015. For example, in 2014, setting column 5 to
                        ' 120000.456 gives 100000 in columns 6 and 7. With roundoffsalflag False,
                        ' column 5 then becomes 120000.46.
                        If DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString <> "80C" Then
                            If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                ' Editing column 6 recomputes only column 7; column 5 keeps its
                                ' value.
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            End If
                            ' This rounding pass covers all three amounts: whole numbers when
                            ' roundoffsalflag is set, two decimals otherwise, with DBNull counted
                            ' as 0. Columns 6 and 7 are rounded and then capped again, so a typed
                            ' value above the cap is also pulled down.
                            If roundoffsalflag = True Then
                                DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            Else
                                DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            End If
                        Else
                            ' For 80C rows both IIf branches give 150000, so the cap is 150000 in
                            ' every year from 2014. Column 5 is rounded to two places before
                            ' capping, so 160000.555 gives 150000 in columns 6 and 7.
                            If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000)))
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000)))
                            ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000)))
                            End If
                            If roundoffsalflag = True Then
                                DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                                ' Here the cap is applied before rounding, the reverse of the
                                ' other branch. Because the cap is a whole number, rounding cannot
                                ' carry a capped value past it, so the order gives the same
                                ' result.
                                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 0)
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 0)
                            Else
                                DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                                DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 2)
                                DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 2)
                            End If
                        End If
                    End If
                Else 'Ayear < 2014
                    ' Before 2014 no cap applies. Columns 6 and 7 copy column 5, or column 7
                    ' copies column 6, rounded to whole numbers whatever roundoffsalflag is;
                    ' 1234.56 in column 5 gives 1235 in both.
                    If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                        DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                    ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                        DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                    End If
                    ' All three amounts are then rounded again. A whole number just derived above
                    ' stays unchanged under two-decimal rounding.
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
    ''' Setting ThrowException to False stops a badly typed grid value from raising an exception, so
    ''' the data error is dropped silently.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Shared by three grids. And binds tighter than Or, so the test reads (Ctrl and V) or (Shift
    ''' and Insert). Marking these keys handled blocks the keyboard paste shortcuts.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGVAllowances.KeyDown, DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown
        If e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' KeyPress handler for grid text editors; the sender must be a RadTextBoxEditorElement. The
    ''' grid is picked from the dgvedit string, and each limit is checked on the text before the new
    ''' key is added.
    ''' </summary>
    Private Sub txtBoxSalarydetails_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            ' Tab is swallowed here and never reaches the editor.
            If e.KeyChar = Chr(Keys.Tab) Then
                e.Handled = True
                Return
            End If
            ' If dgvedit names none of the six grids, DGV stays this new, empty grid and the
            ' column lookup runs against it; any exception raised lands in the Catch.
            Dim DGV As New Telerik.WinControls.UI.RadGridView
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    DGV = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    DGV = DgvChapterVIA80C
                Case "DGVAllowances"
                    DGV = DGVAllowances
                Case "DgvLandLord"
                    DGV = DgvLandLord
                Case "DgvLender"
                    DGV = DgvLender
                Case "DgvSuperannuation"
                    DGV = DgvSuperannuation
            End Select
            With (CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement))
                Select Case DGV.Columns(DGV.CurrentCell.ColumnIndex).Name
                    Case "AllDesc", "Description", "LandLordName", "LandLordPAN", "LenderName", "LenderPAN", "NameSuperannuationFund"
                        ' Limit checks run before the key is added, so text fields stop at 50
                        ' characters; backspace (character 8) still passes.
                        If .Text.Length > 49 And Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If
                    Case "Section"
                        ' A length over 6 blocks further keys, so section text stops at 7
                        ' characters.
                        If .Text.Length > 6 And Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If
                    Case Else
                        ' Other columns stop at 15 characters. Shorter text, or a backspace at
                        ' that length, is passed to DecimalValidsal with the same event args, and
                        ' that call may also mark the key handled.
                        If .Text.Length > 14 And Asc(e.KeyChar) <> 8 Then
                            e.Handled = True : Return
                        Else
                            DecimalValidsal(CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement), e)
                        End If
                End Select
            End With
        Catch ex As Exception
            ' On any error the key is dropped and the exception's message is shown through
            ' ShowMessage.
            e.Handled = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

End Class
