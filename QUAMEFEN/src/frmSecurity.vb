' Builds a fixed-size dialog in code that checks a security answer against UserMaster and, on a
' match, writes a new password for the login held in sUserTxtSr. The caller sets sUserTxtSr before
' showing the form. The constructor lays out three labelled boxes and two buttons, and btnOk_Click
' does the check and the update over one OleDb connection.
Imports System.Data.OleDb

''' <summary>
''' Forgot password (frmLogin.LinkForgot): the user named in sUserTxtSr answers the security
''' question kept in UserMaster (QuestIndex, QuestAns, set in frmUserinfo) and sets a new password.
''' </summary>
Public Class frmSecurity
    Inherits Form

    Public sUserTxtSr As String = ""
    Private ReadOnly txtAnswer As New TextBox With {.Left = 160, .Top = 20, .Width = 200}
    Private ReadOnly txtNewPwd As New TextBox With {.Left = 160, .Top = 50, .Width = 200, .UseSystemPasswordChar = True}
    Private ReadOnly txtRePwd As New TextBox With {.Left = 160, .Top = 80, .Width = 200, .UseSystemPasswordChar = True}
    Private WithEvents btnOk As New Button With {.Left = 200, .Top = 115, .Text = "OK"}
    Private ReadOnly btnCancel As New Button With {.Left = 285, .Top = 115, .Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "Security Question" : Me.ClientSize = New Size(380, 150)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog : Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False : Me.MinimizeBox = False : Me.CancelButton = btnCancel : Me.AcceptButton = btnOk
        Dim i As Integer = 0
        For Each s As String In {"Security answer", "New password", "Confirm password"}
            ' Labels start at 23 and step by 30, so label i sits three pixels below the top of the
            ' box at 20 + 30*i.
            Me.Controls.Add(New Label With {.Left = 15, .Top = 23 + 30 * i, .Width = 140, .Text = s})
            i += 1
        Next
        Me.Controls.AddRange({txtAnswer, txtNewPwd, txtRePwd, btnOk, btnCancel})
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' The two new-password boxes are compared before any connection is opened, so a mismatch
        ' costs no query.
        If txtNewPwd.Text <> txtRePwd.Text Then
            ShowMessage("Password and confirm password do not match.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Using cn As New OleDbConnection(ClsDLDataManager.filepath)
            cn.Open()
            Dim cmd As New OleDbCommand("SELECT QuestAns FROM UserMaster WHERE LoginID = ?", cn)
            cmd.Parameters.AddWithValue("@LoginID", sUserTxtSr.Replace("''", "'"))
            ' With no matching row ExecuteScalar returns Nothing, and Convert.ToString turns that
            ' into an empty string, so an unknown login fails the check below just like a wrong
            ' answer.
            Dim ans As String = Convert.ToString(cmd.ExecuteScalar())
            ' An empty stored answer is always refused. Otherwise both sides are trimmed and
            ' upper-cased, so " Blue" matches "blue". Exit Sub inside Using still closes the
            ' connection.
            If ans.Trim = "" OrElse ans.Trim.ToUpper <> txtAnswer.Text.Trim.ToUpper Then
                ShowMessage("The answer does not match.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' OleDb binds ? placeholders by position, not by name, so the password parameter must
            ' be added before the login id.
            cmd = New OleDbCommand("UPDATE UserMaster SET LGPassword = ? WHERE LoginID = ?", cn)
            cmd.Parameters.AddWithValue("@LGPassword", txtNewPwd.Text)
            cmd.Parameters.AddWithValue("@LoginID", sUserTxtSr.Replace("''", "'"))
            cmd.ExecuteNonQuery()
        End Using
        ShowMessage("Password changed.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        ' Setting DialogResult on a modally shown form closes it and hands OK back to the caller.
        ' Cancel closes through btnCancel's own DialogResult.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
