' Handles closing the pensioner details form, which clears its fields and refreshes the
' ShowPensioners grid on the way out, and makes Enter in a Telerik text box act as Tab.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Close raises FormClosing and FormClosed first, so the fields are cleared and the grid is
        ' refreshed before Dispose runs.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub FrmPensionDetails2021Revised_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Fields are cleared here; the form is disposed once closed (FormClosed).
        ClearTextField()
        ShowPensioners.fillgrid()
    End Sub

    Private Sub FrmPensionDetails2021Revised_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub FrmPensionDetails2021Revised_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Enter becomes Tab only when the active control's ToString begins with the RadTextBox
        ' type name; setting Handled drops the original Enter.
        If e.KeyChar = vbCr And Me.ActiveControl.ToString().StartsWith("Telerik.WinControls.UI.RadTextBox") Then
            SendKeys.Send(vbTab)
            e.Handled = True
        End If
    End Sub

End Class
