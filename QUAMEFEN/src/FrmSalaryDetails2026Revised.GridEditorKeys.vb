' Two handlers serve the cell text editors of the salary detail grids. The key-press handler
' limits how long each column's text can get and sends the remaining columns through
' DecimalValidsal. The leave handler for the 80C grid copies an amount into the later amount
' columns and then rounds all three. The key-press handler finds its grid through the name in
' dgvedit, so that name must be set before editing starts. Option Compare Text makes the name
' matches in the Select Case blocks ignore case.
Option Compare Text
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub txtBoxSalarydetails_KeyPress(sender As Object, e As KeyPressEventArgs)
        Try
            ' If dgvedit matches none of the cases, dgv stays a new grid that is not on the form.
            Dim dgv As New RadGridView
            Select Case dgvedit
                Case "DgvChapterVIAOthers"
                    dgv = DgvChapterVIAOthers
                Case "DgvChapterVIA80C"
                    dgv = DgvChapterVIA80C
                Case "DGVAllowances"
                    dgv = DGVAllowances
                Case "DGVGratuity"
                    dgv = DGVGratuity
                Case "DgvLandLord"
                    dgv = DgvLandLord
                Case "DgvLender"
                    dgv = DgvLender
                Case "DgvSuperannuation"
                    dgv = DgvSuperannuation
            End Select

            Dim txtbox As RadTextBoxEditorElement = sender
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                Case "AllDesc", "Description", "LandLordName", "LandLordPAN", "LenderName", "LenderPAN", "NameSuperannuationFund"

                    ' Backspace (code 8) always gets through. Any other key is blocked once the
                    ' text reaches 50 characters.
                    If txtbox.Text.Length > 49 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                Case "Section"
                    ' The Section column has no limit in the allowances grid. In the other grids
                    ' it allows 7 characters.
                    If dgv.Name = "DGVAllowances" Then
                    Else
                        If txtbox.Text.Length > 6 And Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If
                    End If
                Case "ExemptSection"
                ' ExemptSection is not restricted at all.
                Case Else
                    ' Every other column is treated as numeric and capped at 15 characters. When
                    ' the key is not blocked here, DecimalValidsal decides whether to accept it.
                    If txtbox.Text.Length > 14 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    Else
                        DecimalValidsal(txtbox, e)
                    End If
            End Select
        Catch ex As Exception
            ' On any error the key is blocked and the error message is shown.
            e.Handled = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub txtBox80Cdetails_Leave(sender As Object, e As EventArgs)
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc", "Description" : Exit Sub

            Case "Section" : Exit Sub
        End Select
        ' Editing column 5 fills columns 6 and 7 with the same value, and editing column 6 fills
        ' column 7. An edit to column 7 is not copied anywhere.
        If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
        ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
        End If

        ' Columns 5–7 are always rounded, even if only one of them was edited, and DBNull becomes
        ' 0. With roundoffsalflag set, 1234.567 becomes 1235; otherwise it becomes 1234.57.
        If roundoffsalflag = True Then
            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
        Else
            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
        End If

    End Sub
End Class
