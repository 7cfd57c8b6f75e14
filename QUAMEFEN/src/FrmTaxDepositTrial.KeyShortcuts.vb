' Handles keys for the deposit form: paste shortcuts are suppressed in the total-tax box, typed
' characters there go to DecimalValid, and Ctrl+Alt+N on the form clicks ToolStripButton2.
Imports DataAccessLayer
Imports TelerikData
Imports Newtonsoft.Json.Linq

Partial Public Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents pd As System.Drawing.Printing.PrintDocument

    Private Sub txtTaxDepositTotalTax1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaxDepositTotalTax1.KeyDown
        ' Marking the event handled keeps Ctrl+V and Shift+Insert from pasting clipboard text into
        ' this box.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txttaxdeposittotaltax1_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTaxDepositTotalTax1.KeyPress
        DecimalValid(sender, e)
    End Sub

    Private Sub FrmTaxDepositTrial_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub FrmTaxDepositTrial_Invalidated(sender As Object, e As System.Windows.Forms.InvalidateEventArgs) Handles Me.Invalidated

    End Sub

    Private Sub FrmTaxDepositTrial_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' PerformClick runs the button's Click handlers just as a mouse click would.
        If e.Control And e.Alt And e.KeyCode = Keys.N Then
            ToolStripButton2.PerformClick()
        End If
    End Sub

End Class
