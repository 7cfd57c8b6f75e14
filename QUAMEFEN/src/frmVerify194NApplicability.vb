' Runs a two-step check of a PAN and mobile number against the e-filing portal's guest service
' named tdsRateCashWithdrawalService. btnContinue_Click validates the inputs with
' CheckFormRequirements. LoadVerificationPageNSubmit then loads the foservices page to collect
' session cookies and posts the PAN and mobile to saveEntity; a mobTxn value in the reply switches
' the form to OTP entry. SubmitOtp later posts that mobTxn, the OTP and the PAN to validateOTP
' with the same cookies and shows the portal's description or error. Editing the PAN, the mobile
' or the agree box resets the form and the cookies to the first step.
Option Compare Text
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Text.RegularExpressions
Imports Telerik.WinControls

Public Class frmVerify194NApplicability
    ''' <summary>
    ''' Holds the portal session cookies from the first GET so that saveEntity and validateOTP are
    ''' sent in the same session.
    ''' </summary>
    Public cookiesBin As CookieContainer
    Public requestBin As HttpWebRequest = Nothing
    Public responseBin As HttpWebResponse = Nothing
    ''' <summary>
    ''' Holds the latest portal error after tag stripping at index 0, followed by an empty trailing
    ''' slot, which is filled by setErrors and read by ShowErrors.
    ''' </summary>
    Public Errors() As String = Nothing
    ''' <summary>
    ''' The caller sets ClientPAN and ClientPh before the form loads; non-blank values prefill the
    ''' text boxes.
    ''' </summary>
    Public ClientPAN As String = ""
    Public ClientPh As String = ""
    ''' <summary>
    ''' Keeps the raw saveEntity reply so that SubmitOtp can pull the mobTxn out of it later;
    ''' SubmitOtp sends nothing until this holds a matching value.
    ''' </summary>
    Dim resultJsonString As String = String.Empty
    ' The e-filing portal's address: appSetting EportalUrl, by default the real portal.
    Private ReadOnly EportalUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("EportalUrl"), "https://eportal.incometax.gov.in/iec/")

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmVerify194NApplicability_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.btnCancel.Visible = True
        Me.btnContinue.Visible = True
        If ClientPAN.Trim <> "" Then
            Me.txtPAN.Text = ClientPAN
        End If
        If ClientPh.Trim <> "" Then
            Me.txtMobile.Text = ClientPh
        End If
    End Sub

    ''' <summary>
    ''' Accepts a server certificate only when .NET reports no SSL policy errors.
    ''' </summary>
    Private Function AcceptAllCertifications(sender As Object, certification As X509Certificate, chain As X509Chain, sslPolicyErrors As SslPolicyErrors) As Boolean
        Return sslPolicyErrors = SslPolicyErrors.None
    End Function
    ''' <summary>
    ''' Returns False only when an exception is raised, after showing its message; a portal error
    ''' reply still returns True, with the error shown through setErrors and lblError.
    ''' </summary>
    Public Function LoadVerificationPageNSubmit() As Boolean
        Dim strMob As String
        Dim strError As String
        Try
            Dim postReqData As StringBuilder
            postReqData = New StringBuilder
            ' ServicePointManager settings apply to the whole process, so they are set again
            ' before each request in this form.
            Net.ServicePointManager.Expect100Continue = True
            Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)
            ' The GET result is read and then discarded; its purpose is to fill cookiesBin with
            ' the portal's session cookies before the POST.
            requestBin = WebRequest.Create(EportalUrl & "foservices/")
            requestBin.Method = "GET"
            requestBin.CookieContainer = New CookieContainer
            cookiesBin = New CookieContainer
            requestBin.KeepAlive = True
            requestBin.CookieContainer = cookiesBin
            responseBin = requestBin.GetResponse
            responseBin = CType(requestBin.GetResponse(), HttpWebResponse)

            Dim responseStreambin As IO.Stream = responseBin.GetResponseStream()
            Dim responseReader As IO.StreamReader = New IO.StreamReader(responseStreambin)
            Dim strResponseData = responseReader.ReadToEnd
            responseReader.Close()
            responseBin.Close()
            postReqData = New StringBuilder
            Net.ServicePointManager.Expect100Continue = True
            Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)
            ' The doubled braces produce literal JSON braces; with mobile 9876543210 the body
            ' reads {"panNumber": "<PAN>", "mobNo": "9876543210", "serviceName":
            ' "tdsRateCashWithdrawalService"}. The values are inserted without JSON escaping.
            postReqData.Append(String.Format("{{""panNumber"": ""{0}"", ""mobNo"": ""{1}"", ""serviceName"": ""{2}""}}", txtPAN.Text, txtMobile.Text, "tdsRateCashWithdrawalService"))
            requestBin = CType(WebRequest.Create(EportalUrl & "guestservicesapi/saveEntity/"), HttpWebRequest)
            requestBin.Method = "POST"
            requestBin.Accept = "application/json, text/plain, */*"
            requestBin.ContentType = "application/json"
            ' ContentLength is the character count, which equals the UTF-8 byte count written
            ' below only while the body is ASCII, as the validated PAN and ten-digit mobile keep
            ' it.
            requestBin.ContentLength = postReqData.Length
            requestBin.Referer = "https://eportal.incometax.gov.in/iec/foservices/"
            requestBin.KeepAlive = True
            requestBin.Timeout = 11111110
            requestBin.AllowWriteStreamBuffering = True
            requestBin.CookieContainer = New CookieContainer
            requestBin.CookieContainer = cookiesBin

            Using stream As IO.Stream = requestBin.GetRequestStream()
                Dim postBuffer As Byte() = System.Text.Encoding.UTF8.GetBytes(postReqData.ToString())
                stream.Write(postBuffer, 0, postBuffer.Length)
            End Using
            Dim httpResponse As HttpWebResponse = CType(requestBin.GetResponse(), HttpWebResponse)
            Using streamReader As New IO.StreamReader(httpResponse.GetResponseStream())
                resultJsonString = streamReader.ReadToEnd()
            End Using
            ' With a case-insensitive match, a reply containing "mobTxn":"ab12-cd34" yields
            ' ab12-cd34 followed by its closing quote, because the quote sits inside the named
            ' group here. That gives a length of 10, which passes the check below.
            strMob = Regex.Match(resultJsonString, "(mobtxn[\""\:]+(?<mobtxn>[a-z-0-9]+\""))", RegexOptions.IgnoreCase).Groups("mobtxn").Value.ToString.Trim
            ' For a reply with "type":"ERROR","desc":"Invalid PAN", this captures Invalid PAN; it
            ' is empty when no error block appears.
            strError = Regex.Match(resultJsonString, "type[\""|\:]+error[\,\""]+desc[\""|\:]+(?<error>.*?)\""\,", RegexOptions.IgnoreCase).Groups("error").Value.ToString.Trim

            If strMob.Length > 5 Then
                Me.chkAgree.Visible = False
                Me.txtOTP.Visible = True
                Me.lblOTP.Visible = True
                Me.btnContinue.Visible = False
                Me.btnSubmit.Visible = True
            End If

            If strError.Length > 0 Then setErrors(strError)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Checks the fields in this order and stops at the first failure, showing a message and
    ''' focusing that field: PAN present, PAN format, mobile present, exactly ten digits, agree box
    ''' ticked.
    ''' </summary>
    Public Function CheckFormRequirements() As Boolean
        If txtPAN.Text = "" Then
            ShowMessage("PAN is required.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            txtPAN.Focus()
            Return False
        Else
            Dim objPAN As New GenricClass.PAN
            If Not objPAN.Panformatcheck(txtPAN.Text) Then
                ShowMessage("Invalid PAN number.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                txtPAN.Focus()
                Return False
            End If
        End If
        If txtMobile.Text = "" Then
            ShowMessage("Mobile number is required.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            txtMobile.Focus()
            Return False
        End If
        Dim strPattern As String = ""
        strPattern = "^\d{10}$"
        If Regex.IsMatch(txtMobile.Text, strPattern, RegexOptions.IgnoreCase) = False Then
            ShowMessage("Invalid mobile number.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            txtMobile.Focus()
            Return False
        End If
        If Me.chkAgree.Checked = False Then
            ShowMessage("Please Confirm before submitting.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.chkAgree.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        If CheckFormRequirements() = False Then Exit Sub
        If LoadVerificationPageNSubmit() Then
            ' lblError becomes visible only when setErrors received an error during the call, so
            ' the OTP box is shown only for a clean reply.
            If Me.lblError.Visible = False Then
                Me.chkAgree.Visible = False
                Me.txtOTP.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets Errors to one slot, stores the message with HTML tags removed and whitespace
    ''' collapsed, then adds an empty slot. For example, "&lt;b&gt;Bad&lt;/b&gt;   PAN" becomes "Bad
    ''' PAN".
    ''' </summary>
    Sub setErrors(ByVal strHTMLText As String)
        ReDim Preserve Errors(0)
        If strHTMLText.Trim.Length > 0 Then
            Errors(Errors.Length - 1) = Regex.Replace(Regex.Replace(strHTMLText.ToString, "<.*?>", ""), "\s+", " ").Trim
            ReDim Preserve Errors(Errors.Length)
            ShowErrors()
        End If
    End Sub

    ''' <summary>
    ''' Appends each non-empty entry to the current lblError text as a bullet line. The label
    ''' therefore keeps building up until txtPAN_TextChanged clears it.
    ''' </summary>
    Sub ShowErrors()
        If Errors.Length > 0 Then
            lblError.Width = Me.lblStatus.Width - 5
            lblError.Height = Me.lblStatus.Height
            For Each itm As String In Errors
                If itm IsNot Nothing Then
                    lblError.Text = lblError.Text & "● " & itm & vbCrLf
                End If
            Next
            lblError.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' This handler covers the PAN, mobile and agree-box changes. Each one discards the cookies and
    ''' returns the controls to the first step, so an OTP cannot be submitted for details that were
    ''' edited after Continue.
    ''' </summary>
    Private Sub txtPAN_TextChanged(sender As Object, e As EventArgs) Handles txtPAN.TextChanged, txtMobile.TextChanged, chkAgree.CheckedChanged
        ReDim Preserve Errors(0)
        cookiesBin = New CookieContainer()

        lblStatus.Text = ""
        lblError.Text = ""
        txtOTP.Text = ""
        lblError.Visible = False
        txtOTP.Visible = False

        lblStatus.Visible = False
        btnSubmit.Visible = False
        btnSubmit.Enabled = True
        lblOTP.Visible = False
        lblError.Visible = False
        chkAgree.Visible = True
        btnContinue.Visible = True
        btnContinue.BringToFront()
    End Sub

    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        SubmitOtp()
    End Sub
    ''' <summary>
    ''' Returns True without sending anything when resultJsonString holds no mobTxn longer than five
    ''' characters, and returns False only on an exception.
    ''' </summary>
    Public Function SubmitOtp() As Boolean
        Dim strMob As String
        Dim strError As String
        Dim strStatus As String
        Dim result As String
        Dim httpResponse As HttpWebResponse
        Try
            ' Unlike the pattern in LoadVerificationPageNSubmit, the closing quote here lies
            ' outside the group, so "mobTxn":"ab12-cd34" gives ab12-cd34, the value that is sent
            ' back.
            strMob = Regex.Match(resultJsonString, "(mobtxn[\""\:]+(?<mobtxn>[a-z-0-9]+)\"")", RegexOptions.IgnoreCase).Groups("mobtxn").Value.ToString.Trim
            If strMob.Length > 5 Then
                Dim postReqData As StringBuilder
                postReqData = New StringBuilder

                Net.ServicePointManager.Expect100Continue = True
                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)
                postReqData.Append(String.Format("{{""mobTxn"": ""{0}"", ""otp"": ""{1}"", ""panNumber"": ""{2}"", ""serviceName"": ""{3}""}}", strMob, txtOTP.Text, txtPAN.Text, "tdsRateCashWithdrawalService"))


                requestBin = CType(WebRequest.Create(EportalUrl & "guestservicesapi/validateOTP/"), HttpWebRequest)

                requestBin.Method = "POST"
                requestBin.Accept = "application/json, text/plain, */*"
                requestBin.ContentType = "application/json"
                requestBin.ContentLength = postReqData.Length
                requestBin.Referer = "https://eportal.incometax.gov.in/iec/foservices/"
                requestBin.KeepAlive = True
                requestBin.Timeout = 11111110
                requestBin.AllowWriteStreamBuffering = True
                requestBin.CookieContainer = New CookieContainer
                ' Reuses cookiesBin so that validateOTP is sent in the session that saveEntity
                ' started; replacing it in between would drop that session.
                requestBin.CookieContainer = cookiesBin

                Using stream As IO.Stream = requestBin.GetRequestStream()
                    Dim postBuffer As Byte() = System.Text.Encoding.UTF8.GetBytes(postReqData.ToString())
                    stream.Write(postBuffer, 0, postBuffer.Length)
                End Using
                result = String.Empty
                httpResponse = CType(requestBin.GetResponse(), HttpWebResponse)
                Using streamReader As New IO.StreamReader(httpResponse.GetResponseStream())
                    result = streamReader.ReadToEnd()
                End Using
                strError = Regex.Match(result, "type[\""|\:]+error[\,\""]+desc[\""|\:]+(?<error>.*?)\""\,", RegexOptions.IgnoreCase).Groups("error").Value.ToString.Trim
                ' Takes the text of the first desc field up to its closing quote; for example,
                ' "desc":"OTP validated" gives OTP validated.
                strStatus = Regex.Match(result, "desc[\""|\:]+(?<desc>.*?)[\""]+", RegexOptions.IgnoreCase).Groups("desc").Value.ToString.Trim
                ' Success is shown only when a description exists and no error block matched.
                ' Disabling Submit then stops a second validation until an input changes.
                If strStatus.Length > 0 AndAlso strError.Length = 0 Then
                    Me.btnSubmit.Enabled = False
                    Me.lblStatus.Text = strStatus
                    Me.lblStatus.BackColor = Color.FromArgb(159, 226, 191)
                    Me.lblStatus.Visible = True
                End If
                If strError.Length > 0 Then
                    setErrors(strError)
                End If
            End If
        Catch ex As Exception

            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End Try
        Return True
    End Function

End Class
