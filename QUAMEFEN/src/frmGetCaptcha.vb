' Modal dialog that shows a captcha image from a path the caller sets, then passes the typed
' answer back through the shared captchacode field. The caller assigns captchacodepath after
' construction, and the image is loaded when the form is first shown. Pressing OK or Enter rejects
' empty input; otherwise it stores the text and closes the form. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text
Imports System.Net
Imports Newtonsoft.Json
Imports System.Net.Http
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports DataAccessLayer
Public Class frmGetCaptcha
    Dim TANNUM As String
    Dim DocType As Integer = -1
    ''' <summary>
    ''' This field is shared so the answer can still be read after the form closes. It is only
    ''' assigned on a successful OK, so closing the dialog any other way leaves the previous answer
    ''' in place.
    ''' </summary>
    Public Shared captchacode As String
    Public captchacodepath As String
    Dim cookies As CookieContainer
    Public pCookies As CookieContainer
    Private Shared IsRevised As Boolean

    Private Sub frmGetCaptcha_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    Private Sub frmGetCaptcha_Load(sender As Object, e As EventArgs) Handles Me.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
    End Sub
    Private Sub btnok_Click(sender As Object, e As EventArgs) Handles btnok.Click
        If txtcaptcha.Text = "" Then
            ShowMessage("Please enter Captcha code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        Else
            captchacode = txtcaptcha.Text
            Me.Close()
        End If
    End Sub

    Public Sub New(Optional formname As String = "", Optional action As String = "", Optional Quarter As String = "", Optional fromyearIndex As Integer = 0)

        ' This call is required by the designer.
        InitializeComponent()
        ' Adding WS_EX_COMPOSITED to the extended window style makes Windows paint the form and
        ' its children double-buffered, which reduces flicker.
        Dim style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        style = style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, style)
        ' Add any initialization after the InitializeComponent() call.
        Try
            ' Any failure while fetching the TAN is swallowed, so the form is still constructed.
            Dim sQuery As String = ClsDLDataManager.ReturnQueryStr("TAN", My.Settings.gCurrentOrgID, "", "", "", "", False, "")
            Dim TANNUMObj As String = ClsDLDataManager.GetScalarValue(sQuery)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmGetCaptcha_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The path is read here rather than in the constructor, so a value assigned between New
        ' and ShowDialog is used.
        PictureBox1.ImageLocation = captchacodepath
    End Sub

    Private Sub txtcaptcha_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcaptcha.KeyPress
        ' Character code 13 is the carriage return sent by Enter, so pressing Enter runs the same
        ' validation as the OK button.
        If Asc(e.KeyChar) = 13 Then
            btnok_Click(sender, e)
        End If
    End Sub


End Class
