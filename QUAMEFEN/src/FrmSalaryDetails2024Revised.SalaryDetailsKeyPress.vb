' Restricts what can be typed into the cell editors of the form's grids, and tidies the amount
' cells of the Chapter VI-A 80C grid after editing. The key-press handler uses the dgvedit string
' to pick the grid, then uses the current column's name to choose a length limit or decimal
' checking. When an 80C amount cell loses focus, its value is copied into the later amount
' columns, and columns 5 to 7 are rounded. Option Compare Text makes every name comparison here
' case-insensitive.
Option Compare Text
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub txtBoxSalarydetails_KeyPress(sender As Object, e As KeyPressEventArgs)
        Try

            ' If dgvedit matches no case, dgv stays a new empty grid with no current cell, so the
            ' column lookup throws and the Catch block rejects the key.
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
            Dim rdText As Telerik.WinControls.UI.RadTextBoxEditorElement
            rdText = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)
            Select Case dgv.Columns(dgv.CurrentCell.ColumnIndex).Name
                Case "AllDesc", "Description", "LandLordName", "LandLordPAN", "LenderName", "LenderPAN", "NameSuperannuationFund"
                    ' The length is checked before the key is added, so text stops at 50
                    ' characters. At that length every key but backspace is rejected.
                    If rdText.Text.Length > 49 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                Case "Section"
                    ' Section text in the allowances grid has no length limit, while other grids
                    ' stop it at 7 characters.
                    If dgv.Name = "DGVAllowances" Then
                    Else
                        If rdText.Text.Length > 6 And Asc(e.KeyChar) <> 8 Then
                            e.Handled = True
                        End If
                    End If
                ' ExemptSection accepts any key without a length or format check.
                Case "ExemptSection"
                Case Else
                    ' Amount columns stop at 15 characters, and backspace is allowed even then.
                    ' Any key that passes goes to DecimalValidsal, which can still reject it.
                    If rdText.Text.Length > 14 And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    Else

                        modCommon.DecimalValidsal(rdText, e)
                    End If
            End Select

        Catch ex As Exception
            ' Any error rejects the key as well as showing the message.
            e.Handled = True
            modCommon.ShowMessage(ex.Message, MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        Finally
        End Try
    End Sub


    Private Sub txtBox80Cdetails_Leave(sender As Object, e As EventArgs)
        ' Text columns return here, so only amount columns are copied and rounded.
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc", "Description"
                Exit Sub
            Case "Section"
                Exit Sub
        End Select

        ' A value edited in column 5 fills columns 6 and 7, and one edited in column 6 fills only
        ' column 7. For example, entering 1500.456 in column 5 gives 1500.456 in all three before
        ' rounding.
        If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
        ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
        End If
        ' A DBNull cell becomes 0. Math.Round rounds halves to even, so with the flag set 1234.5
        ' becomes 1234, and without it 1500.456 becomes 1500.46.
        If modCommon.roundoffsalflag Then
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
