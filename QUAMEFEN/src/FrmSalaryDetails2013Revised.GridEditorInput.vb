' Enforces per-column input limits while a salary grid cell is being typed into, and settles the
' amount columns of the 80C grid when its editor loses focus. The shared field dgvedit names the
' grid being edited, and it must be set before a keypress arrives. Option Compare Text makes every
' string match below case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub txtBoxSalarydetails_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim dgv As New RadGridView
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
            Dim txtBox As RadTextBoxEditorElement = sender
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                Case "AllDesc", "Description", "LandLordName", "LandLordPAN", "LenderName", "LenderPAN", "NameSuperannuationFund"
                    ' A length above 49 means 50 characters are already present, so further keys
                    ' are dropped; backspace (code 8) still gets through.
                    If txtBox.Text.Length > 49 And Asc(e.KeyChar) <> 8 Then e.Handled = True
                Case "Section"
                    ' Section entries are capped at 7 characters.
                    If txtBox.Text.Length > 6 And Asc(e.KeyChar) <> 8 Then e.Handled = True
                Case Else
                    ' Other columns are numeric with a 15-character cap; DecimalValidsal sees the
                    ' key only when it is under the cap or is a backspace.
                    If txtBox.Text.Length > 14 And Asc(e.KeyChar) <> 8 Then e.Handled = True Else Call DecimalValidsal(txtBox, e)
            End Select
        Catch ex As Exception
            ' Any error swallows the keystroke.
            e.Handled = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub txtBox80Cdetails_Leave(sender As Object, e As System.EventArgs)
        Dim strtext As String = DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
        If strtext = "AllDesc" OrElse strtext = "Description" Then Exit Sub
        If strtext = "Section" Then Exit Sub
        ' An amount typed in column 5 is copied into columns 6 and 7, and one typed in column 6
        ' into column 7, so later columns follow the earlier ones until edited directly.
        If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
        ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
        End If
        ' DBNull cells become 0 before rounding. Math.Round rounds halves to even, so with
        ' roundoffsalflag set 1234.5 becomes 1234 and 1235.5 becomes 1236; otherwise 10.125 keeps
        ' two places as 10.12.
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
