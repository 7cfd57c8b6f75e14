' Collects a TAN and password for the current organisation, prefilling and saving them through
' ClsDLDataManager.CSIDetails keyed by My.Settings.gCurrentOrgID. Loading fills the boxes, the
' checkbox records the remember choice, and Proceed copies the trimmed text into the public
' Pan_Tan and Pwd fields for the caller to read after the form closes. Option Compare Text makes
' the string comparisons here ignore case.
Option Compare Text

Public Class frmInputUserDetailsParam
    ''' <summary>
    ''' These stay empty unless Proceed is clicked, so closing with the other button leaves empty
    ''' strings.
    ''' </summary>
    Public Pan_Tan As String = ""
    Public Pwd As String = ""

    Private Sub frmInputUserDetailsParam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        chkRem.Visible = True
        ' Starts from gCurrentTaNNo, which stored values replace when remembering is on.
        txtTan.Text = gCurrentTaNNo

        Dim Remember As String
        Remember = ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIRemember", "GET", "")
        If Remember = "True" Then
            txtTan.Text = ClsDLDataManager.DecryptStringCSI(ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIUserName", "GET", ""))
            txtPassword.Text = ClsDLDataManager.DecryptStringCSI(ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIPassword", "GET", ""))
            ' If the box was unticked, this also fires its CheckedChanged handler, which writes
            ' the remember setting again.
            chkRem.Checked = True
        End If
    End Sub

    Private Sub chkRemb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRem.CheckedChanged
        ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIRemember", "SET", CStr(IIf(chkRem.Checked, 1, 0)))
        ' Unticking wipes the stored name and password, so the next load has nothing to prefill.
        If chkRem.Checked = False Then
            ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIUserName", "SET", "")
            ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIPassword", "SET", "")
        End If
    End Sub

    Private Sub btnProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProceed.Click
        Pan_Tan = txtTan.Text.Trim()
        Pwd = txtPassword.Text.Trim()

        Dim Remember As String
        Remember = ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIRemember", "GET", "")
        ' Credentials are stored encrypted, and only here at Proceed, only while remembering is
        ' on.
        If Remember = "True" Then
            ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIUserName", "SET", ClsDLDataManager.EncryptStringCSI(txtTan.Text.Trim()))
            ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIPassword", "SET", ClsDLDataManager.EncryptStringCSI(txtPassword.Text.Trim()))
        End If
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub txtPassword_MouseDown(sender As Object, e As EventArgs) Handles txtPassword.MouseDown
        ' Shows the typed password while the mouse button is held down.
        txtPassword.PasswordChar = ""
    End Sub

    Private Sub txtPassword_MouseUp(sender As Object, e As EventArgs) Handles txtPassword.MouseUp
        ' Masks the password with X again on release.
        txtPassword.PasswordChar = "X"
    End Sub
End Class
