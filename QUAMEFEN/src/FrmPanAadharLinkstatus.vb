' Checks a PAN and Aadhaar link status by running the GetCsiApp.exe helper next to the application
' and showing the text it writes to AadharLinkStatus.txt. The constructor stores both numbers, and
' the Shown handler starts the progress animation and launches the helper with them. Timer1
' animates the progress bar while Timer2 polls until no GetCsiApp process is left, then reads the
' result file into lblMessage. A result file left over from an earlier run is deleted on Load, and
' KillGetCSIapp is called both before launching and when the form closes. Option Compare Text
' makes the = and <> string comparisons in this file, such as the one in the Shown handler,
' case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Drawing.Printing
Imports System.Security.Cryptography.X509Certificates
Imports GenerateSelectionQuary


Public Class frmPanAadharLinkStatus
    Private Shared mForm As FrmDeducteeMaster
    Private Shared IsRevised As Boolean
    Private DocType As Integer = -1
    Private PanNo As String
    Private AadharNumber As String
    Private Sub frmPanAadharLinkStatus_Load(sender As Object, e As EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        ' The result file is deleted so that Timer2 cannot display a previous run's output. A
        ' failure to delete it is ignored.
        If System.IO.File.Exists(Application.StartupPath & "\AadharLinkStatus.txt") Then
            Try
                System.IO.File.Delete(Application.StartupPath & "\AadharLinkStatus.txt")
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Resets the bar to the 0 to 100 range, starts Timer1 and shows the wait label. DoEvents and
    ''' Refresh let them paint before the Shown handler goes on to launch the helper.
    ''' </summary>
    Private Sub StartProgress()
        pg1.Visible = True
        pg1.Maximum = 100
        pg1.Minimum = 0
        pg1.Value = 0
        Timer1.Enabled = True
        plswait.Visible = True
        Try
            Timer1.Start()
        Catch ex As Exception
            getErrorMsg()
        End Try
        System.Windows.Forms.Application.DoEvents()
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Hides the bar and the wait label and stops Timer1, undoing StartProgress.
    ''' </summary>
    Private Sub StopProgress()
        pg1.Visible = False
        plswait.Visible = False
        Timer1.Stop()
    End Sub
    Private Sub SetDataOld()
        Try
            Me.DocType = 1
            Timer1.Enabled = True
            Timer1.Enabled = True

        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub


    ''' <summary>
    ''' The PAN and Aadhaar number are only stored here. They are read when the form is shown.
    ''' </summary>
    Public Sub New(ByVal sPanno As String, sAadharNumber As String, ByVal IsRev As Boolean)

        ' This call is required by the designer.
        InitializeComponent()
        Dim Ex As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' Adds the composited extended style to the window's existing styles, so the form and its
        ' child controls are painted double-buffered.
        Ex = Ex Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, Ex)
        ' Add any initialization after the InitializeComponent() call.
        PanNo = sPanno
        AadharNumber = sAadharNumber
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The bar climbs by 2 on each tick: 0, 2, …, 100. On the tick after it reaches 100 it
        ' wraps back to 0, so one sweep takes 50 ticks.
        If pg1.Value = pg1.Maximum Then
            pg1.Value = 0
        Else
            pg1.Value = pg1.Value + 2
        End If
    End Sub

    Private Sub frmPanAadharLinkStatus_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            KillGetCSIapp()
            If IsConnectionAvailable() Then
                Me.DocType = 0
                StartProgress()
                Dim getCsiParam As New getCsiParam
                ' Timer2 is enabled only when the helper executable exists.
                If System.IO.File.Exists(Application.StartupPath & "\GetCsiApp.exe") Then
                    Dim setting As New ProcessStartInfo
                    setting.FileName = Application.StartupPath & "\GetCsiApp.exe"
                    ' Embedded double quotes are stripped so that each value stays inside its own
                    ' quoted argument.
                    getCsiParam.pan = Replace(PanNo, """", "")
                    getCsiParam.pwd = Replace(AadharNumber, """", "")
                    Dim str As String = """" & My.Settings.RequestType & """ """
                    ' With request type T, PAN P and number N, the arguments become "T" "P" "N"
                    ' "AadharLinkStatus". The last argument matches the name of the result file
                    ' Timer2 reads.
                    str = str & getCsiParam.pan & """ """ & getCsiParam.pwd & """ ""AadharLinkStatus"""
                    setting.Arguments = str
                    ' Using disposes the returned Process handle straight away without waiting for
                    ' the helper. Completion is detected by Timer2 instead.
                    Using procF As Process = Process.Start(setting)
                    End Using
                    Timer2.Enabled = True

                End If
            Else
                ' When CSIFileName differs from "4.0", the message is shown and the form stays
                ' open. Otherwise the animation is stopped and the form closes.
                If frmCSIDownload.CSIFileName <> "4.0" Then
                    ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

                Timer1.Enabled = False
                Me.Close()
            End If
        Catch ex As Exception
            ' Any exception during launch flags FrmDeducteeMaster.IsError and closes the form.
            FrmDeducteeMaster.IsError = True
            Me.Close()
        End Try

    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Matching is by process name, so a GetCsiApp process started elsewhere also keeps this
        ' timer waiting.
        Dim pname() As Process = Process.GetProcessesByName("GetCsiApp")

        If pname.Length > 0 Then
        Else
            Timer1.Enabled = False
            Timer2.Enabled = False
            If IO.File.Exists(Application.StartupPath & "\AadharLinkStatus.txt") Then
                Timer1.Enabled = False
                Timer2.Enabled = False
                pg1.Visible = False
                plswait.Visible = False
                Dim s As String = ""
                s = IO.File.ReadAllText(Application.StartupPath & "\AadharLinkStatus.txt").ToString
                Try
                    ' Keeps only the text before "Refer FAQ". For example, "Linked. Refer FAQ 5"
                    ' becomes "Linked. ". When the marker is absent, IndexOf returns -1, Substring
                    ' throws, the exception is swallowed and the whole text is shown.
                    s = s.Substring(0, s.IndexOf("Refer FAQ"))
                Catch ex As Exception

                End Try

                lblMessage.Text = s
                System.Windows.Forms.Application.DoEvents()


            End If

        End If
    End Sub

    ''' <summary>
    ''' Calling KillGetCSIapp here means closing the form mid-check also deals with a helper that is
    ''' still running.
    ''' </summary>
    Private Sub frmPanAadharLinkStatus_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing

        KillGetCSIapp()
    End Sub
End Class
''' <summary>
''' Holds an error text and a result text. Each is reachable both through its public field and
''' through a property that simply reads or writes that field.
''' </summary>
Public Class ClsUploadTDSResultError
    Public pError As String
    Public pResult As String
    Public Property sError() As String
        Get
            Return Me.pError
        End Get
        Set(ByVal Value As String)
            Me.pError = Value
        End Set
    End Property

    Public Property Result() As String
        Get
            Return Me.pResult
        End Get
        Set(ByVal Value As String)
            Me.pResult = Value
        End Set
    End Property
End Class
''' <summary>
''' Carries login values, request and logout URLs, the login result and the response string. Each
''' property only wraps its public field, so reads and writes through either route see the same
''' value.
''' </summary>
Public Class DitLoginParam
    Public pAssessmentYear As String
    Public pFinancialYear As String
    Public pUserId As String
    Public pPassword As String
    Public pDateOfBirth As String
    Public pCaptchaCode As String
    Public pLoginRequestId As String
    Public pRequesturl As String
    Public pLogoutUrl As String

    Public pLoginResult As String
    Public presponseString As String

    Public pLoginID As String
    Public Property AssessmentYear() As String
        Get
            Return Me.pAssessmentYear
        End Get
        Set(ByVal Value As String)
            Me.pAssessmentYear = Value
        End Set
    End Property

    Public Property FinancialYear() As String
        Get
            Return Me.pFinancialYear
        End Get
        Set(ByVal Value As String)
            Me.pFinancialYear = Value
        End Set
    End Property

    ' Get or set the userId
    Public Property UserId() As String
        Get
            Return Me.pUserId
        End Get
        Set(ByVal Value As String)
            Me.pUserId = Value
        End Set
    End Property

    ' Get or set the password
    Public Property Password() As String
        Get
            Return Me.pPassword
        End Get
        Set(ByVal Value As String)
            Me.pPassword = Value
        End Set
    End Property

    ' Get or set the dateofbirth
    Public Property DateOfBirth() As String
        Get
            Return Me.pDateOfBirth
        End Get
        Set(ByVal Value As String)
            Me.pDateOfBirth = Value
        End Set
    End Property

    ' Get or set the captchacode
    Public Property CaptchaCode() As String
        Get
            Return Me.pCaptchaCode
        End Get
        Set(ByVal Value As String)
            Me.pCaptchaCode = Value
        End Set
    End Property

    ' Get or set the loginrequestid
    Public Property LoginRequestId() As String
        Get
            Return Me.pLoginRequestId
        End Get
        Set(ByVal Value As String)
            Me.pLoginRequestId = Value
        End Set
    End Property


    Public Property Requesturl() As String
        Get
            Return Me.pRequesturl
        End Get
        Set(ByVal Value As String)
            Me.pRequesturl = Value
        End Set
    End Property

    Public Property LogoutUrl() As String
        Get
            Return Me.pLogoutUrl
        End Get
        Set(ByVal Value As String)
            Me.pLogoutUrl = Value
        End Set
    End Property

    Public Property LoginResult() As String
        Get
            Return Me.pLoginResult
        End Get
        Set(ByVal Value As String)
            Me.pLoginResult = Value
        End Set
    End Property

    Public Property responseString() As String
        Get
            Return Me.presponseString
        End Get
        Set(ByVal Value As String)
            Me.presponseString = Value
        End Set
    End Property

    Public Property LoginID() As String
        Get
            Return Me.pLoginID
        End Get
        Set(ByVal Value As String)
            Me.pLoginID = Value
        End Set
    End Property
End Class
