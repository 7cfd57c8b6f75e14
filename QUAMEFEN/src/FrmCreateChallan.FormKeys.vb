' Handles keys for the challan form: the total-tax box marks paste shortcuts as handled and hands
' each typed character to DecimalValid, and Escape closes the form.
Imports System

Imports DataAccessLayer
Imports GenricClass
Partial Public Class FrmCreateChallan
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents pd As System.Drawing.Printing.PrintDocument

    Private Sub txtTaxDepositTotalTax1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaxDepositTotalTax1.KeyDown
        ' Marks Ctrl+V and Shift+Insert as handled, since pasted text would not go through the
        ' per-character check in the KeyPress handler below.
        If (e.Control And (e.KeyCode = Keys.V)) Or (e.Shift And (e.KeyCode = Keys.Insert)) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txttaxdeposittotaltax1_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTaxDepositTotalTax1.KeyPress
        DecimalValid(sender, e)
    End Sub
    Private Sub FrmCreateChallan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub FrmCreateChallan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character code 27 is Escape.
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
        End If
    End Sub
End Class
