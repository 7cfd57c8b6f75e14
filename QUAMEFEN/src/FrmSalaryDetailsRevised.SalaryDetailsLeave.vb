' Keeps the deduction and allowance grids of the salary form consistent while a cell editor opens,
' closes or loses focus. When an editor opens on DGVAllowances, dgvedit records that grid, and the
' editor's text box is aligned, filled from the cell and given the KeyPress handler. The Leave
' handler reads dgvedit to find the grid being edited. For columns 5 to 7 of the current row, it
' recalculates or caps the amounts by the section text in column 3 and by gCurrentFinyear, then
' rounds all three amounts to whole numbers or to two places, as roundoffsalflag chooses. When an
' edit ends, a row with an empty Rowid gets a new GUID string. Option Compare Text makes the
' section-name matches in the Select Case blocks case-insensitive.
Option Compare Text

Imports System.Runtime.InteropServices
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports System.Xml.Serialization
Imports Telerik.WinControls.Data
Imports System.Math
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class FrmSalaryDetailsRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' There is no Handles clause, so this runs only where it is attached to an editor element with
    ''' AddHandler. Columns 5, 6 and 7 hold an entered amount and two figures derived from it.
    ''' Editing column 5 recomputes columns 6 and 7. Editing column 6 caps column 6 and copies it to
    ''' column 7. Editing column 7 caps column 7 alone.
    ''' </summary>
    Private Sub txtBoxSalarydetails_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim dgv As New RadGridView
            ' dgvedit is set by the CellEditorInitialized handlers, so it names the grid whose
            ' editor is now losing focus. Each name maps to the grid field of the same name.
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    dgv = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    dgv = DgvChapterVIA80C
                Case "DGVAllowances"
                    dgv = DGVAllowances
            End Select

            ' DirectCast throws if the sender is any other type, and that exception ends in the
            ' Catch message below.
            Dim Edit As RadTextBoxEditorElement = DirectCast(sender, RadTextBoxEditorElement)
            If dgv.Columns(dgv.CurrentCell.ColumnIndex).Name = "AllDesc" OrElse dgv.Columns(dgv.CurrentCell.ColumnIndex).Name = "Description" Then
                If Edit.Text.Length > 49 Then
                End If
            ElseIf dgv.Columns(dgv.CurrentCell.ColumnIndex).Name = "Section" Then
                If Edit.Text.Length > 6 Then
                End If
            Else

                ' Column 5 is the entered amount; the section name read from column 3 decides how
                ' much of it carries into columns 6 and 7.
                If dgv.CurrentCell.ColumnIndex = 5 Then
                    ' Each Exit Sub in these guards also skips the rounding at the end, so a row
                    ' with a DBNull section or amount is left exactly as it is.
                    If IsDBNull(dgv.CurrentRow.Cells(3).Value) = True Then
                        Exit Sub
                    End If
                    If IsDBNull(dgv.CurrentRow.Cells(5).Value) = True Then
                        Exit Sub
                    End If
                    ' A section name not listed here falls to Case Else, which copies the amount
                    ' unchanged into both derived columns.
                    Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                        Case "Deduction under section 80GGA"
                            ' From 2012 on, a zero amount gives zero and any other amount is
                            ' copied whole. Before 2012, the deduction is not allowed and the
                            ' entry itself is cleared.
                            If gCurrentFinyear >= 2012 Then
                                If (Val(dgv.CurrentRow.Cells(5).Value) = 0) Then
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                                Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End If
                            Else
                                ' Column 5 is zeroed too, so the typed amount does not stay on the
                                ' row for a year without this deduction.
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80EE"

                            ' The 80EE year gate is 2013, one year later than the other dated
                            ' sections. For example, 150000 gives 100000 in both derived columns,
                            ' while 80000 is copied as 80000.
                            If gCurrentFinyear >= 2013 Then
                                If (Val(dgv.CurrentRow.Cells(5).Value) > 100000) Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                Else
                                    ' CDbl stores the copy as a Double, unlike the sibling cases,
                                    ' which copy the cell's object as it is.
                                    dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                    dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value)
                                End If
                            Else
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80DDB"
                            If gCurrentFinyear >= 2012 Then
                                If (Val(dgv.CurrentRow.Cells(5).Value) = 0) Then
                                    dgv.CurrentRow.Cells(6).Value = 0
                                    dgv.CurrentRow.Cells(7).Value = 0
                                Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End If
                            Else
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80CCG"

                            If gCurrentFinyear >= 2012 Then
                                ' CDbl throws on text that is not numeric, whereas the Val checks
                                ' in the sections above read such text as 0.
                                If CDbl(dgv.CurrentRow.Cells(5).Value) > 50000 Then
                                    dgv.CurrentRow.Cells(6).Value = 25000
                                    dgv.CurrentRow.Cells(7).Value = 25000
                                Else
                                    ' Below the cap, the allowed figure is half the entered
                                    ' amount; above it, the flat cap applies. For example, 20000
                                    ' gives 10000, while 60000 and 80000 both give 25000.
                                    dgv.CurrentRow.Cells(6).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                    dgv.CurrentRow.Cells(7).Value = CDbl(dgv.CurrentRow.Cells(5).Value) / 2
                                End If
                            Else
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80TTA"
                            If gCurrentFinyear >= 2012 Then
                                If CDbl(dgv.CurrentRow.Cells(5).Value) > 10000 Then
                                    dgv.CurrentRow.Cells(6).Value = 10000
                                    dgv.CurrentRow.Cells(7).Value = 10000
                                Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End If
                            Else
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80CCF"
                            ' From 2012 on, 80CCF allows nothing: the entered amount stays in
                            ' column 5 but both derived columns become 0. Before 2012 the cap is
                            ' 20000; for example, 35000 gives 20000.
                            If gCurrentFinyear >= 2012 Then
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                            Else
                                If CDbl(dgv.CurrentRow.Cells(5).Value) > 20000 Then
                                    dgv.CurrentRow.Cells(6).Value = 20000
                                    dgv.CurrentRow.Cells(7).Value = 20000
                                Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End If
                            End If
                        Case "Deduction under section 80D"
                            ' Sections 80D, 80DD, 80GG and 80U have no year gate. Their caps of
                            ' 40000, 100000, 24000 and 100000 apply for every gCurrentFinyear.
                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 40000 Then
                                dgv.CurrentRow.Cells(6).Value = 40000
                                dgv.CurrentRow.Cells(7).Value = 40000
                            Else
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End If
                        Case "Deduction under section 80DD"
                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                dgv.CurrentRow.Cells(6).Value = 100000
                                dgv.CurrentRow.Cells(7).Value = 100000
                            Else
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End If
                        Case "Deduction under section 80GG"
                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 24000 Then
                                dgv.CurrentRow.Cells(6).Value = 24000
                                dgv.CurrentRow.Cells(7).Value = 24000
                            Else
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End If
                        Case "Deduction under section 80U"
                            If CDbl(dgv.CurrentRow.Cells(5).Value) > 100000 Then
                                dgv.CurrentRow.Cells(6).Value = 100000
                                dgv.CurrentRow.Cells(7).Value = 100000
                            Else
                                dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                            End If
                        Case Else
                            dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                            dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                    End Select
                End If

                If dgv.CurrentCell.ColumnIndex = 6 Then
                    If IsDBNull(dgv.CurrentRow.Cells(6).Value) = True Then
                        Exit Sub
                    End If
                    ' The amount in column 6 is checked for DBNull before the section name, the
                    ' reverse of the column 5 and column 7 guards. Either check exits without
                    ' rounding.
                    If IsDBNull(dgv.CurrentRow.Cells(3).Value) Then
                        Exit Sub
                    End If
                    Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                        ' For 80GGA, column 6 is always replaced by column 5, or by 0 when column
                        ' 5 reads as zero. A different figure typed into column 6 does not
                        ' survive.
                        Case "Deduction under section 80GGA"
                            If gCurrentFinyear >= 2012 Then
                                If (Val(dgv.CurrentRow.Cells(5).Value) = 0) Then
                                    dgv.CurrentRow.Cells(6).Value = 0
                                Else
                                    dgv.CurrentRow.Cells(6).Value = dgv.CurrentRow.Cells(5).Value
                                End If
                            Else
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80EE"
                            If gCurrentFinyear >= 2013 Then
                                If (Val(dgv.CurrentRow.Cells(6).Value) > 100000) Then
                                    dgv.CurrentRow.Cells(6).Value = 100000
                                End If
                            End If
                        Case "Deduction under section 80DDB"
                            If gCurrentFinyear >= 2012 Then
                                ' A value Val reads as 0, such as non-numeric text, is stored back
                                ' as the number 0, so the CDbl rounding below meets a number
                                ' instead of text.
                                If (Val(dgv.CurrentRow.Cells(6).Value) = 0) Then
                                    dgv.CurrentRow.Cells(6).Value = 0
                                End If
                            End If
                        Case "Deduction under section 80CCG"
                            If gCurrentFinyear >= 2012 Then
                                ' Only the 25000 cap applies when column 6 is edited; the halving
                                ' from the column 5 branch is not reapplied. Typing 20000 keeps
                                ' 20000 whatever column 5 holds.
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 25000 Then
                                    dgv.CurrentRow.Cells(6).Value = 25000
                                End If
                            End If
                        Case "Deduction under section 80TTA"
                            If gCurrentFinyear >= 2012 Then
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 10000 Then
                                    dgv.CurrentRow.Cells(6).Value = 10000
                                End If
                            End If
                        Case "Deduction under section 80CCF"
                            ' From 2012 on, any nonzero figure typed for 80CCF is reset to 0, in
                            ' line with the column 5 branch.
                            If gCurrentFinyear >= 2012 Then
                                If Val(dgv.CurrentRow.Cells(6).Value) <> 0 Then
                                    dgv.CurrentRow.Cells(6).Value = 0
                                End If
                            Else
                                If CDbl(dgv.CurrentRow.Cells(6).Value) > 20000 Then
                                    dgv.CurrentRow.Cells(6).Value = 20000
                                End If
                            End If
                        Case "Deduction under section 80D"
                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 40000 Then
                                dgv.CurrentRow.Cells(6).Value = 40000
                            End If
                        Case "Deduction under section 80DD"
                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                dgv.CurrentRow.Cells(6).Value = 100000
                            End If
                        Case "Deduction under section 80GG"
                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 24000 Then
                                dgv.CurrentRow.Cells(6).Value = 24000
                            End If
                        Case "Deduction under section 80U"
                            If CDbl(dgv.CurrentRow.Cells(6).Value) > 100000 Then
                                dgv.CurrentRow.Cells(6).Value = 100000
                            End If
                    End Select
                    ' The copy runs for every section, including ones with no case here, so after
                    ' a column 6 edit, column 7 always equals column 6.
                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(6).Value
                End If

                ' Column 7 is capped on its own and nothing is copied back, so after this edit
                ' column 7 may differ from column 6.
                If dgv.CurrentCell.ColumnIndex = 7 Then
                    If IsDBNull(dgv.CurrentRow.Cells(3).Value) = True Then
                        Exit Sub
                    End If
                    If IsDBNull(dgv.CurrentRow.Cells(7).Value) = True Then
                        Exit Sub
                    End If
                    Select Case CStr(dgv.CurrentRow.Cells(3).Value)
                        Case "Deduction under section 80GGA"
                            If gCurrentFinyear >= 2012 Then
                                ' As with column 6, an 80GGA figure in column 7 is always taken
                                ' from column 5, whatever was typed.
                                If (Val(dgv.CurrentRow.Cells(5).Value) = 0) Then
                                    dgv.CurrentRow.Cells(7).Value = 0
                                Else
                                    dgv.CurrentRow.Cells(7).Value = dgv.CurrentRow.Cells(5).Value
                                End If
                            Else
                                dgv.CurrentRow.Cells(5).Value = 0
                                dgv.CurrentRow.Cells(6).Value = 0
                                dgv.CurrentRow.Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80EE"
                            If gCurrentFinyear >= 2013 Then
                                If (Val(dgv.CurrentRow.Cells(7).Value) > 100000) Then
                                    dgv.CurrentRow.Cells(7).Value = 100000
                                End If
                            End If
                        Case "Deduction under section 80DDB"
                            If gCurrentFinyear >= 2012 Then
                                If (Val(dgv.CurrentRow.Cells(7).Value) = 0) Then
                                    dgv.CurrentRow.Cells(7).Value = 0
                                End If
                            End If
                        Case "Deduction under section 80CCG"
                            If gCurrentFinyear >= 2012 Then
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 25000 Then
                                    dgv.CurrentRow.Cells(7).Value = 25000
                                End If
                            End If
                        Case "Deduction under section 80TTA"
                            If gCurrentFinyear >= 2012 Then
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 10000 Then
                                    dgv.CurrentRow.Cells(7).Value = 10000
                                End If
                            End If

                        Case "Deduction under section 80CCF"
                            If gCurrentFinyear >= 2012 Then
                                If Val(dgv.CurrentRow.Cells(7).Value) <> 0 Then
                                    dgv.CurrentRow.Cells(7).Value = 0
                                End If
                            Else
                                If CDbl(dgv.CurrentRow.Cells(7).Value) > 20000 Then
                                    dgv.CurrentRow.Cells(7).Value = 20000
                                End If
                            End If
                        Case "Deduction under section 80D"
                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 40000 Then
                                dgv.CurrentRow.Cells(7).Value = 40000
                            End If
                        Case "Deduction under section 80DD"
                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                dgv.CurrentRow.Cells(7).Value = 100000
                            End If
                        Case "Deduction under section 80GG"
                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 24000 Then
                                dgv.CurrentRow.Cells(7).Value = 24000
                            End If
                        Case "Deduction under section 80U"
                            If CDbl(dgv.CurrentRow.Cells(7).Value) > 100000 Then
                                dgv.CurrentRow.Cells(7).Value = 100000
                            End If
                    End Select
                End If
            End If
' Every path that does not Exit Sub reaches this point, including edits to text columns.
' Cells 5 to 7 that are not DBNull go through CDbl, and non-numeric text
' there throws and ends in the Catch message.
bypass:
            ' roundoffsalflag chooses whole numbers or two decimal places. Math.Round with no
            ' MidpointRounding argument rounds halves to even: at 0 places, 1234.5 becomes 1234
            ' and 1235.5 becomes 1236.
            If roundoffsalflag = True Then
                ' Each column is rounded only if it is not DBNull, so a blank column 6 or 7 stays
                ' blank while the others are rounded.
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 0)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 0)
            Else
                If Not IsDBNull(dgv.CurrentRow.Cells(5).Value) Then dgv.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(5).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(6).Value) Then dgv.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(6).Value), 2)
                If Not IsDBNull(dgv.CurrentRow.Cells(7).Value) Then dgv.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgv.CurrentRow.Cells(7).Value), 2)
            End If
        Catch ex As Exception
            ' Any exception in the handler, from a cast, a CDbl conversion or a missing current
            ' cell, is reported here. Cell values already assigned before the failure keep their
            ' new values.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Records this grid in dgvedit so the Leave handler works on DGVAllowances. Only text box
    ''' columns get the alignment, text and KeyPress setup; other editors are left as they are.
    ''' </summary>
    Private Sub DGVAllowances_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEditorInitialized
        dgvedit = "DGVAllowances"
        If e.ActiveEditor IsNot Nothing Then

            If TypeOf e.Column Is GridViewTextBoxColumn Then

                Dim textBoxEditor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim textBoxElement As RadTextBoxEditorElement = TryCast(textBoxEditor.EditorElement, RadTextBoxEditorElement)
                ' Only the AllAmt column, the amount, is right-aligned; every other text column is
                ' left-aligned.
                If e.ColumnIndex = DGVAllowances.Columns("AllAmt").Index Then
                    textBoxElement.TextAlign = HorizontalAlignment.Right
                Else
                    textBoxElement.TextAlign = HorizontalAlignment.Left
                End If

                ' Editors are reused across cells, so removing the handler before adding it keeps
                ' KeyPress attached once. Removing a handler that is not attached does nothing.
                RemoveHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                ' The add-new row is reached through MasterView.TableAddNewRow rather than through
                ' Rows, so its value is read from there.
                If (DGVAllowances.MasterView.TableAddNewRow.IsCurrent) Then
                    If DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DGVAllowances.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    ' A Nothing value leaves the editor text as the editor set it. A DBNull value
                    ' is not Nothing, and its ToString gives an empty string.
                    If DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DGVAllowances.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If
                AddHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives each row a GUID string in Rowid the first time an edit on it ends. A Rowid that is
    ''' already set is never replaced, so the id stays stable across later edits.
    ''' </summary>
    Private Sub DGVAllowances_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DGVAllowances.CellEndEdit
        If (DGVAllowances.MasterView.TableAddNewRow.IsCurrent) Then
            ' Convert.ToString returns an empty string for both Nothing and DBNull, so an unset
            ' Rowid of either kind gets a new GUID.
            If (Convert.ToString(DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value) = "") Then
                DGVAllowances.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        Else
            ' Existing rows are found by e.RowIndex in Rows, which the add-new row branch above
            ' does not use.
            If (Convert.ToString(DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value) = "") Then
                DGVAllowances.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        End If
    End Sub
End Class
