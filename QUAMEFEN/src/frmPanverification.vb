' Verifies a PAN by launching the external GetCsiApp.exe helper with the PAN as an argument,
' showing a looping progress bar while it runs, then showing the text of PANVerify.txt from the
' startup folder once the helper has exited. The constructor stores the PAN, the name parts and
' the calling deductee form. Load removes any leftover result file. Shown kills earlier helper
' instances, starts the helper and enables Timer2. Timer2 polls until no GetCsiApp process
' remains, then reads the file or closes the form. Closing kills the helper again, and the shared
' UpdateNameASDIT writes a name back to whichever deductee form was registered.
Option Compare Text
#Region " Imports Directives "
Imports System
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports GenricClass
Imports System.Web
Imports Telerik.WinControls


#End Region

Public Class frmPanverification
    ''' <summary>
    ''' Starts at -1, is set to 0 when the helper is launched and to 1 by SetDataOld.
    ''' </summary>
    Dim DocType As Integer = -1
    Dim sPopServlet As String = ""
    ''' <summary>
    ''' These are Shared because UpdateNameASDIT is Shared, so the most recently constructed
    ''' instance decides which form receives the name.
    ''' </summary>
    Private Shared mForm As FrmDeducteeMaster
    Private Shared nForm As FrmDeducteeMasterRevised
    Private Shared GHForm As FrmDeducteeMaster15GH
    Private Shared IsRevised As Boolean
    Dim sSubmitTdsn As String = ""
    Dim getCaptchaPath As String = ""
    Dim PanNo, Fistname, MiddleName, LastName As String
    ''' <summary>
    ''' Picks the revised or original form by IsRevised. If that field is Nothing, the property
    ''' access throws and the Catch writes the trimmed name to the 15GH form instead.
    ''' </summary>
    Public Shared Sub UpdateNameASDIT(fname As String)
        Try
            If IsRevised = True Then
                nForm.txtName.Text = fname.Trim
            Else
                mForm.txtName.Text = fname.Trim
            End If
        Catch ex As Exception
            GHForm.txtName.Text = fname.Trim
        End Try

    End Sub
    Private Sub frmPanverification_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        ' Timer2 takes the mere existence of this file as the result, so a file left from an
        ' earlier run must go first. A failed delete is ignored.
        If System.IO.File.Exists(Application.StartupPath & "\PANVerify.txt") = True Then
            Try
                File.Delete(Application.StartupPath & "\PANVerify.txt")
            Catch ex As Exception

            End Try
        End If

    End Sub
    Private Sub DeleteCaptcha()
        Dim img As Image
        Try
            ' The image is detached from the PictureBox before being disposed, so the control no
            ' longer paints a disposed object. Any failure, including an empty box, is swallowed.
            img = PictureBox1.Image
            PictureBox1.Image = Nothing
            img.Dispose()
            If System.IO.Directory.Exists(Application.StartupPath & "\Temp") = True Then
                System.IO.Directory.Delete(Application.StartupPath & "\Temp", True)
            End If
        Catch ex As Exception

        End Try
    End Sub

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
        ' DoEvents and Refresh let the bar and the wait label paint before the helper is launched.
        Application.DoEvents()
        Me.Refresh()
    End Sub
    Private Sub StopProgress()
        pg1.Visible = False
        plswait.Visible = False
        Timer1.Stop()

    End Sub
    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        btnok.Enabled = False
        If txtcaptcha.Text = "" Then
            btnok.Enabled = True
            ShowMessage("Please enter Captcha code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If


    End Sub
    Private Sub SetDataOld()
        Try
            DocType = 1
            Timer1.Enabled = True
            Timer1.Enabled = True

        Catch ex As Exception
            getErrorMsg()

        End Try
    End Sub
    Sub New(sPanno As String, sfirst As String, smiddle As String, sLast As String, pForm As Object, IsRev As Boolean, Optional ForGHForm As String = "")
        ' This call is required by the designer.
        InitializeComponent()
        ' WS_EX_COMPOSITED makes Windows double-buffer the window and its child controls, which
        ' reduces flicker while the progress bar animates.
        Dim wsStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        wsStyle = (wsStyle Or NativeWinAPI.WS_EX_COMPOSITED)
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, wsStyle)
        ' Add any initialization after the InitializeComponent() call.
        PanNo = sPanno
        Fistname = sfirst
        MiddleName = smiddle
        LastName = sLast
        IsRevised = IsRev
        ' Under Option Compare Text this match is case-insensitive.
        If ForGHForm = "FrmDeducteeMaster15GH" Then
            GHForm = CType(pForm, FrmDeducteeMaster15GH)
        End If

        ' A pForm of another type leaves the field Nothing, so UpdateNameASDIT writes to the 15GH
        ' form instead.
        Try
            If IsRev = True Then
                nForm = TryCast(pForm, FrmDeducteeMasterRevised)
            Else
                mForm = TryCast(pForm, FrmDeducteeMaster)
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Steps of 2 from 0 land exactly on 100, so one loop is 50 ticks before the bar resets to
        ' 0.
        If pg1.Value = pg1.Maximum Then
            Try

            Catch ex As Exception

            End Try
            pg1.Value = 0
        Else
            pg1.Value = pg1.Value + 2
        End If
    End Sub
    Private Sub DeletePanCaptcha()
        Try
            If IO.Directory.Exists(Application.StartupPath.ToString & "\Pantmp") = True Then
                IO.Directory.Delete(Application.StartupPath.ToString & "\Pantmp", True)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmPanverification_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' Clearing older instances first matters because Timer2 detects completion by process
            ' name alone.
            KillGetCSIapp()
            If IsConnectionAvailable() = True Then
                DocType = 0
                StartProgress()
                Dim oParam As New uploadFvuParam
                If System.IO.File.Exists(Application.StartupPath & "\GetCsiApp.exe") = True Then
                    Dim psi As System.Diagnostics.ProcessStartInfo = New ProcessStartInfo()
                    psi.FileName = Application.StartupPath & "\GetCsiApp.exe"
                    oParam.UserId = PanNo
                    oParam.Pwd = "-"
                    oParam.FormCode = "-"
                    oParam.FinancialYear = "-"
                    oParam.Quarter = "-"
                    oParam.fileUrl = "-"
                    oParam.ReturnType = "-"
                    oParam.UploadArgument = "VerifyPAN"

                    ' Builds nine quoted arguments: the request type from settings, the PAN with
                    ' double quotes stripped so it cannot break the quoting, six "-" placeholders,
                    ' and "VerifyPAN" last. ReturnType is passed before fileUrl.
                    psi.Arguments = Chr(34) & My.Settings.RequestType & Chr(34) & " " & Chr(34) & Replace(oParam.UserId, Chr(34), "") & Chr(34) & " " & Chr(34) & oParam.Pwd & Chr(34) & " " & Chr(34) & oParam.FormCode & Chr(34) & " " & Chr(34) & oParam.FinancialYear & Chr(34) & " " & Chr(34) & oParam.Quarter & Chr(34) & " " & Chr(34) & oParam.ReturnType & Chr(34) & " " & Chr(34) & oParam.fileUrl & Chr(34) & " " & Chr(34) & oParam.UploadArgument & Chr(34)

                    ' Disposing only releases the Process object. It does not wait for the helper,
                    ' which keeps running while Timer2 watches for it to exit.
                    Using google As Process = Process.Start(psi)
                    End Using
                    Timer2.Enabled = True
                Else
                    StopProgress()
                    ShowMessage("GetCsiApp.exe was not found in the application folder", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            Else
                ' When offline, a CSIFileName of "4.0" closes the form silently. Any other value
                ' shows a message and leaves the form open.
                If frmCSIDownload.CSIFileName <> "4.0" Then
                    ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                Else
                    Timer1.Enabled = False
                    Me.Close()

                End If


            End If
        Catch ex As Exception
            ' Any exception during launch flags the error on FrmDeducteeMaster and closes this
            ' form.
            FrmDeducteeMaster.IsError = True
            Me.Close()
        End Try

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim p() As Process = System.Diagnostics.Process.GetProcessesByName("GetCsiApp")
        ' An empty array means no process named GetCsiApp is running, whoever started it.
        If p.Length <= 0 Then
            Timer1.Enabled = False
            Timer2.Enabled = False
            If System.IO.File.Exists(Application.StartupPath & "\PANVerify.txt") = True Then
                Timer1.Enabled = False
                Timer2.Enabled = False
                pg1.Visible = False

                plswait.Visible = False
                Dim text As String = ""
                text = System.IO.File.ReadAllText(Application.StartupPath & "\PANVerify.txt").ToString
                ' Keeps the text after the first colon. With no colon, IndexOf gives -1 and the
                ' start becomes 0, so the whole text stays. For example, "Status: This PAN has
                ' already been registered. Please retry." becomes "This PAN has already been
                ' registered." and then gets " Valid PAN" appended.
                text = text.Substring(text.IndexOf(":") + 1)
                text = text.Trim
                text = text.Replace("Please retry.", "").Trim
                If text = "This PAN has already been registered." Then
                    text = text & " Valid PAN"
                End If
                lblMessage.Text = text
                Application.DoEvents()
            Else
                ' The helper exited without leaving a result file, so the form simply closes.
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmPanverification_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Ends the helper if the form closes before it finishes.
        KillGetCSIapp()
    End Sub
End Class
