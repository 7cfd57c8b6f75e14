' Checks a TAN with a mobile OTP by starting the external GetCsiApp.exe and trading plain files
' with it in the application's startup folder. Proceed starts the helper with the TAN, category,
' state and mobile number as quoted arguments. Timer2 then polls: Error.txt means failure, a
' running GetCsiApp process means keep waiting, and once the process has gone the CSI file and
' TANVerify.txt decide the outcome. OTP and resend requests go back through a .csi file named
' after the TAN. Timer1 only animates the progress bar, and Option Compare Text makes every = and
' <> string test in this file ignore case, including the check on the button caption.
Option Compare Text
Imports System.IO
Imports System.Text.RegularExpressions
Public Class frmTanverification
    Dim DocType As Integer = -1
    Dim TanNo As String = ""
    Dim sPopServlet As String = ""
    Dim sSubmitTdsn As String = ""
    Dim Category As String = ""
    Dim StateName As String = ""
    ''' <summary>
    ''' These are Shared, so code can read them without an instance after the form has closed.
    ''' OrganizationName starts as the constructor's value and may be replaced by the name taken
    ''' from TANVerify.txt.
    ''' </summary>
    Public Shared OrganizationName As String = ""
    Public Shared CSIFileName As String = ""
    ''' <summary>
    ''' Holds the text of the CSI file once the helper has exited. Timer2 clears it only after
    ''' reporting an error, so a value from an earlier tick can remain when no new CSI file is
    ''' found.
    ''' </summary>
    Public IsLoginError As String = ""
    Private Sub frmTanverification_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.lblMessage.Visible = False
        Me.btnSubmitOTP.Text = "Proceed"
    End Sub
    Private Sub GetTanDetail()
        Try
            Dim vTanNo As String = ""
            Dim vTanName As String = ""
            Dim vTanCity As String = ""
            Dim vTanState As String = ""
            ' Builds the message from the four local values declared just above, then copies the
            ' name and the trimmed TAN into the default instance of frmOrganizationInfo before
            ' closing.
            Dim str As String = "Valid TAN No." & vbNewLine & vbNewLine & "TAN:- " & vTanNo & vbNewLine & "Name of TAN:- " & vTanName
            ShowMessage(str, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            frmOrganizationInfo.txtOrgName.Text = vTanName
            frmOrganizationInfo.txtTAN.Text = vTanNo.ToString.Trim
            Me.Close()
            Me.Dispose()

        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Private Sub StartProgress()
        pg1.Visible = True
        pg1.Maximum = 100
        pg1.Minimum = 0
        pg1.Value = 0
        Me.Timer1.Enabled = True
        plswait.Visible = True
        Try
            Timer1.Start()
        Catch ex As Exception
            getErrorMsg()
        End Try
        ' DoEvents and Refresh paint the progress bar and the wait label at once, before the
        ' caller goes on working on the UI thread.
        Application.DoEvents()
        Me.Refresh()
    End Sub
    Private Sub StopProgress()
        pg1.Visible = False
        plswait.Visible = False
        Me.Timer1.Stop()
    End Sub
    Private Sub btnok_Click(sender As System.Object, e As System.EventArgs) Handles btnok.Click
        btnok.Enabled = False
        ' Only an empty captcha is handled here. The button is turned back on so the user can try
        ' again; otherwise it stays disabled.
        If txtcaptcha.Text = "" Then
            ShowMessage("Please enter Captcha code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            btnok.Enabled = True
        Else
        End If
    End Sub
    Public Sub New(ByVal sTanno As String, ByVal sCategory As String, ByVal sStateName As String, ByVal sOrgName As String)
        InitializeComponent()
        ' WS_EX_COMPOSITED makes Windows double-buffer the form and its child controls, which cuts
        ' flicker from the frequent progress and visibility changes.
        Dim iExstyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        iExstyle = iExstyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, iExstyle)

        TanNo = sTanno
        StateName = sStateName
        OrganizationName = sOrgName
        ' Keeps the text after the first "-", so "12-Company" becomes "Company". With no "-",
        ' IndexOf returns -1 and the whole string is kept.
        Category = sCategory.Substring(sCategory.IndexOf("-") + 1)
    End Sub
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Adds 2 on each tick starting from 0, so the bar lands exactly on 100 after 50 ticks and
        ' wraps to 0 on the next tick.
        If pg1.Value = pg1.Maximum Then
            pg1.Value = 0
        Else
            pg1.Value = pg1.Value + 2
        End If
    End Sub


    Private Sub frmTanverification_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        pg1.Visible = False
        plswait.Visible = True
        btnSubmitOTP.Visible = True
        ' Deletes result files left over from an earlier run, so the first Timer2 tick cannot
        ' mistake them for this run's outcome.
        If File.Exists(Application.StartupPath & "\Error.txt") Then
            File.Delete(Application.StartupPath & "\Error.txt")
        End If
        If File.Exists(Application.StartupPath & "\TANVerify.txt") Then
            File.Delete(Application.StartupPath & "\TANVerify.txt")
        End If
    End Sub
    Sub StartProcess()
        Try
            ' Calls KillGetCSIapp before launching, the same call the Closing handler makes, so
            ' this launch does not start alongside an earlier helper.
            KillGetCSIapp()
            If IsConnectionAvailable() Then
                DocType = 0
                StartProgress()
                Dim T As New uploadFvuParam
                If File.Exists(Application.StartupPath & "\GetCsiApp.exe") Then

                    Dim proc As New ProcessStartInfo()
                    proc.FileName = Application.StartupPath & "\GetCsiApp.exe"
                    T.UserId = TanNo
                    T.Pwd = Category
                    T.FormCode = StateName
                    T.FinancialYear = Me.txtMobileNo.Text.Trim
                    T.Quarter = "-"
                    T.fileUrl = "-"
                    T.ReturnType = "-"
                    T.UploadArgument = "knowTAN"
                    ' Wraps each of the nine values in double quotes and separates them with
                    ' spaces, so a value with a space such as a two-word state name still arrives
                    ' as one argument. The order must match what GetCsiApp.exe expects.
                    Dim ObjectParams = """" + My.Settings.RequestType + """ """ + T.UserId + """ """ + T.Pwd + """ """ + T.FormCode + """ """ + T.FinancialYear + """ """ + T.Quarter + """ """ + T.ReturnType + """ """ + T.fileUrl + """ """ + T.UploadArgument + """"
                    proc.Arguments = ObjectParams
                    ' Disposing the Process object only frees this handle and leaves the helper
                    ' running. Timer2 later finds the helper by name instead.
                    Using p As Process = Process.Start(proc)
                    End Using
                    Timer1.Enabled = True
                    Timer2.Enabled = True
                    pg1.Visible = True
                    plswait.Visible = True
                    lblMessage.Visible = True
                    ' This waits up to 10 seconds while still pumping messages, so both timers
                    ' tick and the form repaints. The button stays disabled during the wait.
                    btnSubmitOTP.Enabled = False
                    Dim waitUntil As DateTime = DateTime.Now.AddMilliseconds(10000)
                    While DateTime.Now < waitUntil AndAlso Timer2.Enabled AndAlso Not Me.IsDisposed
                        Application.DoEvents()
                        Threading.Thread.Sleep(50)
                    End While
                    ' The loop also stops early once Timer2 has disabled itself after reaching a
                    ' result. In that case the OTP controls are not shown.
                    If Me.IsDisposed Then Return
                    btnSubmitOTP.Enabled = True
                    If Not Timer2.Enabled Then Return
                    Me.RadLabel8.Text = "Mobile OTP*"
                    Me.btnSubmitOTP.Text = "Submit OTP"
                    Me.txtMobileNo.Visible = True
                    Me.RadLabel8.Visible = True
                    Me.lblResendOtp.Visible = True
                    Me.btnSubmitOTP.Visible = True
                    Me.lblMessage.Visible = False
                    Me.pnlMobile.Visible = True

                    Application.DoEvents()
                End If
            Else
                ' When offline, the message appears unless frmCSIDownload.CSIFileName equals
                ' "4.0"; in that case the form closes quietly instead.
                If frmCSIDownload.CSIFileName <> "4.0" Then
                    ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Else
                    Timer1.Enabled = False
                    Me.Close()
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        Dim Proces() As Process = Process.GetProcessesByName("GetCsiApp")
        ' Error.txt takes priority over everything else: it stops both timers and shows the file's
        ' text in the label.
        If File.Exists(Application.StartupPath & "\Error.txt") Then
            StopProgress()
            Timer1.Enabled = False
            Timer2.Enabled = False
            Me.lblMessage.Text = File.ReadAllText(Application.StartupPath & "\Error.txt").ToString()
            Me.lblMessage.Visible = True
            Me.lblMessage.BringToFront()
        Else
            ' While there is no error, the OTP controls are shown again on every tick, which
            ' undoes the hiding done in btnSubmitOTP_Click.
            Me.RadLabel8.Text = "Mobile OTP*"
            Me.btnSubmitOTP.Text = "Submit OTP"
            Me.txtMobileNo.Visible = True
            Me.RadLabel8.Visible = True
            Me.lblResendOtp.Visible = True
            Me.btnSubmitOTP.Visible = True
            Me.lblMessage.Visible = True
            Me.pnlMobile.Visible = True
            Application.DoEvents()
            ' While any GetCsiApp process is still running, the tick does nothing more and waits
            ' for the next poll.
            If Proces.Length > 0 Then

            Else
                CSIFileName = TreatmentOfCsiFiles(TanNo)
                If CSIFileName <> "" Then
                    IsLoginError = File.ReadAllText(CSIFileName)
                End If
                ' Contains is case-sensitive and is not affected by Option Compare Text, so only
                ' the exact word "Error" stops the check here.
                If IsLoginError.Contains("Error") Then
                    Timer1.Enabled = False
                    Timer2.Enabled = False
                    ShowMessage(IsLoginError, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    CSIFileName = ""
                    IsLoginError = ""
                    Return
                End If
                If File.Exists(Application.StartupPath & "\TANVerify.txt") Then
                    Timer1.Enabled = False
                    Timer2.Enabled = False
                    pg1.Visible = False
                    plswait.Visible = False
                    Dim str As String = ""
                    Me.lblMessage.Text = str
                    str = File.ReadAllText(Application.StartupPath & "\TANVerify.txt").ToString()
                    If str.Trim() = "" Then
                    Else
                        ' This comparison ignores case because of Option Compare Text.
                        If str.Trim() = "Items per page:Search: 1025501 of 1 pages" Then
                            ShowMessage("Max wrong OTP reached. Please try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            Me.Close()
                        End If

                        Try
                            ' Captures the text after "Name", one or more spaces, a colon and one
                            ' or more spaces, up to the first newline; "Name : ABC LTD\n" gives
                            ' "ABC LTD". With no match the value is empty and no prompt appears.
                            Dim resultorgName As String = Regex.Match(str, "Name\s+\:\s+(?<Name>.*?)\n", RegexOptions.IgnoreCase).Groups("Name").Value.ToString.Trim
                            ' The user is asked only when the captured name is non-empty and
                            ' differs ignoring case, so "abc ltd" against "ABC LTD" does not
                            ' prompt.
                            If resultorgName.Trim.ToUpper <> OrganizationName.ToUpper AndAlso resultorgName.Trim <> "" Then
                                If MsgBox("Organization Name is different from e-filing portal. Do you want to update Organization Name as on e-filing portal?", vbYesNo, sProdName) = MsgBoxResult.Yes Then
                                    OrganizationName = resultorgName
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        Me.pnlMobile.Visible = False
                        Me.lblMessage.Text = str
                        Me.lblMessage.Visible = True
                        Me.lblMessage.BringToFront()
                        Timer2.Enabled = False
                        Application.DoEvents()
                    End If
                Else
                    ' If the helper has exited and left no TANVerify.txt, the form simply closes
                    ' without a message.
                    Timer1.Enabled = False
                    Timer2.Enabled = False
                    Me.Close()

                End If
            End If
        End If
    End Sub

    Private Sub lblResendOtp_Click(sender As System.Object, e As System.EventArgs) Handles lblResendOtp.Click
        Me.lblMessage.Text = ""
        Me.lblMessage.Visible = False
        ' Asks for a new OTP by overwriting the TAN's .csi file with "ResendOTP", then clears the
        ' OTP box for the next code.
        WriteOptionsToCSIFile("ResendOTP")
        Me.txtMobileNo.Text = ""
        Me.RadLabel8.Visible = True
        Me.txtMobileNo.Visible = True
        Application.DoEvents()
    End Sub

    Private Sub btnSubmitOTP_Click(sender As System.Object, e As System.EventArgs) Handles btnSubmitOTP.Click
        Me.lblMessage.Text = ""
        Me.lblMessage.Visible = False
        ' The trimmed text is written first, even in Proceed mode, where the box still holds the
        ' mobile number. StartProcess also reads the box before it is cleared below.
        WriteOptionsToCSIFile(Me.txtMobileNo.Text.Trim)
        If File.Exists(Application.StartupPath & "\Error.txt") Then
            File.Delete(Application.StartupPath & "\Error.txt")
        End If
        ' Only the first click, while the caption is still "Proceed", launches the helper. After
        ' StartProcess changes the caption, later clicks only write the OTP to the .csi file.
        If btnSubmitOTP.Text = "Proceed" Then
            StartProcess()
        End If
        Me.txtMobileNo.Text = ""
        Me.txtMobileNo.Visible = False
        Me.RadLabel8.Visible = False
        Me.btnSubmitOTP.Visible = False
        Me.pnlMobile.Visible = False
        Application.DoEvents()
    End Sub
    Sub WriteOptionsToCSIFile(ReqestOption As String)
        ' The file is named after the TAN, for example TANNO.csi in the startup folder, and holds
        ' only the most recent option written.
        Dim Filename As String = Me.TanNo
        If File.Exists(Application.StartupPath.ToString & "\" & Filename & ".csi") Then
            File.Delete(Application.StartupPath.ToString & "\" & Filename & ".csi")
        End If
        File.WriteAllText(Application.StartupPath.ToString & "\" & Filename & ".csi", ReqestOption)
    End Sub

    Private Sub txtMobileNo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobileNo.KeyPress
        ' Allows digits and control keys such as Backspace. Any other key is changed to the null
        ' character, so the box does not receive it.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub frmTanverification_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Makes the same KillGetCSIapp call as StartProcess whenever the form closes, including
        ' the closes started from Timer2.
        KillGetCSIapp()
    End Sub
End Class
