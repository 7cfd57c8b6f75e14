' Restricts and tidies typing in the cell editors of the salary-details grids. The key-press
' handler finds the grid being edited from the dgvedit name. It then caps the text length by
' column and passes keys in amount columns to DecimalValidsal. The leave handler for
' DgvChapterVIA80C copies an edited amount into the columns to its right and rounds columns 5 to
' 7. Option Compare Text makes the string matches in the Select Case blocks case-insensitive.
Option Compare Text
Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "TextBoxkeypress"

    Private Sub txtBoxSalarydetails_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try

            Dim dgv As New Telerik.WinControls.UI.RadGridView
            ' dgvedit should name one of these six grids, because the column lookup below reads
            ' the chosen grid's current cell.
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
            Dim txtBox As Telerik.WinControls.UI.RadTextBoxEditorElement
            txtBox = CType(sender, Telerik.WinControls.UI.RadTextBoxEditorElement)

            ' The length is checked before the new key is added, so "Length > 49" allows at most
            ' 50 characters. Backspace (code 8) always passes, so text at the limit can still be
            ' shortened.
            Select Case dgv.Columns(CType(dgv.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex).Name
                Case "AllDesc", "Description", "LandLordName", "LandLordPAN", "LenderName", "LenderPAN", "NameSuperannuationFund"
                    If (txtBox.Text.Length > 49) And (Asc(e.KeyChar) <> 8) Then
                        e.Handled = True
                    End If
                Case "Section"

                    ' Sections in the allowance grid have no length cap, while Section in the
                    ' other grids is held to 7 characters.
                    If dgv.Name = "DGVAllowances" Then
                    ElseIf (txtBox.Text.Length > 6) And (Asc(e.KeyChar) <> 8) Then
                        e.Handled = True
                    End If
                ' ExemptSection gets neither a length cap nor decimal checking.
                Case "ExemptSection"
                Case Else

                    ' Amount columns are capped at 15 characters, and each other key goes to
                    ' DecimalValidsal to accept or reject.
                    If (txtBox.Text.Length > 14) And (Asc(e.KeyChar) <> 8) Then

                        e.Handled = True
                    Else
                        DecimalValidsal(txtBox, e)

                    End If



            End Select
        Catch ex As Exception
            ' Any exception discards the key and shows its message.
            e.Handled = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, Nothing)
        End Try


    End Sub
    Private Sub txtBox80Cdetails_Leave(ByVal sender As Object, ByVal e As EventArgs)
        ' Text columns are left as typed, so only amount columns are copied and rounded.
        Select Case DgvChapterVIA80C.Columns(CType(DgvChapterVIA80C.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex).Name
            Case "AllDesc", "Description"
                Exit Sub
            Case "Section"
                Exit Sub
        End Select
        ' An amount typed in column 5 is copied into 6 and 7, and one typed in 6 is copied into 7,
        ' so the later columns start from the entered value.
        If CType(DgvChapterVIA80C.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 5 Then
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
        ElseIf CType(DgvChapterVIA80C.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex = 6 Then
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value

        End If
        ' DBNull cells count as 0. When roundoffsalflag is set, 1234.567 becomes 1235; otherwise
        ' it becomes 1234.57.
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

#End Region
End Class
