Option Compare Text

Imports Telerik.WinControls

Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Close raises FormClosing, which clears the entries and refills the deductee grid, so this
    ''' button gets the same cleanup as any other way of closing.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Entries are cleared while the controls still exist; the form is disposed in FormClosed. The
    ''' grid is refilled on every close, whatever the close reason.
    ''' </summary>
    Private Sub FrmSalaryDetails2024Revised_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ClearTextField()
        ShowDeductee.fillgrid()
    End Sub
    Private Sub FrmSalaryDetails2024Revised_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub FrmSalaryDetails2024Revised_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' And does not short-circuit, so ActiveControl.ToString runs on every key press. With no
        ' focused control it throws, and the empty Catch ignores that key.
        Try
            ' Only Enter in a RadTextBox becomes Tab. The type is matched by its ToString name, so
            ' other controls keep their normal Enter handling.
            If e.KeyChar = vbCr And Me.ActiveControl.ToString().StartsWith("Telerik.WinControls.UI.RadTextBox") Then
                SendKeys.Send(vbTab)
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
