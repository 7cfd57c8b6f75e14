' Handles editing in the Chapter VI-A 80C grid and shared key handling for several salary-detail
' grids on the form. After a cell edit in the 80C grid, one description is cleared for years
' before 2013. Amount columns 5, 6 and 7 are then cascaded, capped and rounded, driven by the
' shared gCurrentFinyear and roundoffsalflag values. Grid data errors are suppressed, and paste
' shortcuts are blocked on three grids. The editor key-press handler uses the shared dgvedit name
' to find the grid being edited, limits text length per column, and passes numeric keys to
' DecimalValidsal. Under Option Compare Text, every string "=" and "<>" comparison in this file
' ignores case.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs after any cell edit in the 80C grid in two independent phases: first a description
    ''' check that only applies to column 4, then a recalculation of the amount columns keyed on
    ''' whichever column holds the current cell.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        If e.ColumnIndex = 4 Then
            With DgvChapterVIA80C
                ' The pending add-new row is not part of ChildRows, so it is read and cleared
                ' through TableAddNewRow instead.
                If .MasterView.TableAddNewRow.IsCurrent = True Then
                    If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        Dim querySection As String = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                        If querySection = "National saving certificate (IX issue)".ToUpper Then
                            ' From 2013 onward the Case Else branch is empty, so the description
                            ' is kept.
                            Select Case gCurrentFinyear
                                Case Is < 2013
                                    .MasterView.TableAddNewRow.Cells(4).Value = ""
                                Case Else

                            End Select

                        End If
                    End If
                Else
                    ' Existing rows are looked up in ChildRows by the event's row index.
                    If Not .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        Dim querySection As String = .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                        If querySection = "National saving certificate (IX issue)".ToUpper Then
                            Select Case gCurrentFinyear
                                Case Is < 2013
                                    ' The column index is always 4 here, so this clears the same
                                    ' description cell as the new-row branch does.
                                    .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                                Case Else
                            End Select
                        End If
                    End If
                End If
            End With
        End If

        ' Edits to the text columns leave the amounts alone. Any other column, including columns 5
        ' to 7, triggers the recalculation below.
        Select Case Me.DgvChapterVIA80C.Columns(Me.DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc", "Description"
            Case "Section"
            Case Else
                ' Only from 2014 are the amounts capped. Earlier years fall to the branch that
                ' copies values without a cap.
                If gCurrentFinyear >= 2014 Then
                    ' If the section cell is empty, nothing is recalculated for 2014 and later.
                    If Me.DgvChapterVIA80C.CurrentRow.Cells(3).Value IsNot Nothing Then
                        ' For rows that are not 80C, the cap is 150000 from 2015 and 100000 in
                        ' 2014. For example, 120000 typed into column 5 gives columns 6 and 7 a
                        ' value of 100000 in 2014, but 120000 in 2015.
                        If Me.DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString <> "80C" Then
                            ' Values cascade forward only: editing column 5 refills 6 and 7,
                            ' editing 6 refills 7, and editing 7 gets only the rounding pass.
                            If Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))

                            ElseIf Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))

                            End If
                            ' Rounds to whole units when roundoffsalflag is set, otherwise to 2
                            ' decimals. DBNull becomes 0. Column 5 is not capped, but 6 and 7 are
                            ' capped again after rounding. For example, 1234.567 in column 5
                            ' becomes 1234.57 when the flag is off.
                            If roundoffsalflag = True Then

                                Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            Else
                                Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            End If
                        Else
                            ' For 80C rows, both branches of every IIf give 150000, so the cap is
                            ' 150000 in every year from 2014. Column 5 is rounded to 2 decimals
                            ' before it is capped into 6 and 7.
                            If Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            ElseIf Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000)))
                            End If
                            ' Here the cap is applied before rounding, the reverse of the non-80C
                            ' branch. Because the cap is a whole number, the stored result is the
                            ' same either way.
                            If roundoffsalflag = True Then
                                Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 0)
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 0)
                            Else
                                Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 2)
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 2)
                            End If
                        End If
                    End If
                Else
                    ' Before 2014, values are copied with no cap and rounded to whole units at
                    ' this step regardless of the flag. For example, 250000.4 in column 5 gives
                    ' 250000 in columns 6 and 7.
                    If Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                        Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                        Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                    ElseIf Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                        Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)
                    End If
                    ' Only columns 6 and 7 are re-rounded here, using the flag's precision. Column
                    ' 5 still keeps 2 decimals unless the flag is set.
                    If roundoffsalflag = True Then
                        Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                        Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)
                        Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0)
                    Else
                        Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
                        Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 2)
                        Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 2)
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Cancels the grid's exception for invalid cell values, so bad input does not raise an error
    ''' dialog from the grid.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Shared by three grids. Both Ctrl+V and Shift+Insert are marked handled, so the grid ignores
    ''' those paste shortcuts.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown, DGVAllowances.KeyDown
        'disallow paste
        If ((e.Control And (e.KeyCode = Keys.V)) Or (e.Shift And (e.KeyCode = Keys.Insert))) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause and must be attached to a grid's text editor. The sender is cast to
    ''' RadTextBoxEditorElement, and any failure in the cast or lookup lands in the Catch block.
    ''' </summary>
    Private Sub txtBoxSalarydetails_KeyPress(sender As Object, e As KeyPressEventArgs)
        Try
            ' Tab is swallowed before any grid lookup.
            If e.KeyChar = ChrW(Keys.Tab) Then
                e.Handled = True
                Exit Sub
            End If
            ' The dgvedit field picks the grid. If it matches no case, the freshly created empty
            ' grid is used for the column lookup below.
            Dim gridview As New RadGridView
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    gridview = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    gridview = DgvChapterVIA80C
                Case "DGVAllowances"
                    gridview = DGVAllowances
                Case "DgvLandLord"
                    gridview = DgvLandLord
                Case "DgvLender"
                    gridview = DgvLender
                Case "DgvSuperannuation"
                    gridview = DgvSuperannuation

            End Select
            Dim txtdgvsalarydetails As Telerik.WinControls.UI.RadTextBoxEditorElement
            txtdgvsalarydetails = CType(sender, RadTextBoxEditorElement)
            ' Sets a length limit by column name. Backspace (code 8) is always allowed, and only
            ' the other keys are rejected once the limit is reached.
            Select Case gridview.Columns(gridview.CurrentCell.ColumnIndex).Name
                Case "AllDesc", "Description", "LandLordName", "LandLordPAN", "LenderName", "LenderPAN", "NameSuperannuationFund"
                    If CType(gridview, Telerik.WinControls.UI.RadGridView).Name = "DGVAllowances" Then

                    Else
                        ' Rejects the key when the text already holds 50 characters: at 49 a key
                        ' is accepted, giving 50, and at 50 the next one is refused. The
                        ' allowances grid skips this limit.
                        If txtdgvsalarydetails.Text.Length > 49 And Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If
                    End If
                Case "Section"
                    If CType(gridview, Telerik.WinControls.UI.RadGridView).Name = "DGVAllowances" Then
                    Else
                        ' Section text is limited the same way, to 7 characters, except in the
                        ' allowances grid.
                        If txtdgvsalarydetails.Text.Length > 6 And Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If
                    End If
                ' ExemptSection has no length limit and no character check.
                Case "ExemptSection"
                Case Else
                    ' Numeric columns stop at 15 characters. Below that, the character is passed
                    ' to DecimalValidsal with the editor and the event arguments.
                    If txtdgvsalarydetails.Text.Length > 14 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    Else
                        DecimalValidsal(txtdgvsalarydetails, e)
                    End If


            End Select

        Catch ex As Exception
            ' On any error the key is rejected and the message is reported through ShowMessage.
            e.Handled = True
            ShowMessage(ex.Message, vbOKOnly, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class
