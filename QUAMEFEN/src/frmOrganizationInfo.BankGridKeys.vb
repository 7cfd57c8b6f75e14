' Filters what can be typed into bank-detail grid cell editors, with rules chosen by the current
' cell's column index. Key presses limit characters and length per column. The key-down and
' text-changed handlers wipe editor text that is not numeric, and the text-changed handler does so
' for every column.
#Region " Imports... "
Imports Telerik.WinControls.UI
#End Region

Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub tbElement_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim col As Integer = DirectCast(dgvBankDetails.CurrentCell, GridCellElement).ColumnIndex

        If col <> 3 Then Exit Sub

        ' The whole value is cleared, not just the offending character.
        If Not (IsNumeric(DirectCast(sender, RadTextBoxEditorElement).Text)) Then DirectCast(sender, RadTextBoxEditorElement).Text = ""

    End Sub

    Private Sub txtTAN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tbElement As Telerik.WinControls.UI.RadTextBoxEditorElement = sender
        If Not (IsNumeric(tbElement.Text)) Then tbElement.Text = ""
    End Sub

    Private Sub txtBoxBankDetails_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim tbElement As Telerik.WinControls.UI.RadTextBoxEditorElement = sender
        ' Length is checked before the typed digit is added, so column 2 takes up to 16 digits and
        ' column 3 up to 9. Backspace and Enter always pass.
        Select Case DirectCast(dgvBankDetails.CurrentCell, GridCellElement).ColumnIndex
            Case 2
                If Asc(e.KeyChar) >= 48 AndAlso Asc(e.KeyChar) <= 57 Then
                    If Len(Trim(tbElement.Text)) > 15 Then e.Handled = True
                Else
                    If Not Asc(e.KeyChar) = 8 AndAlso Not Asc(e.KeyChar) = 13 Then
                        e.Handled = True
                    End If
                End If
            Case 3
                If Asc(e.KeyChar) >= 48 AndAlso Asc(e.KeyChar) <= 57 Then
                    If Len(Trim(tbElement.Text)) > 8 Then e.Handled = True
                Else
                    If Not Asc(e.KeyChar) = 8 AndAlso Not Asc(e.KeyChar) = 13 Then
                        e.Handled = True
                    End If
                End If
            Case 4
                If Asc(e.KeyChar) >= Asc("a") AndAlso Asc(e.KeyChar) <= Asc("z") Then
                    ' Here the new character is counted, so letters stop at 99 characters.
                    ' Non-letters are not filtered in this column.
                    If Len(Trim(tbElement.Text & e.KeyChar)) > 99 Then e.Handled = True
                Else
                    If Asc(e.KeyChar) >= Asc("A") AndAlso Asc(e.KeyChar) <= Asc("Z") Then
                        If Len(Trim(tbElement.Text & e.KeyChar)) > 99 Then e.Handled = True
                    End If
                End If
        End Select
    End Sub

End Class
