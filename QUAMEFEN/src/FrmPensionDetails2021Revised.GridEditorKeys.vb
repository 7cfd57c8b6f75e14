' Limits and tidies what users type into the grid editors on this form. The key-press handler
' finds the grid being edited from the dgvedit name, caps entry length by column, and passes
' numeric columns to DecimalValidsal. The leave handler for the 80C grid copies an amount across
' columns 5 to 7 and rounds those three cells. Option Compare Text makes the name matches below
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Telerik.WinControls.Data
Imports System.Xml.XPath
Imports Telerik.WinControls.UI

Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub txtBoxSalarydetails_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Any exception raised while resolving the grid or cell blocks the key and shows the
        ' error.
        Try
            Dim dgv As New RadGridView
            ' If dgvedit matches none of these names, dgv stays the empty grid created above.
            Select Case dgvedit
                Case "DgvChapterVIAOthers" : dgv = DgvChapterVIAOthers
                Case "DgvChapterVIA80C" : dgv = DgvChapterVIA80C
                Case "DGVAllowances" : dgv = DGVAllowances
                Case "DgvLandLord" : dgv = DgvLandLord
                Case "DgvLender" : dgv = DgvLender
                Case "DgvSuperannuation" : dgv = DgvSuperannuation
            End Select

            Dim txtbox As RadTextBoxEditorElement = sender
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                Case "AllDesc", "Description", "LandLordName", "LandLordPAN", "LenderName", "LenderPAN", "NameSuperannuationFund"
                    ' Length is checked before the key is added, so text stops at 50 characters.
                    ' Code 8 (Backspace) is always let through so users can still delete.
                    If txtbox.Text.Length > 49 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                Case "Section"
                    ' Section has no cap in the allowances grid; in other grids it stops at 7
                    ' characters.
                    If dgv.Name = "DGVAllowances" Then Exit Sub
                    If txtbox.Text.Length > 6 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                ' ExemptSection takes any key.
                Case "ExemptSection"
                Case Else
                    ' Numeric columns stop at 15 characters, and a blocked key exits before
                    ' DecimalValidsal runs.
                    If txtbox.Text.Length > 14 And Not Asc(e.KeyChar) = 8 Then
                        e.Handled = True
                        Exit Sub
                    End If

                    DecimalValidsal(txtbox, e)

            End Select
        Catch ex As Exception
            e.Handled = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' A value typed in column 5 is copied to columns 6 and 7, and one typed in column 6 is copied
    ''' to column 7.
    ''' </summary>
    Private Sub txtBox80Cdetails_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc", "Description"
            Case "Section"
            Case Else
                If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
                End If

                ' DBNull counts as 0. With roundoffsalflag set the cells round to whole numbers,
                ' otherwise to two decimals: 1234.567 becomes 1235 or 1234.57.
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
