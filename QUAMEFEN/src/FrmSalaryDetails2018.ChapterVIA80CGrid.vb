' Keeps the salary-details grids consistent while the user edits them. When an edit ends in
' DgvChapterVIA80C, the handler first blanks one certificate description for financial years
' before 2013. It then recomputes columns 6 and 7 from the amount typed in column 5 or 6, capping
' the amount by financial year and rounding it. Data errors in that grid are swallowed, and paste
' shortcuts are suppressed in three grids. A key-press handler for the cell text editor finds the
' grid named by dgvedit and limits input length per column. All handlers read the global settings
' modCommon.gCurrentFinyear and modCommon.roundoffsalflag.
Option Compare Text
Imports ValrelixDal
Imports TelerikData
Imports QUAMEFEN.modMainControlLogic
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports System.Windows.Forms
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs after any cell edit in the 80C grid. Column 4 is checked first, then the amount columns
    ''' 5 to 7 are recalculated whatever column was edited, unless the current column is a
    ''' description or section column.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        If e.ColumnIndex = 4 Then  'Changes for renaming of NSC 
            With Me.DgvChapterVIA80C
                ' The add-new row is not reached through ChildRows, so a value typed there has to
                ' be read and cleared through TableAddNewRow instead.
                If Me.DgvChapterVIA80C.MasterView.TableAddNewRow.IsCurrent = True Then
                    If Me.DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        ' Both sides are upper-cased, so the match ignores case. The empty Case
                        ' keeps the value from 2013 onward, and earlier years reset it to an empty
                        ' string.
                        Select Case Me.DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "National saving certificate (IX issue)".ToUpper
                                Select Case modCommon.gCurrentFinyear
                                    Case Is >= 2013
                                    Case Else
                                        Me.DgvChapterVIA80C.MasterView.TableAddNewRow.Cells(4).Value = ""
                                End Select
                        End Select
                    End If
                Else
                    If Me.DgvChapterVIA80C.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        Select Case Me.DgvChapterVIA80C.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "National saving certificate (IX issue)".ToUpper
                                Select Case modCommon.gCurrentFinyear
                                    Case Is >= 2013
                                    Case Else
                                        Me.DgvChapterVIA80C.ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                                End Select
                        End Select
                    End If
                End If

            End With
        End If
        ' This branches on the current cell's column name rather than on e.ColumnIndex. Edits to
        ' the text columns AllDesc, Description and Section leave the amounts alone.
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc", "Description"

            Case "Section"

            Case Else
                Select Case modCommon.gCurrentFinyear
                    Case Is >= 2014
                        ' Column 3 holds the section. When it is empty, rows in years from 2014 on
                        ' get no recalculation or rounding at all.
                        If Me.DgvChapterVIA80C.CurrentRow.Cells(3).Value IsNot Nothing Then
                            ' Option Compare Text makes this comparison case-insensitive, so "80c"
                            ' also takes the 80C branch below.
                            If Me.DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString <> "80C" Then
                                If Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                    ' Column 5 feeds both columns 6 and 7, capped by year. For
                                    ' example, 120000 typed in a non-80C row gives 100000 in 2014
                                    ' and 120000 in 2015 or later. Val reads the leading number of
                                    ' the cell text.
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 100000)))
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 100000)))

                                ElseIf Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                    ' An edit to column 6 changes only column 7, so column 6 can
                                    ' hold a value lower than column 5.
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 100000)))
                                End If
                                ' The rounding pass runs after the copy, so columns 6 and 7 are
                                ' rounded and capped again. DBNull counts as 0. With the flag off,
                                ' 1234.567 becomes 1234.57; with it on, it becomes 1235.
                                If modCommon.roundoffsalflag = True Then
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 100000)))
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0)), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 100000)))
                                Else
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 2)), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 100000)))
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 2)), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 100000)))
                                End If
                            Else
                                ' This is the 80C section branch. A column 5 edit rounds to two
                                ' decimals before capping, using 100000 before 2015 and 150000
                                ' from 2015.
                                If Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 100000)))
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 100000)))
                                ElseIf Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                    ' Both arms of the IIf give 150000, so a column 6 edit in this
                                    ' branch caps column 7 at 150000 in every year.
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 150000)))
                                End If
                                If modCommon.roundoffsalflag = True Then
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                                    ' Here the cap comes before the rounding, unlike the non-80C
                                    ' branch, and the cap is 150000 in every year.
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 150000))), 0)
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 150000))), 0)
                                Else
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 150000))), 2)
                                    Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), Val(IIf(modCommon.gCurrentFinyear >= 2015, 150000, 150000))), 2)
                                End If
                            End If
                        End If
                    ' Years before 2014 apply no cap. The edited amount is copied as a whole
                    ' number, and the flag-driven pass below then re-rounds all three amounts.
                    Case Else
                        If Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                            Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                            Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                        ElseIf Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                            Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)
                        End If
                        If modCommon.roundoffsalflag = True Then
                            Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                            Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)
                            Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0)
                        Else
                            Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
                            Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 2)
                            Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 2)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Setting ThrowException to False keeps a bad value, such as text in a numeric column, from
    ''' raising an exception out of the grid.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' This is shared by three grids. It swallows Ctrl+V and Shift+Insert, so clipboard text never
    ''' reaches their cells and skips the key-press checks below.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvChapterVIAOthers.KeyDown, DGVAllowances.KeyDown, DgvChapterVIA80C.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            'This will handle ctrl+v option in dgv
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Filters keys in the active cell editor. Because the handler is not tied to one grid, it
    ''' works out which grid is being edited from the name stored in dgvedit.
    ''' </summary>
    Private Sub txtBoxSalarydetails_KeyPress(sender As Object, e As KeyPressEventArgs)
        Try
            ' ChrW(9) is Tab. It is swallowed before any grid lookup so that it never goes into
            ' the cell text.
            If e.KeyChar = ChrW(9) Then
                e.Handled = True
                Exit Sub
            End If
            ' This empty grid is used when dgvedit matches none of the names below. In that case
            ' the column lookup fails, and the Catch block stops the key.
            Dim dgv = New RadGridView()

            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    dgv = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    dgv = DgvChapterVIA80C
                Case "DGVAllowances"
                    dgv = DGVAllowances
                Case "DgvLandLord"
                    dgv = DgvLandLord
                Case "DgvLender"
                    dgv = DgvLender
                Case "DgvSuperannuation"
                    dgv = DgvSuperannuation

            End Select

            Dim txtbox As Telerik.WinControls.UI.RadTextBoxEditorElement
            ' Text holds the editor's contents before this key is applied. So each limit below
            ' blocks the key once the text has already reached the limit, while Backspace (code 8)
            ' is still let through.
            txtbox = sender
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                Case "AllDesc", "Description", "LandLordName", "LandLordPAN", "LenderName", "LenderPAN", "NameSuperannuationFund"
                    If dgv.Name = "DGVAllowances" Then

                    Else
                        ' Name and PAN columns stop at 50 characters. At 49 characters one more
                        ' key is accepted, and at 50 it is blocked. DGVAllowances is exempt from
                        ' this limit.
                        If txtbox.Text.Length > 49 And Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If
                    End If
                Case "Section"
                    If dgv.Name = "DGVAllowances" Then

                    Else
                        ' Section text stops at 7 characters, except in DGVAllowances.
                        If txtbox.Text.Length > 6 And Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If
                    End If
                ' ExemptSection has no length limit and no character check.
                Case "ExemptSection"

                Case Else
                    ' Every other column counts as numeric: it is capped at 15 characters, and
                    ' shorter input goes to DecimalValidsal, which decides whether the key is
                    ' accepted.
                    If txtbox.Text.Length > 14 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    Else
                        DecimalValidsal(txtbox, e)
                    End If
            End Select
        Catch ex As Exception
            e.Handled = True 'set Handled to true to stop the input of any invalid char
            ' The exception text is shown to the user under the product name from
            ' modCommon.sProdName.
            ShowMessage(ex.Message, MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End Try
    End Sub
End Class
