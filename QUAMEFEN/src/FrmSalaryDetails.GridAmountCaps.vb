' Caps and rounds the amounts in a deduction or allowance grid row as the user edits them, and
' gives each allowance row an id. When an editor opens in the allowances grid, the form records
' that grid's name in the shared field dgvedit, aligns the editor text and attaches the KeyPress
' handler. When the editor text box is left, the Leave handler uses dgvedit to pick one of three
' grids. It then caps columns 5 to 7 of the current row by the description in column 3 and by
' gCurrentFinyear, and rounds them by roundoffsalflag. Option Compare Text makes every string
' Select Case in this file case-insensitive, so "deduction under section 80d" matches the same
' branch as the mixed-case text.
Option Compare Text
Partial Public Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm
#Region "Textbox Settings"
    ''' <summary>
    ''' Works on the row under the grid's current cell, not on the text box value itself. The text
    ''' box only supplies the sender cast. Only the column index picks which of the three numeric
    ''' blocks runs. Because the grid is found through dgvedit, an editor must have been initialized
    ''' on that grid first, as DGVAllowances_CellEditorInitialized does for the allowances grid.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The grid starts as a new, empty instance. If dgvedit holds none of the three names
            ' below, that empty grid stays in use, and the lookups that follow run against it.
            Dim DgvCurrentView As New Telerik.WinControls.UI.RadGridView
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    DgvCurrentView = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    DgvCurrentView = DgvChapterVIA80C
                Case "DGVAllowances"
                    DgvCurrentView = DGVAllowances
            End Select
            Dim txt As Telerik.WinControls.UI.RadTextBoxEditorElement
            txt = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
            ' The name of the current cell's column chooses the path. AllDesc, Description and
            ' Section are text columns with no capping. Exit Select there leaves this outer
            ' Select, which is where a short text would also end up, so both lengths go on to the
            ' rounding step.
            Select Case DgvCurrentView.Columns(CType(DgvCurrentView.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex).Name
                Case "AllDesc", "Description"
                    If txt.Text.Length > 49 Then
                        Exit Select
                    End If
                Case "Section"
                    If txt.Text.Length > 6 Then
                        Exit Select
                    End If
                ' Any other column name comes here. Only indexes 5, 6 and 7 are acted on, and at
                ' most one of the three index checks below can match for a given cell.
                Case Else
                    ' Editing column 5 recomputes both columns 6 and 7 from it. A DBNull
                    ' description or amount ends the handler at once, skipping the rounding step
                    ' too.
                    If CType(DgvCurrentView.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 5 Then
                        If IsDBNull(DgvCurrentView.CurrentRow.Cells(3).Value) Then Exit Sub
                        If IsDBNull(DgvCurrentView.CurrentRow.Cells(5).Value) Then Exit Sub
                        ' Column 3 holds the description string that decides the cap. With Option
                        ' Compare Text the match ignores case, but spacing and wording must still
                        ' be exact.
                        Select Case CStr(DgvCurrentView.CurrentRow.Cells(3).Value)
                            Case "Deduction under section 80GGA"
                                ' For this description a year below 2012 zeroes all three columns,
                                ' which also discards the amount just typed into column 5.
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        DgvCurrentView.CurrentRow.Cells(5).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                    Case Else
                                        ' Val reads only the leading number of the cell's text, so
                                        ' a non-numeric entry gives 0 here instead of an error.
                                        ' From 2012 the full amount is copied uncapped.
                                        If Val(DgvCurrentView.CurrentRow.Cells(5).Value) = 0 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                        Else
                                            DgvCurrentView.CurrentRow.Cells(6).Value = Val(DgvCurrentView.CurrentRow.Cells(5).Value)
                                            DgvCurrentView.CurrentRow.Cells(7).Value = Val(DgvCurrentView.CurrentRow.Cells(5).Value)
                                        End If
                                End Select
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        DgvCurrentView.CurrentRow.Cells(5).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                    Case Else
                                        ' From 2013 the copy is capped at 100000. For example,
                                        ' 150000 in column 5 puts 100000 in columns 6 and 7, and
                                        ' 80000 is copied as 80000.
                                        If Val(DgvCurrentView.CurrentRow.Cells(5).Value) > 100000 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 100000
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 100000
                                        Else
                                            DgvCurrentView.CurrentRow.Cells(6).Value = CDbl(DgvCurrentView.CurrentRow.Cells(5).Value)
                                            DgvCurrentView.CurrentRow.Cells(7).Value = CDbl(DgvCurrentView.CurrentRow.Cells(5).Value)
                                        End If
                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        DgvCurrentView.CurrentRow.Cells(5).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                    Case Else
                                        If Val(DgvCurrentView.CurrentRow.Cells(5).Value) = 0 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                        Else
                                            DgvCurrentView.CurrentRow.Cells(6).Value = CDbl(DgvCurrentView.CurrentRow.Cells(5).Value)
                                            DgvCurrentView.CurrentRow.Cells(7).Value = CDbl(DgvCurrentView.CurrentRow.Cells(5).Value)
                                        End If
                                End Select
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        DgvCurrentView.CurrentRow.Cells(5).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                    Case Else
                                        ' Half of column 5 is used, capped at 25000. For example,
                                        ' 60000 halves to 30000, which exceeds the cap, so 25000
                                        ' is stored. 40000 halves to 20000, which is stored as is.
                                        If CDbl(DgvCurrentView.CurrentRow.Cells(5).Value) / 2 > 25000 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 25000
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 25000
                                        Else
                                            DgvCurrentView.CurrentRow.Cells(6).Value = CDbl(DgvCurrentView.CurrentRow.Cells(5).Value) / 2
                                            DgvCurrentView.CurrentRow.Cells(7).Value = CDbl(DgvCurrentView.CurrentRow.Cells(5).Value) / 2
                                        End If
                                End Select
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        DgvCurrentView.CurrentRow.Cells(5).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                    Case Else
                                        ' Capped at 10000 from 2012. At or below the cap the raw
                                        ' cell value is copied and only becomes a number in the
                                        ' rounding step below.
                                        If CDbl(DgvCurrentView.CurrentRow.Cells(5).Value) > 10000 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 10000
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 10000
                                        Else
                                            DgvCurrentView.CurrentRow.Cells(6).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                            DgvCurrentView.CurrentRow.Cells(7).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                        End If
                                End Select
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    ' The year test runs the other way here. Years below 2012 cap
                                    ' at 20000, so 25000 gives 20000. From 2012 columns 6 and 7
                                    ' are zeroed while column 5 keeps the typed amount.
                                    Case Is < 2012
                                        If CDbl(DgvCurrentView.CurrentRow.Cells(5).Value) > 20000 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 20000
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 20000
                                        Else
                                            DgvCurrentView.CurrentRow.Cells(6).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                            DgvCurrentView.CurrentRow.Cells(7).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                        End If
                                    Case Else
                                        DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80D"
                                ' These four descriptions ignore the year: 40000 here, then
                                ' 100000, 24000 and 100000 below. CDbl throws on text that is not
                                ' a number, and the Catch then shows the error. Cells written
                                ' before the throw keep their new values.
                                If CDbl(DgvCurrentView.CurrentRow.Cells(5).Value) > 40000 Then
                                    DgvCurrentView.CurrentRow.Cells(6).Value = 40000
                                    DgvCurrentView.CurrentRow.Cells(7).Value = 40000
                                Else
                                    DgvCurrentView.CurrentRow.Cells(6).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                    DgvCurrentView.CurrentRow.Cells(7).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                End If
                            Case "Deduction under section 80DD"
                                If CDbl(DgvCurrentView.CurrentRow.Cells(5).Value) > 100000 Then
                                    DgvCurrentView.CurrentRow.Cells(6).Value = 100000
                                    DgvCurrentView.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DgvCurrentView.CurrentRow.Cells(6).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                    DgvCurrentView.CurrentRow.Cells(7).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                End If
                            Case "Deduction under section 80GG"
                                If CDbl(DgvCurrentView.CurrentRow.Cells(5).Value) > 24000 Then
                                    DgvCurrentView.CurrentRow.Cells(6).Value = 24000
                                    DgvCurrentView.CurrentRow.Cells(7).Value = 24000
                                Else
                                    DgvCurrentView.CurrentRow.Cells(6).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                    DgvCurrentView.CurrentRow.Cells(7).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                End If
                            Case "Deduction under section 80U"
                                If CDbl(DgvCurrentView.CurrentRow.Cells(5).Value) > 100000 Then
                                    DgvCurrentView.CurrentRow.Cells(6).Value = 100000
                                    DgvCurrentView.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DgvCurrentView.CurrentRow.Cells(6).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                    DgvCurrentView.CurrentRow.Cells(7).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                ' A description with no cap copies column 5 into 6 and 7
                                ' unchanged.
                                DgvCurrentView.CurrentRow.Cells(6).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                                DgvCurrentView.CurrentRow.Cells(7).Value = DgvCurrentView.CurrentRow.Cells(5).Value
                        End Select
                    End If
                    ' Editing column 6 caps only column 6 and then mirrors it into column 7.
                    ' Column 5 is left alone, except in the 80GGA branches.
                    If CType(DgvCurrentView.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 6 Then
                        If IsDBNull(DgvCurrentView.CurrentRow.Cells(6).Value) Then Exit Sub
                        If IsDBNull(DgvCurrentView.CurrentRow.Cells(3).Value) Then Exit Sub
                        Select Case CStr(DgvCurrentView.CurrentRow.Cells(3).Value)
                            ' For 80GGA the typed column 6 value is not kept. Before 2012 all
                            ' three columns are zeroed, and from 2012 column 6 is reset to Val of
                            ' column 5.
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        DgvCurrentView.CurrentRow.Cells(5).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                    Case Else
                                        If Val(DgvCurrentView.CurrentRow.Cells(5).Value) = 0 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        Else
                                            DgvCurrentView.CurrentRow.Cells(6).Value = Val(DgvCurrentView.CurrentRow.Cells(5).Value)
                                        End If
                                End Select
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    ' Unlike the column 5 block, earlier years leave the typed
                                    ' value as it is rather than zeroing the row.
                                    Case Is < 2013
                                        Exit Select
                                    Case Else
                                        If Val(DgvCurrentView.CurrentRow.Cells(6).Value) > 100000 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 100000
                                        End If
                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        Exit Select
                                    Case Else
                                        If Val(DgvCurrentView.CurrentRow.Cells(6).Value) = 0 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        End If
                                End Select
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        Exit Select
                                    Case Else
                                        ' The cap applies to the typed value directly, with no
                                        ' halving. For example, 30000 becomes 25000 and 18000
                                        ' stays 18000.
                                        If CDbl(DgvCurrentView.CurrentRow.Cells(6).Value) > 25000 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 25000
                                        End If
                                End Select
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        Exit Select
                                    Case Else
                                        If CDbl(DgvCurrentView.CurrentRow.Cells(6).Value) > 10000 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 10000
                                        End If
                                End Select
                            Case "Deduction under section 80CCF"
                                ' Before 2012 the value is capped at 20000. From 2012 any non-zero
                                ' value is forced to 0, matching what the column 5 block writes
                                ' for those years.
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        If CDbl(DgvCurrentView.CurrentRow.Cells(6).Value) > 20000 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 20000
                                        End If
                                    Case Else
                                        If Val(DgvCurrentView.CurrentRow.Cells(6).Value) <> 0 Then
                                            DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        End If
                                End Select
                            Case "Deduction under section 80D"
                                If CDbl(DgvCurrentView.CurrentRow.Cells(6).Value) > 40000 Then
                                    DgvCurrentView.CurrentRow.Cells(6).Value = 40000
                                End If
                            Case "Deduction under section 80DD"
                                If CDbl(DgvCurrentView.CurrentRow.Cells(6).Value) > 100000 Then
                                    DgvCurrentView.CurrentRow.Cells(6).Value = 100000
                                End If
                            Case "Deduction under section 80GG"
                                If CDbl(DgvCurrentView.CurrentRow.Cells(6).Value) > 24000 Then
                                    DgvCurrentView.CurrentRow.Cells(6).Value = 24000
                                End If
                            Case "Deduction under section 80U"
                                If CDbl(DgvCurrentView.CurrentRow.Cells(6).Value) > 100000 Then
                                    DgvCurrentView.CurrentRow.Cells(6).Value = 100000
                                End If
                            ' Descriptions not listed keep whatever was typed in column 6.
                            Case Else
                        End Select
                        ' Runs for every description once the column 6 checks finish, so column 7
                        ' always equals the final column 6 value. For example, 50000 under 80D is
                        ' capped to 40000 and both columns end at 40000.
                        DgvCurrentView.CurrentRow.Cells(7).Value = DgvCurrentView.CurrentRow.Cells(6).Value
                    End If
                    ' Editing column 7 caps only column 7 and leaves columns 5 and 6 as they are,
                    ' so column 7 can end up lower than column 6.
                    If CType(DgvCurrentView.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 7 Then
                        If IsDBNull(DgvCurrentView.CurrentRow.Cells(3).Value) Then Exit Sub
                        If IsDBNull(DgvCurrentView.CurrentRow.Cells(7).Value) Then Exit Sub
                        Select Case CStr(DgvCurrentView.CurrentRow.Cells(3).Value)
                            ' As in the column 6 block, 80GGA replaces the typed column 7 value:
                            ' all three columns are zeroed before 2012, and column 7 is set from
                            ' column 5 from 2012.
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        DgvCurrentView.CurrentRow.Cells(5).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(6).Value = 0
                                        DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                    Case Else
                                        If Val(DgvCurrentView.CurrentRow.Cells(5).Value) = 0 Then
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                        Else
                                            DgvCurrentView.CurrentRow.Cells(7).Value = Val(DgvCurrentView.CurrentRow.Cells(5).Value)
                                        End If
                                End Select
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    ' Earlier years keep the typed column 7 value. From 2013 it is
                                    ' capped at 100000.
                                    Case Is < 2013
                                        Exit Select
                                    Case Else
                                        If Val(DgvCurrentView.CurrentRow.Cells(7).Value) > 100000 Then
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 100000
                                        End If
                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        Exit Select
                                    Case Else
                                        If Val(DgvCurrentView.CurrentRow.Cells(7).Value) = 0 Then
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                        End If
                                End Select
                            Case "Deduction under section 80CCG"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        Exit Select
                                    Case Else
                                        ' Column 7 is capped at 25000 without halving. The halving
                                        ' happens only when column 5 is the edited column.
                                        If CDbl(DgvCurrentView.CurrentRow.Cells(7).Value) > 25000 Then
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 25000
                                        End If
                                End Select
                            Case "Deduction under section 80TTA"
                                Select Case gCurrentFinyear
                                    Case Is < 2012
                                        Exit Select
                                    Case Else
                                        If CDbl(DgvCurrentView.CurrentRow.Cells(7).Value) > 10000 Then
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 10000
                                        End If
                                End Select
                            Case "Deduction under section 80CCF"
                                Select Case gCurrentFinyear
                                    ' Column 7 follows the same two year ranges as column 6:
                                    ' capped at 20000 before 2012, forced to 0 from 2012.
                                    Case Is < 2012
                                        If CDbl(DgvCurrentView.CurrentRow.Cells(7).Value) > 20000 Then
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 20000
                                        End If
                                    Case Else
                                        If Val(DgvCurrentView.CurrentRow.Cells(7).Value) <> 0 Then
                                            DgvCurrentView.CurrentRow.Cells(7).Value = 0
                                        End If
                                End Select
                            Case "Deduction under section 80D"
                                ' The same year-independent caps as columns 5 and 6, applied to
                                ' column 7 alone.
                                If CDbl(DgvCurrentView.CurrentRow.Cells(7).Value) > 40000 Then
                                    DgvCurrentView.CurrentRow.Cells(7).Value = 40000
                                End If
                            Case "Deduction under section 80DD"
                                If CDbl(DgvCurrentView.CurrentRow.Cells(7).Value) > 100000 Then
                                    DgvCurrentView.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case "Deduction under section 80GG"
                                If CDbl(DgvCurrentView.CurrentRow.Cells(7).Value) > 24000 Then
                                    DgvCurrentView.CurrentRow.Cells(7).Value = 24000
                                End If
                            Case "Deduction under section 80U"
                                If CDbl(DgvCurrentView.CurrentRow.Cells(7).Value) > 100000 Then
                                    DgvCurrentView.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case Else
                        End Select
                    End If
            End Select
            ' This runs after every path through the column Select, including the text columns, so
            ' leaving any cell rewrites columns 5 to 7. The Exit Sub checks on DBNull end the
            ' handler before this point. Math.Round rounds midpoints to the even value, so with
            ' whole units 12500.5 becomes 12500 and 12501.5 becomes 12502. A Nothing cell converts
            ' to 0. A DBNull cell is left as it is.
            If roundoffsalflag = True Then
                ' With the flag set, whole units are kept. CDbl throws on non-numeric text here as
                ' well, which ends in the Catch after earlier cells have already been written.
                If Not IsDBNull(DgvCurrentView.CurrentRow.Cells(5).Value) Then DgvCurrentView.CurrentRow.Cells(5).Value = Math.Round(CDbl(DgvCurrentView.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(DgvCurrentView.CurrentRow.Cells(6).Value) Then DgvCurrentView.CurrentRow.Cells(6).Value = Math.Round(CDbl(DgvCurrentView.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(DgvCurrentView.CurrentRow.Cells(7).Value) Then DgvCurrentView.CurrentRow.Cells(7).Value = Math.Round(CDbl(DgvCurrentView.CurrentRow.Cells(7).Value), 0)
            Else
                ' Otherwise two decimal places are kept. For example, 1234.567 is stored as
                ' 1234.57 and 99.999 as 100.
                If Not IsDBNull(DgvCurrentView.CurrentRow.Cells(5).Value) Then DgvCurrentView.CurrentRow.Cells(5).Value = Math.Round(CDbl(DgvCurrentView.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(DgvCurrentView.CurrentRow.Cells(6).Value) Then DgvCurrentView.CurrentRow.Cells(6).Value = Math.Round(CDbl(DgvCurrentView.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(DgvCurrentView.CurrentRow.Cells(7).Value) Then DgvCurrentView.CurrentRow.Cells(7).Value = Math.Round(CDbl(DgvCurrentView.CurrentRow.Cells(7).Value), 2)
            End If
        Catch ex As Exception
            ' Any exception in the handler ends up here, including a failed cast or conversion.
            ' Its message is passed to modCommon.ShowMessage, and no later cells are written.
            modCommon.ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Records the allowances grid name in dgvedit so that the Leave handler caps cells in this
    ''' grid. The editor setup below only applies when the column is a text box column and an editor
    ''' exists.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        dgvedit = "DGVAllowances"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                Dim editor As Telerik.WinControls.UI.RadTextBoxEditor
                Dim txt As Telerik.WinControls.UI.RadTextBoxEditorElement
                editor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                txt = TryCast(editor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
                ' Only the AllAmt column is right-aligned. Every other text column in this grid is
                ' left-aligned.
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                    txt.TextAlign = HorizontalAlignment.Right
                Else
                    txt.TextAlign = HorizontalAlignment.Left
                End If
                ' Removing before adding keeps exactly one KeyPress subscription when the same
                ' editor element is reused for many cells. In VB, RemoveHandler on a handler that
                ' is not attached does nothing.
                RemoveHandler CType(txt, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The new-row placeholder is not reached through Rows(e.RowIndex), so its cell is
                ' read from TableAddNewRow. A Nothing value leaves the editor text unchanged.
                If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
                    If Not DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        CType(txt, Telerik.WinControls.RadItem).Text = DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    ' For an existing row the editor is filled with the text form of the stored
                    ' cell value.
                    If Not DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        CType(txt, Telerik.WinControls.RadItem).Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                AddHandler CType(txt, Telerik.WinControls.RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives a row a GUID string in Rowid the first time an edit ends on it, using the new-row
    ''' placeholder or the edited row as appropriate. Convert.ToString turns Nothing and DBNull into
    ''' an empty string, so those get an id too. A row that already has an id keeps it on later
    ''' edits.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        If DGVAllowances.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid.ToString()
            End If
        Else
            If Convert.ToString(DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
            End If
        End If
    End Sub

End Class
