' Enforces entry rules on the salary-details deduction grids. When an edit ends in
' DgvChapterVIA80C, it clears one certificate description for years before 2013. It then copies,
' caps and rounds amount columns 5, 6 and 7, using gCurrentFinyear, the section text in column 3
' and roundoffsalflag. Keyboard paste is blocked on three grids, and grid data errors are
' suppressed. A key-press handler limits text length and numeric input in whichever grid the
' string dgvedit names. Option Compare Text makes every string comparison here case-insensitive,
' so a section typed as "80c" matches "80C".
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    'Declaration

#Region "Datagrid Event Functions"
    ''' <summary>
    ''' Runs two passes in order: a description check on column 4, then an amount pass keyed on the
    ''' current cell's column name. Example: in 2016, on a row whose column 3 reads "80D", typing
    ''' 180000.456 into column 5 with roundoffsalflag off gives 150000 in columns 6 and 7, and
    ''' 180000.46 in column 5.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit

        If e.ColumnIndex = 4 Then
            With DgvChapterVIA80C
                ' The add-new row is read through TableAddNewRow instead of ChildRows(e.RowIndex),
                ' so a description typed into the new row is handled too.
                If .MasterView.TableAddNewRow.IsCurrent Then
                    If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "National saving certificate (IX issue)".ToUpper
                                'Exempt From
                                Select Case gCurrentFinyear
                                    ' Year 2012 clears the description to an empty string. Year
                                    ' 2013 or later keeps it.
                                    Case Is < 2013
                                        .MasterView.TableAddNewRow.Cells(4).Value = ""
                                End Select
                        End Select
                    End If
                Else
                    If Not .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        Select Case .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "National saving certificate (IX issue)".ToUpper
                                'Exempt From
                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                                End Select
                        End Select
                    End If
                End If
            End With
        End If

        ' The pass keys on CurrentCell rather than e.ColumnIndex. Description and section columns
        ' are excluded so the numeric conversions below never run on text.
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc", "Description"
                'Do nothing
            Case "Section"
                'Do nothing
            Case Else
                Select Case gCurrentFinyear
                    Case Is >= 2014
                        ' For 2014 onward, a row with nothing in column 3 gets no copying, capping
                        ' or rounding.
                        If DgvChapterVIA80C.CurrentRow.Cells(3).Value IsNot Nothing Then
                            ' Rows other than 80C are capped at 150000 from 2015 and at 100000 in
                            ' 2014. For example, 120000 entered in 2014 becomes 100000 in columns
                            ' 6 and 7.
                            If Not (DgvChapterVIA80C.CurrentRow.Cells(3).Value.ToString = "80C") Then
                                If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                    ' Editing column 5 pushes its capped value into both columns 6
                                    ' and 7. Editing column 6 pushes only into column 7, so column
                                    ' 7 never exceeds column 6 after these copies.
                                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(5).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                End If
                                ' Rounding runs after the copy so that the edited cell is
                                ' normalised as well. Columns 6 and 7 are capped again, so a value
                                ' typed straight into column 7 is also held to the limit.
                                If roundoffsalflag Then
                                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                Else
                                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 100000)))
                                End If
                            Else
                                ' In the 80C branch, both IIf arms give 150000, so the cap is
                                ' 150000 for every year from 2014.
                                If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                                    ' Here column 5 is rounded to two places before capping,
                                    ' unlike the non-80C copy, which uses Val on the raw value.
                                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000)))
                                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000)))
                                ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Min(Val(DgvChapterVIA80C.CurrentRow.Cells(6).Value), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000)))
                                End If
                                If roundoffsalflag Then
                                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                                    ' In this branch the cap is applied before rounding, the
                                    ' reverse of the non-80C order. Because the cap is a whole
                                    ' number, both orders give the same result.
                                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 0)
                                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 0)
                                Else
                                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 2)
                                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(Math.Min(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), Val(IIf(gCurrentFinyear >= 2015, 150000, 150000))), 2)

                                End If
                            End If
                        End If
                    ' Before 2014 there is no cap. The copies into columns 6 and 7 are always
                    ' rounded to whole numbers.
                    Case Else
                        If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                        ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                        End If
                        ' With the flag off, the copies still stay whole. For example, 1234.56
                        ' typed into column 5 in 2013 leaves column 5 at 1234.56 and puts 1235 in
                        ' columns 6 and 7.
                        If roundoffsalflag Then
                            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
                        Else
                            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
                            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
                        End If
                End Select
        End Select
    End Sub
    Private Sub DgvChapterVIA80C_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        ' Stops the grid from raising an exception when a cell value cannot be converted or
        ' committed.
        e.ThrowException = False
    End Sub

    Private Sub DgvChapterVIAOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVAllowances.KeyDown, DgvChapterVIAOthers.KeyDown, DgvChapterVIA80C.KeyDown
        ' Ctrl+V and Shift+Insert are both marked handled, so keyboard paste into DGVAllowances,
        ' DgvChapterVIAOthers and DgvChapterVIA80C is dropped. Typed input then goes only through
        ' the per-key checks below.
        If (e.Control And (e.KeyCode = Keys.V)) Or (e.Shift And (e.KeyCode = Keys.Insert)) Then
            e.Handled = True
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached with AddHandler. It relies on
    ''' the form-level string dgvedit to know which grid is being edited.
    ''' </summary>
    Private Sub txtBoxSalarydetails_KeyPress(sender As Object, e As KeyPressEventArgs)
        Try
            ' To avoid tab operation
            If e.KeyChar = ControlChars.Tab Then
                ' Tab is rejected before the grid lookup.
                e.Handled = True
                Exit Sub
            End If

            ' If dgvedit matches none of the six names, dgvedit1 remains the empty grid created
            ' here.
            Dim dgvedit1 As New RadGridView
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    dgvedit1 = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    dgvedit1 = DgvChapterVIA80C
                Case "DGVAllowances"
                    dgvedit1 = DGVAllowances
                Case "DgvLandLord"
                    dgvedit1 = DgvLandLord
                Case "DgvLender"
                    dgvedit1 = DgvLender
                Case "DgvSuperannuation"
                    dgvedit1 = DgvSuperannuation
            End Select

            Dim txt As RadTextBoxEditorElement
            ' The sender must be a RadTextBoxEditorElement. Any other sender makes DirectCast
            ' throw, and the Catch below then rejects the key.
            txt = DirectCast(sender, RadTextBoxEditorElement)
            Select Case dgvedit1.Columns(dgvedit1.CurrentCell.ColumnIndex).Name
                ' Name and PAN columns stop taking characters once the text reaches 50 characters.
                ' Backspace (character code 8) is always let through so the user can still delete.
                Case "AllDesc", "Description", "LandLordName", "LandLordPAN", "LenderName", "LenderPAN", "NameSuperannuationFund"
                    ' DGVAllowances is exempt from the text and section length limits and skips
                    ' all checks for these columns.
                    If (dgvedit1.Name = "DGVAllowances") Then
                        Exit Sub
                    End If
                    If txt.Text.Length > 49 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                Case "Section"
                    If (dgvedit1.Name = "DGVAllowances") Then
                        Exit Sub
                    End If
                    ' The section text is limited to 7 characters.
                    If txt.Text.Length > 6 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                ' ExemptSection has no length or character check.
                Case "ExemptSection"
                Case Else
                    ' Any other column is treated as an amount: once it holds 15 characters, every
                    ' key but backspace is refused. Below that length, DecimalValidsal decides
                    ' whether the key is accepted.
                    If txt.Text.Length > 14 And Not Asc(e.KeyChar) = 8 Then
                        e.Handled = True
                    Else
                        DecimalValidsal(txt, e)
                    End If
            End Select
        Catch ex As Exception
            ' Any failure rejects the key and shows the exception text in a message box titled
            ' with sProdName.
            e.Handled = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class
