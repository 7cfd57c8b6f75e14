' Handles closing and key navigation for the salary details form: any close refreshes the
' edit-salary grid, and Enter in a RadTextBox moves focus forward like Tab.
Option Compare Text

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub


    Private Sub FrmSalaryDetails2026_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close path, Button2 or the window's close box, so the grid shows changes.
        FrmEditSalary.fillgrid()

    End Sub
    Private Sub FrmSalaryDetails2026_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Matched by prefix because ToString may append the control's text; e.Handled keeps Enter
        ' from reaching the text box.
        If e.KeyChar = vbCr And ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") = True Then
            SendKeys.Send(vbTab)
            e.Handled = True
        End If

    End Sub
End Class
