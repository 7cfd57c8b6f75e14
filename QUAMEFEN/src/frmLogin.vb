' Runs the login dialog: on load it rounds the window corners, checks the desktop shortcut and
' pre-fills the form, either from remembered settings or from the login ID of the last signed-in
' user. Sign-in stores the remember-me choice first, then looks up a user ID by login and
' password. If that finds nothing, it looks for an account with that login and a null password. On
' success it records the user ID and access level, sets DialogResult OK and keeps the saved
' organisation ID only if that organisation still exists. Enter in either text box goes through
' the same sign-in click.
Option Compare Text
Imports QUAMEFEN.GlobalRevisedFunction
Imports QUAMEFEN.DesktopShortcut
Imports DataAccessLayer.ClsDLDataManager
Imports System.Security.Cryptography


Public Class frmLogin

    Private Sub txtUser_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtUser.KeyDown
        Try
            ' PerformClick sends Enter through the same handler as the button, so remember-me
            ' saving and validation stay in one place.
            If (e.KeyCode = Keys.Enter) Then
                cmdSign.PerformClick()
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try

    End Sub

    ''' <summary>
    ''' Clips the window to a rounded rectangle. For a 300x200 form, rect1 spans x 1..299 and y
    ''' 0..200, and leng is 10. The arc squares sit at (1,0), (289,0), (289,190) and (1,190).
    ''' </summary>
    Private Sub makeCurveInForm2()

        Dim gPath As New System.Drawing.Drawing2D.GraphicsPath

        Dim rect1 As New Rectangle(1, 0, Width - 2, Height)

        Dim d As Double = 5 'arc diameter
        Dim leng As Integer = 2 * d
        Dim rArc As New Rectangle(rect1.Location, New Size(leng, leng))

        gPath.AddArc(rArc, 180, 90) ' Top Left Corner
        rArc.X = rect1.Right - leng
        gPath.AddArc(rArc, 270, 90) ' Top Right Corner
        rArc.Y = rect1.Bottom - leng
        gPath.AddArc(rArc, 0, 90) ' Bottom Right Corner
        rArc.X = rect1.Left
        gPath.AddArc(rArc, 90, 90) ' Bottom Left Corner

        ' The region is built from Width and Height at the time of the call, so it matches the
        ' size the form has when it loads.
        Me.Region = New Region(gPath)
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Clslogger.LogInfo("Entering Login Form")
        makeCurveInForm2()
        Try
            DesktopShortcut.CheckShortcut()
            ' When remember-me is on, the settings supply both fields. Otherwise the login ID is
            ' looked up from the stored user ID, and "Admin" is used if that comes back blank.
            If (My.Settings.RemME = True) Then
                txtUser.Text = My.Settings.UserName
                txtPassword.Text = UnprotectPassword(My.Settings.Password)
                ChkRemMe.Checked = True
            Else
                txtUser.Text = GetScalarValue(ReturnQueryStr("GetLoginID", My.Settings.gCurrentUserID, "", "", "", "", False, ""))

                ''Code To Set Default 
                If (Len(Trim(txtUser.Text)) = 0) Then
                    txtUser.Text = "Admin"
                End If
                cmdSign.Focus()
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try


    End Sub

    Private Sub LinkForgot_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkForgot.LinkClicked
        ' A login that is blank after trimming does nothing.
        If (Replace(txtUser.Text, "'", "''").ToString.Trim = "") Then
            Exit Sub
        End If
        Dim userID As String = GetScalarValue("select UserId from UserMaster where LoginID='" & Replace(txtUser.Text, "'", "''") & "'")
        If (Not userID = "") Then
            Dim val As String = GetScalarValue("select QuestIndex from UserMaster where LoginID='" & Replace(txtUser.Text, "'", "''") & "'")
            ' A blank QuestIndex counts as 0. A value of -1 leaves the link without opening the
            ' security form.
            If (val.ToString.Trim = "") Then
                val = "0"
            End If
            If (CInt(val) = -1) Then
                Exit Sub
            End If
            ' The login form stays hidden while the security dialog runs modally, and this handler
            ' does not show it again.
            Me.Hide()
            Dim FORM As New frmSecurity
            FORM.sUserTxtSr = Replace(txtUser.Text, "'", "''")
            FORM.BringToFront()
            FORM.ShowDialog()
            FORM = Nothing

        Else
            ShowMessage("UserName Not Found...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    Private Sub cmdSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSign.Click
        ' Settings are written before the credentials are checked, so a failed attempt with the
        ' box ticked still saves what was typed.
        If (ChkRemMe.Checked = True) Then
            My.Settings.UserName = txtUser.Text.Trim
            My.Settings.Password = ProtectPassword(txtPassword.Text)
            My.Settings.RemME = True
            My.Settings.Save()
        Else
            My.Settings.UserName = ""
            My.Settings.Password = ""
            My.Settings.RemME = False
            My.Settings.Save()
        End If
        Clslogger.LogInfo("User Name is " & Replace(txtUser.Text, "'", "''"))

        Dim strUser As String
        ' Apostrophes are doubled before each value is placed in a query.
        strUser = Convert.ToString(GetScalarValue(ReturnQueryStr("GetUserID", Replace(txtUser.Text, "'", "''"), Replace(txtPassword.Text, "'", "''"), "", "", "", False, "")))
        ' If no match is found, the user is accepted as any account with this login and a null
        ' LGPassword, whatever password was typed. The same query runs twice, once for logging and
        ' once for the value.
        If (Len(strUser) < 1) Then
            Clslogger.LogInfo(Convert.ToString(GetScalarValue("select UserID from usermaster where LoginID = '" & Replace(txtUser.Text, "'", "''") & "' and LGPassword is null")))
            strUser = Convert.ToString(GetScalarValue("select UserID from usermaster where LoginID = '" & Replace(txtUser.Text, "'", "''") & "' and LGPassword is null"))
        End If

        If (Len(strUser) > 0) Then
            UserAuthLevel = Convert.ToInt16(GetScalarValue(ReturnQueryStr("GetAccessLevel", strUser, "", "", "", "", False, "")))
            My.Settings.gCurrentUserID = strUser
            My.Settings.Save()
            FrmTabMaster.LblDeducteesPANValue.Text = Trim(txtUser.Text)
            ' Setting DialogResult closes the form when it was opened with ShowDialog.
            Me.DialogResult = DialogResult.OK

            '++ ====== IF current company has some value then just Go ahead =====
            Dim CurUserId = Convert.ToString(GetScalarValue(ReturnQueryStr("IsOrgExist", My.Settings.gCurrentOrgID, "", "", "", "", False, "")))
            ' The assignment keeps the current ID unchanged. The only effect here is clearing it
            ' when IsOrgExist returns nothing.
            If (Len(CurUserId) > 0) Then
                My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID
            Else
                My.Settings.gCurrentOrgID = ""
            End If
            My.Settings.Save()

        Else
            ShowMessage("User name or password Incorrect" & vbNewLine & "Please make sure that you have entered correct user name and password", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            ' Only the password is cleared, so the user can retry without retyping the login.
            txtPassword.Text = ""
        End If
    End Sub

    Private Sub txtPassword_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            cmdSign.PerformClick()
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

    End Sub

    ''' <summary>
    ''' DPAPI with CurrentUser scope means only the same Windows account can decrypt the value.
    ''' Base64 makes the bytes storable as a settings string. Empty input gives "".
    ''' </summary>
    Private Shared Function ProtectPassword(ByVal plain As String) As String
        If String.IsNullOrEmpty(plain) Then
            Return ""
        End If
        Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(plain)
        Return Convert.ToBase64String(ProtectedData.Protect(data, Nothing, DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' Input that isn't valid Base64, or can't be decrypted for this Windows user, is returned
    ''' unchanged and ends up shown as the password text.
    ''' </summary>
    Private Shared Function UnprotectPassword(ByVal stored As String) As String
        If String.IsNullOrEmpty(stored) Then
            Return stored
        End If
        Try
            Dim data As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(stored), Nothing, DataProtectionScope.CurrentUser)
            Return System.Text.Encoding.UTF8.GetString(data)
        Catch ex As FormatException
            Return stored
        Catch ex As CryptographicException
            Return stored
        End Try
    End Function
End Class
