' Option Compare Text makes every string "=" in this file ignore case, so the section, "80C" and
' column-name checks match any casing. These handlers govern editing in the salary grids. After a
' cell edit in DgvChapterVIA80C, they clear a certificate entry for years before 2013, copy the
' edited amount from column 5 into 6 and 7 (or from 6 into 7), cap it by year and section, and
' round it according to roundoffsalflag. Paste keys are swallowed in three grids. The key-press
' handler reads the shared dgvedit string to find the grid being typed in, then limits text length
' by column name.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub DgvChapterVIA80C_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        ' Only edits to column 4 go through this check; its text is compared against the
        ' certificate name below.
        If e.ColumnIndex = 4 Then
            With Me.DgvChapterVIA80C
                ' The add-new row is not part of ChildRows, so its cell has to be read through
                ' TableAddNewRow instead of by e.RowIndex.
                If .MasterView.TableAddNewRow.IsCurrent Then
                    If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        Dim Section As String = .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                        If Section = "National saving certificate (IX issue)".ToUpper Then
                            ' From 2013 on the empty Case keeps the entry; for any earlier year
                            ' the choice is blanked out.
                            Select Case gCurrentFinyear
                                Case Is >= 2013
                                Case Else
                                    .MasterView.TableAddNewRow.Cells(4).Value = ""
                            End Select
                        End If
                    End If
                Else
                    ' An existing row is reached through ChildRows by the event's row index; a
                    ' null cell is left untouched.
                    If Not .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        Dim Section As String = .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                        If Section = "National saving certificate (IX issue)".ToUpper Then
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
        ' The current column's name decides the work. Description and section columns take no
        ' amount arithmetic; every other column falls to Case Else.
        Dim ss As String = Me.DgvChapterVIA80C.Columns(Me.DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
        Select Case ss
            Case "AllDesc", "Description"
            Case "Section"
            Case Else
                ' From 2014 on, amounts are capped; earlier years take the branch further down,
                ' which only copies and rounds.
                If gCurrentFinyear >= 2014 Then
                    ' Cells(3) holds the section code. If it is Nothing, nothing is recomputed or
                    ' rounded for 2014 and later.
                    If Not Me.DgvChapterVIA80C.CurrentRow.Cells(3).Value Is Nothing Then
                        If Me.DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString <> "80C" Then
                            ' An edit in column 5 flows into both 6 and 7, and an edit in column 6
                            ' flows into 7 only. An edit in 7 changes no other column but is still
                            ' capped and rounded below.
                            If Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                ' The cap is 150000 from 2015 and 100000 before. For example, in
                                ' 2016, entering 200000 in column 5 sets 6 and 7 to 150000; in
                                ' 2014 they become 100000.
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            ElseIf Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            End If
                            ' roundoffsalflag chooses whole numbers; otherwise two decimals are
                            ' kept. A DBNull cell counts as 0. With the flag set, 1234.567 becomes
                            ' 1235; without it, 1234.57.
                            If roundoffsalflag Then

                                Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                                ' Here rounding happens before the cap, so a rounded value above
                                ' the limit still comes out as exactly the limit.
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))

                            Else

                                Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))

                            End If


                        Else
                            ' For an 80C row, column 5 is rounded to two places before it is
                            ' capped and copied into 6 and 7.
                            If Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                            ElseIf Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                ' In this 80C branch, both arms of the IIf give 150000, so the cap
                                ' is 150000 whatever the year.
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000)))
                            End If
                            If roundoffsalflag Then

                                Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                                ' Here the cap is applied first and the result is then rounded,
                                ' the reverse of the non-80C branch.
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 0)
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 0)

                            Else

                                Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                                Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 2)
                                Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 2)

                            End If

                        End If
                    End If
                Else
                    ' Before 2014 no cap applies. Column 5 is copied into 6 and 7, or 6 into 7,
                    ' already rounded to whole numbers even when roundoffsalflag is off.
                    If Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                        Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                        Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                    ElseIf Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                        Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                    End If
                    If roundoffsalflag Then
                        Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                        Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                        Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)


                    Else
                        ' With the flag off, values are re-rounded to two places; copies made
                        ' above are already whole, so they stay whole.
                        Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                        Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
                        Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)


                    End If


                End If
        End Select

    End Sub


    ''' <summary>
    ''' Setting ThrowException to False stops a value the grid cannot parse from raising an
    ''' exception; the error is dropped without a message.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' Ctrl+V and Shift+Insert are marked handled in these three grids, so a keyboard paste never
    ''' reaches the cell.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVAllowances.KeyDown, DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' This routine has no Handles clause. It reads the sender as the cell's text editor and
    ''' dgvedit as the name of the grid being edited.
    ''' </summary>
    Private Sub txtBoxSalarydetails_KeyPress(sender As Object, e As KeyPressEventArgs)
        Try


            ' Tab keystrokes are swallowed here, so they never reach the editor text.
            If e.KeyChar = Chr(Keys.Tab) Then
                e.Handled = True
            Else
                ' If dgvedit names none of the listed grids, dgv stays this fresh grid with no
                ' current cell; any failure that causes lands in the Catch below.
                Dim dgv As New Telerik.WinControls.UI.RadGridView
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
                ' A sender that is not a RadTextBoxEditorElement fails here and also lands in the
                ' Catch, so the key is refused.
                Dim x As Telerik.WinControls.UI.RadTextBoxEditorElement = sender
                Dim xx As String = dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                ' These are the name, PAN and description text columns, which get the 50-character
                ' limit below.
                If xx = "AllDesc" Or xx = "Description" Or xx = "LandLordName" Or xx = "LandLordPAN" Or xx = "LenderName" Or xx = "LenderPAN" Or xx = "NameSuperannuationFund" Then
                    If dgv.Name = "DGVAllowances" Then
                    Else
                        ' Once the text holds 50 characters, every further key but Backspace
                        ' is refused. DGVAllowances has no limit.
                        If x.Text.Length > 49 And Asc(e.KeyChar) <> 8 Then e.Handled = True
                    End If
                ElseIf xx = "Section" Then
                    If dgv.Name = "DGVAllowances" Then
                    Else
                        ' Section text stops at 7 characters: once the length exceeds 6, any key
                        ' but Backspace (8) is refused. DGVAllowances section cells are not
                        ' limited.
                        If x.Text.Length > 6 And Asc(e.KeyChar) <> 8 Then e.Handled = True
                    End If
                ElseIf xx = "ExemptSection" Then
                Else
                    ' Amount columns stop at 15 characters. Below that, DecimalValidsal decides
                    ' whether the key is accepted.
                    If x.Text.Length > 14 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    Else
                        DecimalValidsal(x, e)
                    End If
                End If

            End If
        Catch ex As Exception
            ' On any exception the key is refused, then the exception text is shown in an error
            ' box.
            e.Handled = True

            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub


End Class
