Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Close raises FormClosing, which does the clearing and the refresh.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub FrmSalaryDetails2018Revised_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Fields are cleared and the list on the opening screen is refreshed, so that list shows
        ' the saved salary details. Disposal follows once the form has closed.
        Call ClearTextField()
        ShowDeductee.fillgrid()
    End Sub

    Private Sub FrmSalaryDetails2018Revised_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub FrmSalaryDetails2018Revised_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Any exception, including one from having no active control, is swallowed so a keystroke
        ' never shows an error.
        Try
            ' Enter in a RadTextBox is turned into Tab so focus moves to the next box. Matching on
            ' the type name in the control's text lets other controls keep their normal Enter
            ' handling.
            If e.KeyChar = vbCr And Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
                SendKeys.Send(vbTab)
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
