' Handles closing and keyboard behaviour for the salary details form: Button2 closes and disposes
' it, any close calls ShowDeductee.fillgrid first, and Enter in a Telerik text box moves focus
' like Tab.
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports QUAMEFEN.ClsMain.Temp
Imports Telerik.WinControls
Partial Public Class FrmSalaryDetailsRevised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub FrmSalaryDetailsRevised_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs whichever way the form is closed, including through Button2, so fillgrid is called
        ' before disposal.
        ShowDeductee.fillgrid()

    End Sub

    Private Sub FrmSalaryDetailsRevised_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub FrmSalaryDetailsRevised_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Matches the control's type name by prefix, so any type name starting with that text also
        ' qualifies.
        If e.KeyChar = vbCr And Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
            SendKeys.Send(vbTab)
            ' Marking the key handled stops the original Enter from being processed after the
            ' substituted Tab.
            e.Handled = True
        End If
    End Sub
End Class
