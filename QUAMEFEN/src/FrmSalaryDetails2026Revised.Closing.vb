Option Compare Text

Imports Telerik.WinControls

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Me.Close raises FormClosing, which already clears the fields and refreshes the deductee
    ''' grid, and FormClosed, which disposes the form; the Dispose call then runs on the closed form.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Runs on every close path, including the title-bar close button.
    ''' </summary>
    Private Sub FrmSalaryDetails2026Revised_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Fields are cleared and the deductee grid is refilled; disposal follows in FormClosed.
        ClearTextField()
        ShowDeductee.fillgrid()
    End Sub
    Private Sub FrmSalaryDetails2026Revised_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub FrmSalaryDetails2026Revised_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Only controls whose ToString starts with the RadTextBox type name qualify; a class
            ' derived from RadTextBox reports its own name and is skipped. With no active control,
            ' ToString throws and the empty Catch drops the keystroke.
            If e.KeyChar = vbCr And Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
                ' Tab moves focus to the next control in tab order.
                SendKeys.Send(vbTab)
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
