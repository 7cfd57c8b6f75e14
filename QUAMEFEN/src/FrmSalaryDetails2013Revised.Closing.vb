' Handles closing and keyboard behaviour for the salary details form: any close calls
' ShowDeductee.fillgrid, and Enter in a RadTextBox moves focus like Tab.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Math
Imports System.Console

Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub FrmSalaryDetails2013Revised_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close path, including Button2, so the deductee grid is refilled
        ' however the form is shut.
        ShowDeductee.fillgrid()
    End Sub

    Private Sub FrmSalaryDetails2013Revised_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub FrmSalaryDetails2013Revised_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' The check compares the control's ToString text, so only controls whose text starts with
        ' that type name get Enter-as-Tab.
        If e.KeyChar = vbCr And Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
            SendKeys.Send(vbTab)
            ' Setting Handled stops the Enter character from reaching the text box.
            e.Handled = True
        End If
    End Sub
End Class
