' Holds the edit and key handlers for the Chapter VI-A grids on FrmSalaryDetails. After an edit in
' DgvChapterVIA80C, the cell-end-edit handler blanks one column 4 entry for years before 2013. It
' then uses the section text in column 3, plus gCurrentFinyear, to recompute, cap or mirror
' columns 5, 6 and 7, and rounds them according to roundoffsalflag. Other handlers suppress grid
' data errors and block keyboard paste on three grids. The editor key handler uses dgvedit to pick
' a grid, limits text length per column and passes numeric input to DecimalValidsal. Option
' Compare Text makes every string Select Case here case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs in two stages. The first looks at e.ColumnIndex. The second looks at the grid's
    ''' CurrentCell column, and exactly one of the column 5, 6 or 7 blocks applies for a given edit.
    ''' Each block reads the section text in column 3, so a row with an empty section skips the
    ''' rules and is only rounded.
    ''' </summary>
    Private Sub DgvChapterVIA80C_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChapterVIA80C.CellEndEdit
        ' Column 4 check: for years before 2013 the National saving certificate (IX issue) entry
        ' is cleared to an empty string. For 2013 and later it is kept.
        If e.ColumnIndex = 4 Then
            With DgvChapterVIA80C
                ' The add-new row is not one of ChildRows, so its cell has to be read and written
                ' through TableAddNewRow. An existing row is reached by e.RowIndex.
                If .MasterView.TableAddNewRow.IsCurrent Then
                    If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        ' Both sides are upper-cased, so the match ignores case. Option Compare
                        ' Text would already make it case-insensitive.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString().ToUpper
                            Case "National saving certificate (IX issue)".ToUpper
                                Select Case gCurrentFinyear
                                    ' The rule applies only when gCurrentFinyear is below 2013.
                                    ' For 2013 and later the entry stays.
                                    Case Is < 2013
                                        .MasterView.TableAddNewRow.Cells(4).Value = ""
                                End Select
                        End Select
                    End If

                Else
                    ' e.RowIndex is used as an index into ChildRows, the rows currently shown by
                    ' the master view.
                    If Not .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        Select Case .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().ToUpper
                            Case "National saving certificate (IX issue)".ToUpper
                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                                End Select
                        End Select
                    End If
                End If
            End With
        End If


        ' Any exception in the rules or the rounding ends in the Catch, which shows the message.
        ' Cells already assigned before the exception keep their new values.
        Try
            Dim dgv As New RadGridView
            dgv = DgvChapterVIA80C
            With dgv
                ' An edit in column 5 recomputes both column 6 and column 7 from it, section by
                ' section.
                If .CurrentCell.ColumnIndex = 5 Then
                    ' If either the section or column 5 is DBNull, the handler leaves at once.
                    ' Nothing is capped or rounded in that case.
                    If IsDBNull(.CurrentRow.Cells(3).Value) Then Exit Sub
                    If IsDBNull(.CurrentRow.Cells(5).Value) Then Exit Sub
                    ' The section text must match one of the Case strings exactly, apart from
                    ' case. A section with no matching Case falls to Case Else.
                    Select Case CStr(.CurrentRow.Cells(3).Value)
                        Case "Deduction under section 80GGA"
                            Select Case gCurrentFinyear
                                ' For 80GGA before 2012, all three columns are forced to zero,
                                ' whatever was typed.
                                Case Is < 2012
                                    .CurrentRow.Cells(5).Value = 0
                                    .CurrentRow.Cells(6).Value = 0
                                    .CurrentRow.Cells(7).Value = 0
                                Case Else
                                    ' Val reads leading digits and returns 0 for non-numeric text
                                    ' instead of throwing. "abc" gives 0 in both columns, and
                                    ' "1500abc" gives 1500.
                                    If Val(.CurrentRow.Cells(5).Value) = 0 Then
                                        .CurrentRow.Cells(6).Value = 0
                                        .CurrentRow.Cells(7).Value = 0
                                    Else
                                        .CurrentRow.Cells(6).Value = Val(.CurrentRow.Cells(5).Value)
                                        .CurrentRow.Cells(7).Value = Val(.CurrentRow.Cells(5).Value)
                                    End If
                            End Select
                        Case "Deduction under section 80EE"
                            Select Case gCurrentFinyear
                                Case Is < 2013
                                    .CurrentRow.Cells(5).Value = 0
                                    .CurrentRow.Cells(6).Value = 0
                                    .CurrentRow.Cells(7).Value = 0
                                Case Else
                                    ' 80EE from 2013 is capped at 100000: 120000 gives 100000 in
                                    ' columns 6 and 7, and 80000 is copied as 80000.
                                    If Val(.CurrentRow.Cells(5).Value) > 100000 Then
                                        .CurrentRow.Cells(6).Value = 100000
                                        .CurrentRow.Cells(7).Value = 100000
                                    Else
                                        ' When column 5 holds non-numeric text, Val returns 0 and
                                        ' control reaches this line. CDbl then throws, and the
                                        ' Catch reports it.
                                        .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value)
                                        .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value)
                                    End If
                            End Select
                        Case "Deduction under section 80DDB"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                    .CurrentRow.Cells(5).Value = 0
                                    .CurrentRow.Cells(6).Value = 0
                                    .CurrentRow.Cells(7).Value = 0
                                Case Else
                                    ' 80DDB from 2012 copies column 5 with no cap. Only a zero or
                                    ' non-numeric value gives zero.
                                    If Val(.CurrentRow.Cells(5).Value) = 0 Then
                                        .CurrentRow.Cells(6).Value = 0
                                        .CurrentRow.Cells(7).Value = 0
                                    Else
                                        .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value)
                                        .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value)
                                    End If
                            End Select
                        Case "Deduction under section 80CCG"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                    .CurrentRow.Cells(5).Value = 0
                                    .CurrentRow.Cells(6).Value = 0
                                    .CurrentRow.Cells(7).Value = 0
                                Case Else
                                    ' CDbl throws on non-numeric text, so the 80CCG and 80TTA
                                    ' rules report such input through the Catch rather than
                                    ' treating it as zero.
                                    If CDbl(.CurrentRow.Cells(5).Value) > 50000 Then
                                        .CurrentRow.Cells(6).Value = 25000
                                        .CurrentRow.Cells(7).Value = 25000
                                    Else
                                        ' Below the cap the deduction is half the amount entered;
                                        ' above 50000 both columns take the flat 25000. Example:
                                        ' 20000 gives 10000, 60000 gives 25000.
                                        .CurrentRow.Cells(6).Value = CDbl(.CurrentRow.Cells(5).Value) / 2
                                        .CurrentRow.Cells(7).Value = CDbl(.CurrentRow.Cells(5).Value) / 2
                                    End If
                            End Select
                        Case "Deduction under section 80TTA"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                    .CurrentRow.Cells(5).Value = 0
                                    .CurrentRow.Cells(6).Value = 0
                                    .CurrentRow.Cells(7).Value = 0
                                Case Else
                                    ' 80TTA from 2012 is capped at 10000: 15000 gives 10000, and
                                    ' 7000 is copied unchanged.
                                    If CDbl(.CurrentRow.Cells(5).Value) > 10000 Then
                                        .CurrentRow.Cells(6).Value = 10000
                                        .CurrentRow.Cells(7).Value = 10000
                                    Else
                                        ' The raw cell value is copied without conversion. The
                                        ' rounding step further down turns it into a number
                                        ' through CDbl.
                                        .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                        .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                    End If
                            End Select
                        Case "Deduction under section 80CCF"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                    ' 80CCF runs the other way round from the other year-gated
                                    ' sections. Before 2012 it is capped at 20000, so 25000 gives
                                    ' 20000. From 2012 columns 6 and 7 are zero while column 5
                                    ' keeps the typed value.
                                    If CDbl(.CurrentRow.Cells(5).Value) > 20000 Then
                                        .CurrentRow.Cells(6).Value = 20000
                                        .CurrentRow.Cells(7).Value = 20000
                                    Else
                                        .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                        .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                                    End If
                                Case Else
                                    .CurrentRow.Cells(6).Value = 0
                                    .CurrentRow.Cells(7).Value = 0
                            End Select
                        Case "Deduction under section 80D"
                            ' 80D has no year check: the 40000 cap applies to every year, so 55000
                            ' gives 40000 and 30000 gives 30000.
                            If CDbl(.CurrentRow.Cells(5).Value) > 40000 Then
                                .CurrentRow.Cells(6).Value = 40000
                                .CurrentRow.Cells(7).Value = 40000
                            Else
                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                            End If

                        ' 80DD and 80U share a 100000 cap, and 80GG uses 24000. These apply in
                        ' every year, as with 80D.
                        Case "Deduction under section 80DD"
                            If CDbl(.CurrentRow.Cells(5).Value) > 100000 Then
                                .CurrentRow.Cells(6).Value = 100000
                                .CurrentRow.Cells(7).Value = 100000
                            Else
                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                            End If

                        Case "Deduction under section 80GG"
                            If CDbl(.CurrentRow.Cells(5).Value) > 24000 Then
                                .CurrentRow.Cells(6).Value = 24000
                                .CurrentRow.Cells(7).Value = 24000
                            Else
                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                            End If

                        Case "Deduction under section 80U"
                            If CDbl(.CurrentRow.Cells(5).Value) > 100000 Then
                                .CurrentRow.Cells(6).Value = 100000
                                .CurrentRow.Cells(7).Value = 100000
                            Else
                                .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                                .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                            End If

                        ' Any other section copies column 5 into columns 6 and 7 unchanged, with
                        ' no cap.
                        Case Else
                            .CurrentRow.Cells(6).Value = .CurrentRow.Cells(5).Value
                            .CurrentRow.Cells(7).Value = .CurrentRow.Cells(5).Value
                    End Select
                End If
                If .CurrentCell.ColumnIndex = 6 Then
                    If IsDBNull(.CurrentRow.Cells(6).Value) Then Exit Sub
                    If IsDBNull(.CurrentRow.Cells(3).Value) Then Exit Sub
                    Select Case CStr(.CurrentRow.Cells(3).Value)

                        Case "Deduction under section 80GGA"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                    .CurrentRow.Cells(5).Value = 0
                                    .CurrentRow.Cells(6).Value = 0
                                    .CurrentRow.Cells(7).Value = 0
                                Case Else
                                    ' For 80GGA, what was typed in column 6 is replaced by column
                                    ' 5's value. With column 5 at 3000, typing 5000 in column 6
                                    ' gives 3000.
                                    If Val(.CurrentRow.Cells(5).Value) = 0 Then
                                        .CurrentRow.Cells(6).Value = 0
                                    Else
                                        .CurrentRow.Cells(6).Value = Val(.CurrentRow.Cells(5).Value)
                                    End If
                            End Select
                        Case "Deduction under section 80EE"
                            Select Case gCurrentFinyear
                                Case Is < 2013
                                Case Else
                                    If Val(.CurrentRow.Cells(6).Value) > 100000 Then
                                        .CurrentRow.Cells(6).Value = 100000
                                    End If
                            End Select
                        Case "Deduction under section 80DDB"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                Case Else
                                    ' Setting 0 when Val is 0 turns non-numeric text into 0. Any
                                    ' non-zero value is left uncapped.
                                    If Val(.CurrentRow.Cells(6).Value) = 0 Then
                                        .CurrentRow.Cells(6).Value = 0
                                    End If
                            End Select
                        Case "Deduction under section 80CCG"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                Case Else
                                    ' The cap here is the flat 25000, not the column 5 halving
                                    ' rule. Typing 30000 gives 25000, while typing 20000 stays
                                    ' 20000 even if column 5 is 10000.
                                    If CDbl(.CurrentRow.Cells(6).Value) > 25000 Then
                                        .CurrentRow.Cells(6).Value = 25000
                                    End If
                            End Select
                        Case "Deduction under section 80TTA"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                Case Else
                                    If CDbl(.CurrentRow.Cells(6).Value) > 10000 Then
                                        .CurrentRow.Cells(6).Value = 10000
                                    End If
                            End Select
                        Case "Deduction under section 80CCF"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                    If CDbl(.CurrentRow.Cells(6).Value) > 20000 Then
                                        .CurrentRow.Cells(6).Value = 20000
                                    End If
                                Case Else
                                    ' For 80CCF from 2012, any non-zero entry in column 6 is reset
                                    ' to 0.
                                    If Not Val(.CurrentRow.Cells(6).Value) = 0 Then
                                        .CurrentRow.Cells(6).Value = 0
                                    End If
                            End Select
                        Case "Deduction under section 80D"
                            ' CDbl throws on non-numeric text here, and the Catch reports it. For
                            ' the Val-based sections, such text reads as zero instead.
                            If CDbl(.CurrentRow.Cells(6).Value) > 40000 Then
                                .CurrentRow.Cells(6).Value = 40000
                            End If
                        Case "Deduction under section 80DD"
                            If CDbl(.CurrentRow.Cells(6).Value) > 100000 Then
                                .CurrentRow.Cells(6).Value = 100000
                            End If
                        Case "Deduction under section 80GG"
                            If CDbl(.CurrentRow.Cells(6).Value) > 24000 Then
                                .CurrentRow.Cells(6).Value = 24000
                            End If
                        Case "Deduction under section 80U"
                            If CDbl(.CurrentRow.Cells(6).Value) > 100000 Then
                                .CurrentRow.Cells(6).Value = 100000
                            End If
                    End Select
                    ' Column 7 mirrors the capped column 6 for every section, including sections
                    ' with no Case above.
                    .CurrentRow.Cells(7).Value = .CurrentRow.Cells(6).Value
                End If
                ' An edit in column 7 caps only column 7 and never writes column 6. With 80D,
                ' typing 50000 in column 7 gives 40000 while column 6 keeps its value.
                If .CurrentCell.ColumnIndex = 7 Then
                    If IsDBNull(.CurrentRow.Cells(3).Value) Then Exit Sub
                    If IsDBNull(.CurrentRow.Cells(7).Value) Then Exit Sub
                    Select Case CStr(.CurrentRow.Cells(3).Value)

                        Case "Deduction under section 80GGA"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                    .CurrentRow.Cells(5).Value = 0
                                    .CurrentRow.Cells(6).Value = 0
                                    .CurrentRow.Cells(7).Value = 0
                                Case Else
                                    ' For 80GGA, column 7 is reset from column 5, as column 6 is
                                    ' on a column 6 edit.
                                    If Val(.CurrentRow.Cells(5).Value) = 0 Then
                                        .CurrentRow.Cells(7).Value = 0
                                    Else
                                        .CurrentRow.Cells(7).Value = Val(.CurrentRow.Cells(5).Value)
                                    End If
                            End Select
                        Case "Deduction under section 80EE"
                            Select Case gCurrentFinyear
                                Case Is < 2013
                                Case Else
                                    If Val(.CurrentRow.Cells(7).Value) > 100000 Then
                                        .CurrentRow.Cells(7).Value = 100000
                                    End If
                            End Select
                        Case "Deduction under section 80DDB"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                Case Else
                                    ' Only zero or non-numeric text is touched, becoming 0. Other
                                    ' 80DDB values stay as typed.
                                    If Val(.CurrentRow.Cells(7).Value) = 0 Then
                                        .CurrentRow.Cells(7).Value = 0
                                    End If
                            End Select
                        Case "Deduction under section 80CCG"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                Case Else
                                    If CDbl(.CurrentRow.Cells(7).Value) > 25000 Then
                                        .CurrentRow.Cells(7).Value = 25000
                                    End If
                            End Select
                        Case "Deduction under section 80TTA"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                Case Else
                                    If CDbl(.CurrentRow.Cells(7).Value) > 10000 Then
                                        .CurrentRow.Cells(7).Value = 10000
                                    End If
                            End Select
                        Case "Deduction under section 80CCF"
                            Select Case gCurrentFinyear
                                Case Is < 2012
                                    If CDbl(.CurrentRow.Cells(7).Value) > 20000 Then
                                        .CurrentRow.Cells(7).Value = 20000
                                    End If
                                Case Else
                                    ' For 80CCF from 2012, column 7 is forced to 0. Before 2012 it
                                    ' is capped at 20000, matching the column 5 and column 6
                                    ' rules.
                                    If Not Val(.CurrentRow.Cells(7).Value) = 0 Then
                                        .CurrentRow.Cells(7).Value = 0
                                    End If
                            End Select
                        Case "Deduction under section 80D"
                            If CDbl(.CurrentRow.Cells(7).Value) > 40000 Then
                                .CurrentRow.Cells(7).Value = 40000
                            End If
                        Case "Deduction under section 80DD"
                            If CDbl(.CurrentRow.Cells(7).Value) > 100000 Then
                                .CurrentRow.Cells(7).Value = 100000
                            End If
                        Case "Deduction under section 80GG"
                            If CDbl(.CurrentRow.Cells(7).Value) > 24000 Then
                                .CurrentRow.Cells(7).Value = 24000
                            End If
                        Case "Deduction under section 80U"
                            If CDbl(.CurrentRow.Cells(7).Value) > 100000 Then
                                .CurrentRow.Cells(7).Value = 100000
                            End If
                    End Select
                End If


                ' This runs after every edit of columns 5 to 7, so values are rounded after
                ' clamping. Math.Round rounds halves to the even neighbour: 2.5 gives 2, 3.5 gives
                ' 4, and 10.125 at two places gives 10.12. A DBNull cell is left as it is;
                ' CDbl throws on non-numeric text, which ends in the Catch.
                If roundoffsalflag = True Then
                    If Not IsDBNull(.CurrentRow.Cells(5).Value) Then .CurrentRow.Cells(5).Value = Math.Round(CDbl(.CurrentRow.Cells(5).Value), 0)
                    If Not IsDBNull(.CurrentRow.Cells(6).Value) Then .CurrentRow.Cells(6).Value = Math.Round(CDbl(.CurrentRow.Cells(6).Value), 0)
                    If Not IsDBNull(.CurrentRow.Cells(7).Value) Then .CurrentRow.Cells(7).Value = Math.Round(CDbl(.CurrentRow.Cells(7).Value), 0)
                Else
                    If Not IsDBNull(.CurrentRow.Cells(5).Value) Then .CurrentRow.Cells(5).Value = Math.Round(CDbl(.CurrentRow.Cells(5).Value), 2)
                    If Not IsDBNull(.CurrentRow.Cells(6).Value) Then .CurrentRow.Cells(6).Value = Math.Round(CDbl(.CurrentRow.Cells(6).Value), 2)
                    If Not IsDBNull(.CurrentRow.Cells(7).Value) Then .CurrentRow.Cells(7).Value = Math.Round(CDbl(.CurrentRow.Cells(7).Value), 2)
                End If
            End With
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Setting ThrowException to False stops the grid from raising its data errors, such as a
    ''' failed value conversion on commit. The error is dropped without a message.
    ''' </summary>
    Private Sub DgvChapterVIA80C_DataError(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvChapterVIA80C.DataError
        e.ThrowException = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Shared by the three grids. Keyboard paste is refused, and every other key passes through
    ''' untouched.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgvChapterVIAOthers.KeyDown, DGVAllowances.KeyDown, DgvChapterVIA80C.KeyDown
        ' In VB, = binds tighter than And, so each test pairs a modifier flag with a key
        ' comparison. Either Ctrl+V or Shift+Insert sets Handled and swallows the key.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Filters keys typed into the grid's text editor. The length limit depends on the current
    ''' column's Name, and numeric columns are also checked by DecimalValidsal.
    ''' </summary>
    Private Sub txtBoxSalarydetails_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim vdgv As New RadGridView

            ' dgvedit names the grid being edited. If it matches none of the three names, vdgv
            ' stays the newly created grid, not any grid on the form.
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    vdgv = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    vdgv = DgvChapterVIA80C
                Case "DGVAllowances"
                    vdgv = DGVAllowances
            End Select


            ' The sender must be a RadTextBoxEditorElement. Any other sender makes CType throw,
            ' and the Catch then swallows the key.
            Dim numcurctrl = CType(sender, RadTextBoxEditorElement)
            Dim CurCellColumnNAme As String
            With vdgv
                ' The column Name, not its header text, picks the limit below.
                CurCellColumnNAme = .Columns(.CurrentCell.ColumnIndex).Name
            End With
            Select Case CurCellColumnNAme
                Case "AllDesc", "Description"
                    ' Description text is held to 50 characters: once 50 are present, further keys
                    ' but backspace are refused.
                    If numcurctrl.Text.Length > 49 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                Case "Section"
                    ' Section text holds at most 7 characters. At 7, any further key except
                    ' backspace (character code 8) is refused.
                    If numcurctrl.Text.Length > 6 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                Case Else
                    ' Other columns hold at most 15 characters. The check counts the editor's
                    ' whole text, so at 15 characters typing over a selection is refused too.
                    ' Backspace is allowed and goes on to DecimalValidsal.
                    If numcurctrl.Text.Length > 14 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                        Exit Sub
                    Else
                        ' Below the limit, DecimalValidsal receives the editor and the event
                        ' arguments and decides whether the key is accepted.
                        DecimalValidsal(numcurctrl, e)
                    End If
            End Select
        Catch ex As Exception
            ' On any error the key is swallowed before the message is shown, so the editor text
            ' stays as it was.
            e.Handled = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End Try
    End Sub

End Class
