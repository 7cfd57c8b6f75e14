' Shared helpers for a WinForms desktop application. The main parts are a Telerik message-box
' wrapper that the other routines here use for prompts and error reports, small file and process
' utilities that swap in replacement updater executables, and routines that track sessions in the
' UserLoginChk table. The session SQL is Jet/Access style (counter column, * as LIKE wildcard)
' built by concatenation, with apostrophes doubled in every quoted value. It relies on globals
' strUser, Log_Server and conn, and on strClient, which serverAutoLogin fills with the machine
' name. chkAndCreateUserLoginTable inserts this host's row, UserWorking refreshes its LoginTime
' and sets LoggedIn to 1, SetWorkingUser deletes users idle over 600 seconds, and UserLogoff or
' ExitUserLogoff delete rows by user name. Option Compare Text makes every = string comparison in
' the module case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.IO
Imports DataAccessLayer.ClsDLDataManager
Imports System.Text
Imports QUAMEFEN.ValreLix
Imports GenricClass.GenricClass
Imports Telerik.WinControls


Module modCommon

    ''' <summary>
    ''' Filled by serverAutoLogin from a DNS lookup, after which its HostName is overwritten with
    ''' the local machine name.
    ''' </summary>
    Public strServer As IPHostEntry


    ''' <summary>
    ''' Index 0 starts the calculator and 1 starts Notepad; any other value does nothing.
    ''' </summary>
    Public Sub GetOtherTools(ByVal iToolName As Integer)
        Select Case iToolName
            Case 0
                Call Process.Start("Calc.exe")
            Case 1
                Call Process.Start("Notepad.exe")
        End Select
    End Sub

    ''' <summary>
    ''' Divides by 1,048,576, so the result is whole mebibytes, and Math.Round rounds halves to
    ''' even: 2,621,440 bytes is 2.5, which gives 2, and 3,670,016 bytes is 3.5, which gives 4.
    ''' </summary>
    Public Function GetSizeKB(ByVal filename As String) As Double
        Dim fi As New FileInfo(filename)
        Return Math.Round(fi.Length / (1024 * 1024))
    End Function

    ''' <summary>
    ''' Maps the WinForms icon to the Telerik icon, shows the dialog (owned by MyParent when given),
    ''' and then re-reads gCurrentTaNNo for the current organisation, so every message shown also
    ''' runs that query. Warning, Asterisk, Hand and Stop share values with Exclamation, Information
    ''' and Error, so every MessageBoxIcon value reaches a case.
    ''' </summary>
    Public Function ShowMessage(ByVal MsgString As String, Optional ByVal iBtn As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal iTitle As String = "", Optional ByVal iCon As MessageBoxIcon = MessageBoxIcon.None, Optional ByVal DefButt As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, Optional ByVal MyParent As Object = Nothing) As DialogResult
        Dim MsgIcon As Telerik.WinControls.RadMessageIcon
        Select Case iCon
            Case MessageBoxIcon.Error
                MsgIcon = Telerik.WinControls.RadMessageIcon.Error

            Case MessageBoxIcon.Exclamation
                MsgIcon = Telerik.WinControls.RadMessageIcon.Exclamation

            Case MessageBoxIcon.Information
                MsgIcon = Telerik.WinControls.RadMessageIcon.Info

            Case MessageBoxIcon.None
                MsgIcon = Telerik.WinControls.RadMessageIcon.None

            Case MessageBoxIcon.Question
                MsgIcon = Telerik.WinControls.RadMessageIcon.Question
        End Select
        ' The shared instance is disposed and reconfigured before each show. The Load and
        ' FormClosed handlers attached next are removed again in RadMsg_Closed, so they do not
        ' pile up across calls.
        RadMessageBox.Instance.Dispose()
        RadMessageBox.Instance.MinimumSize = New System.Drawing.Size(100, 100)

        With RadMessageBox.Instance
            AddHandler .Load, AddressOf RadMsg_Load
            AddHandler .FormClosed, AddressOf RadMsg_Closed
        End With
        If MyParent Is Nothing Then
            ShowMessage = RadMessageBox.Show(MsgString, iTitle, iBtn, MsgIcon, DefButt)
        Else
            ShowMessage = RadMessageBox.Show(CType(MyParent, IWin32Window), MsgString, iTitle, iBtn, MsgIcon, DefButt)
        End If
        gCurrentTaNNo = ""
        gCurrentTaNNo = GetScalarValue("Select tan from OrgTDSDetail where orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' ")
    End Function

    ''' <summary>
    ''' Restyles the dialog's buttons as it loads. The comparisons are case-insensitive under Option
    ''' Compare Text, so "no" also matches "No".
    ''' </summary>
    Private Sub RadMsg_Load(ByVal sender As Object, ByVal e As EventArgs)
        Dim frm = CType(sender, Telerik.WinControls.UI.RadForm)
        For Each ctrl As Control In frm.Controls
            If TypeOf ctrl Is Telerik.WinControls.UI.RadButton Then

                ' Dismissive buttons get the white background with black text; every other caption
                ' (OK, Yes, Retry and so on) falls to the Else branch and gets the ButtonBG image
                ' with white text.
                If ctrl.Text = "No" Or ctrl.Text = "Cancel" Or ctrl.Text = "Close" Then
                    Dim im = My.Resources.ButtonbaseWhite
                    CType(ctrl, Telerik.WinControls.UI.RadButton).BackgroundImage = im
                    CType(ctrl, Telerik.WinControls.UI.RadButton).BackgroundImageLayout = ImageLayout.Stretch
                    ' A solid fill with a transparent back colour lets the stretched background
                    ' image show through instead of the theme gradient.
                    CType(CType(ctrl, Telerik.WinControls.UI.RadButton), Telerik.WinControls.UI.RadButtonBase).ButtonElement.ButtonFillElement.GradientStyle = Telerik.WinControls.GradientStyles.Solid
                    CType(CType(CType(ctrl, Telerik.WinControls.UI.RadButton), Telerik.WinControls.UI.RadButtonBase).ButtonElement.ButtonFillElement, Telerik.WinControls.VisualElement).BackColor = Color.Transparent
                    ' Reaches the caption through a fixed element-tree path; if the element at
                    ' child 0, 1, 1 is not a TextPrimitive, the CType throws.
                    CType(CType(ctrl, Telerik.WinControls.UI.RadButton).GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.Primitives.TextPrimitive).Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
                    CType(CType(ctrl, Telerik.WinControls.UI.RadButton).GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.Primitives.TextPrimitive).ForeColor = Color.Black
                Else
                    Dim im = My.Resources.ButtonBG
                    CType(ctrl, Telerik.WinControls.UI.RadButton).BackgroundImage = im
                    CType(ctrl, Telerik.WinControls.UI.RadButton).BackgroundImageLayout = ImageLayout.Stretch
                    CType(CType(ctrl, Telerik.WinControls.UI.RadButton), Telerik.WinControls.UI.RadButtonBase).ButtonElement.ButtonFillElement.GradientStyle = Telerik.WinControls.GradientStyles.Solid
                    CType(CType(CType(ctrl, Telerik.WinControls.UI.RadButton), Telerik.WinControls.UI.RadButtonBase).ButtonElement.ButtonFillElement, Telerik.WinControls.VisualElement).BackColor = Color.Transparent
                    CType(CType(ctrl, Telerik.WinControls.UI.RadButton).GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.Primitives.TextPrimitive).Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
                    CType(CType(ctrl, Telerik.WinControls.UI.RadButton).GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.Primitives.TextPrimitive).ForeColor = Color.White
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Detaches both handlers from the shared instance once it closes, so the next ShowMessage
    ''' attaches exactly one of each.
    ''' </summary>
    Private Sub RadMsg_Closed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        RemoveHandler RadMessageBox.Instance.Load, AddressOf RadMsg_Load
        RemoveHandler RadMessageBox.Instance.FormClosed, AddressOf RadMsg_Closed
    End Sub

    ''' <summary>
    ''' Escapes a value for use inside a quoted LIKE pattern. %, *, [ and ] are wrapped in brackets
    ''' so they match literally, and apostrophes are doubled. For example, 50%O'Neil becomes
    ''' 50[%]O''Neil. A Nothing value throws on value.Length.
    ''' </summary>
    Public Function ReplaceSpecialCharacter(ByVal value As String) As String
        Dim builder As New StringBuilder(value.Length)

        For i As Integer = 0 To value.Length - 1
            Const LeftBracket As Char = ChrW(91), RightBracket As Char = ChrW(93)
            Const Percent As Char = ChrW(37), Apostrophe As Char = ChrW(39)
            Const Asterisk As Char = ChrW(42)
            Dim currentChar As Char = value(i)
            Select Case currentChar
                Case Percent, Asterisk, LeftBracket, RightBracket
                    builder.Append("[").Append(currentChar).Append("]")
                    Exit Select
                Case Apostrophe
                    builder.Append("''")
                    Exit Select
                Case Else
                    builder.Append(currentChar)
                    Exit Select
            End Select
        Next
        Return builder.ToString()
    End Function

    ''' <summary>
    ''' Ends the four named updater processes and waits for each to exit before the file swap below,
    ''' because a running executable cannot be deleted or overwritten.
    ''' </summary>
    Public Sub KillLiveUpdateExe()
        For Each proc As System.Diagnostics.Process In Process.GetProcesses
            Try ' a process that ends meanwhile has no name to read
            If UCase(proc.ProcessName) = UCase("eTdsLiveUpdate") Then
                proc.Kill()
                proc.WaitForExit()
            End If
            If UCase(proc.ProcessName) = UCase("eTDS2009Popup") Then
                proc.Kill()
                proc.WaitForExit()
            End If
            If UCase(proc.ProcessName) = UCase("eTdsLiveUpdatePop") Then
                proc.Kill()
                proc.WaitForExit()
            End If
            If UCase(proc.ProcessName) = UCase("eTDS_ServicePack") Then
                proc.Kill()
                proc.WaitForExit()
            End If
            Catch ex As InvalidOperationException
            End Try

        Next

        Try

            ' When a replacement eTdsLiveUpdateN.exe exists, the old executable is cleared of
            ' read-only attributes and deleted, the new one is copied into its name, and the N
            ' copy is removed. Failures here go to getErrorMsg.
            If File.Exists(My.Application.Info.DirectoryPath & "\eTdsLiveUpdateN.exe") Then

                If File.Exists(My.Application.Info.DirectoryPath & "\eTdsLiveUpdate.exe") Then
                    File.SetAttributes(My.Application.Info.DirectoryPath & "\eTdsLiveUpdate.exe", FileAttributes.Normal)
                    File.Delete(My.Application.Info.DirectoryPath & "\eTdsLiveUpdate.exe")
                End If

                File.SetAttributes(My.Application.Info.DirectoryPath & "\eTdsLiveUpdateN.exe", FileAttributes.Normal)
                File.Copy(My.Application.Info.DirectoryPath & "\eTdsLiveUpdateN.exe", My.Application.Info.DirectoryPath & "\eTdsLiveUpdate.exe")
                File.Delete(My.Application.Info.DirectoryPath & "\eTdsLiveUpdateN.exe")
            End If

        Catch ex As Exception
            Call getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same N-to-live swap for the popup and updater executables, without ending
    ''' processes or resetting attributes. Failures are only logged, not shown.
    ''' </summary>
    Public Sub RenameLiveupdateExes()

        Try

            If File.Exists(Application.StartupPath & "\eTdsLiveUpdatePopN.exe") Then
                If File.Exists(Application.StartupPath & "\eTdsLiveUpdatePop.exe") Then
                    File.Delete(Application.StartupPath & "\eTdsLiveUpdatePop.exe")
                End If
                File.Copy(Application.StartupPath & "\eTdsLiveUpdatePopN.exe", Application.StartupPath & "\eTdsLiveUpdatePop.exe")
                File.Delete(Application.StartupPath & "\eTdsLiveUpdatePopN.exe")
            End If

            If File.Exists(Application.StartupPath & "\eTdsLiveUpdateN.exe") Then
                If File.Exists(Application.StartupPath & "\eTdsLiveUpdate.exe") Then
                    File.Delete(Application.StartupPath & "\eTdsLiveUpdate.exe")
                End If
                File.Copy(Application.StartupPath & "\eTdsLiveUpdateN.exe", Application.StartupPath & "\eTdsLiveUpdate.exe")
                File.Delete(Application.StartupPath & "\eTdsLiveUpdateN.exe")
            End If

        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Must run inside a Catch block, because it reads the exception from the VB Err object that
    ''' the Catch sets. A missing reporting-engine assembly gets an install prompt, and any other
    ''' error gets the detailed exception dialog. In both cases a second box then shows
    ''' Err.Description.
    ''' </summary>
    Public Sub getErrorMsg()
        Dim Hdr As String, Msg2 As String, Msg3 As String
        Dim Msg As String
        Hdr = "Sorry for inconvenience caused.There was an unexpected error in Valrelix's eTDS Returns. This may be due to a programming bug"
        Msg2 = "When you click OK, software will close."
        Msg3 = "Restart VALRELIX'S ETDS Returns, and try repeating your last action. Try alternative methods of performing the same action." & vbCrLf & "Please contact our Customer care center at support@etdsreturns.example or HelpLine +00-00-00000000"

        If Err.GetException.Message.ToString.Contains("Could not load file or assembly 'CrystalDecisions.CrystalReports.Engine") Then
            ShowMessage("You need to install the crystal report first to continue with the application.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            Call HandledExceptionManager.ShowDialog(Hdr, Msg2, Msg3, Err.GetException(), MessageBoxButtons.OK, MessageBoxIcon.Warning, HandledExceptionManager.UserErrorDefaultButton.Default)
        End If

        Msg = Err.Description & vbCrLf & "Sorry for inconvenience caused." & vbCrLf & "Please contact our Customer care center at support@etdsreturns.example or HelpLine +00-00-00000000"
        ShowMessage(Msg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub

    Public Sub OpenPdfFile(ByVal fPath As String)
        Dim frmPdf As New FrmPdfViewer
        frmPdf.FilePath = fPath
        frmPdf.ShowDialog()
    End Sub

#Region "User Interaction"

    ''' <summary>
    ''' Returns True when some row's fileOpened already begins with the key built from org, year,
    ''' quarter and form code. Otherwise it claims the key for this user and host and returns False.
    ''' The year is appended untrimmed while the others are trimmed, so " A12 ", "2", "Q3" and
    ''' Nothing give A122Q3.
    ''' </summary>
    Public Function ChkOpenUser(ByVal sOrgid As String, Optional ByVal sUserid As String = "", Optional ByVal sYear As String = "", Optional ByVal sQtr As String = "", Optional ByVal sFCode As String = "") As Boolean
        Dim iVal As String = "", sVal As String = ""
        Dim sQuery As String = String.Empty
        Try
            Dim strFileOpened As String = sOrgid.ToString.Trim
            strFileOpened += sYear
            strFileOpened += sQtr.ToString.Trim
            ' Turns Nothing into an empty string so the .ToString call below cannot throw.
            If String.IsNullOrEmpty(sFCode) Then
                sFCode = ""
            End If
            strFileOpened += sFCode.ToString.Trim
            sQuery = "Select Usrname from UserLoginChk where  Usrname='" & Replace(strUser, "'", "''") & "' "
            sVal = GetScalarValue(sQuery)

            If sVal <> "" Then

                ' Clears this user and host's own claim first, so the LIKE lookup that follows can
                ' only match claims held by other rows.
                ExecuteQuery("Update UserLoginChk Set fileOpened='' where  Usrname='" & Replace(strUser, "'", "''") & "' and ClientHostName='" & strClient.ToString.Replace("'", "''") & "' ", True)

                ' This is a prefix match: a stored key such as A122Q3X also counts as a hit for
                ' A122Q3.
                sQuery = "Select fileOpened from UserLoginChk where fileOpened LIKE '" & strFileOpened.ToString.Trim.Replace("'", "''") & "*' "
                iVal = GetScalarValue(sQuery)
                If iVal = "" Then
                    ExecuteQuery("Update UserLoginChk Set fileOpened='" & strFileOpened.ToString.Trim.Replace("'", "''") & "' where  Usrname='" & Replace(strUser, "'", "''") & "' and ClientHostName='" & strClient.ToString.Replace("'", "''") & "' ", True)
                    Return CBool(IIf(iVal = "", False, True))
                Else
                    Return CBool(IIf(iVal = "", False, True))
                End If
            Else
                ' Does the same work as the branch above; whether strUser already has a row does
                ' not change the outcome.
                ExecuteQuery("Update UserLoginChk Set fileOpened='' where  Usrname='" & Replace(strUser, "'", "''") & "' and ClientHostName='" & strClient.ToString.Replace("'", "''") & "' ", True)
                sQuery = "Select fileOpened from UserLoginChk where FileOpened LIKE '" & strFileOpened.ToString.Trim.Replace("'", "''") & "*' "
                iVal = GetScalarValue(sQuery)
                If iVal = "" Then
                    ExecuteQuery("Update UserLoginChk Set fileOpened='" & strFileOpened.ToString.Trim.Replace("'", "''") & "' where  Usrname='" & Replace(strUser, "'", "''") & "' and ClientHostName='" & strClient.ToString.Replace("'", "''") & "' ", True)
                    Return CBool(IIf(iVal = "", False, True))
                Else
                    Return CBool(IIf(iVal = "", False, True))
                End If
            End If

        Catch ex As Exception
            ' When a query fails before iVal is set, iVal is still empty, so the method reports
            ' the file as not open.
            Return CBool(IIf(iVal = "", False, True))
        End Try

    End Function

    ''' <summary>
    ''' Counts rows from other users that have LoggedIn = -1 and a fileOpened starting with the org
    ''' id. Any count above zero returns True. A Nothing sUserid throws before the query runs.
    ''' </summary>
    Public Function ChkOpenUserOrg(ByVal sOrgid As String, ByVal sUserid As String) As Boolean
        Dim sQuery As String = String.Empty

        Dim strFileOpened As String = sOrgid.ToString.Trim
        sQuery = "Select COUNT(*) from UserLoginChk where  Usrname <> '" & sUserid.Trim.Replace("'", "''") & "' AND LoggedIn = -1 AND FileOpened Like '" & sOrgid.Replace("'", "''") & "*'"

        If Val(GetScalarValue(sQuery)) > 0 Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' If the table exists, this host and server's old rows are deleted first, so at most one fresh
    ''' row is inserted per start. When FirstCheck is False and the app is not in single-user mode,
    ''' a row is inserted with an empty pwd and loggedIn -1. If the table is missing, FirstCheck
    ''' True creates it without adding a row.
    ''' </summary>
    Public Sub chkAndCreateUserLoginTable(ByVal FirstCheck As Boolean)
        Dim dtChk As New DataTable
        Dim sQry As String = String.Empty
        Try

            dtChk = GetDataBaseTable()

            If dtChk.Select("TABLE_NAME='UserLoginChk'").Length > 0 Then
                DeleteNoOfUsers()

                If Not FirstCheck Then
                    If Not My.Settings.App_Single_User Then
                        ' LoginTime is stored as text in the current culture's full date/time
                        ' pattern. SetWorkingUser parses it back with CDate, which depends on the
                        ' same culture.
                        sQry = "insert into  UserLoginChk(UsrName ,pwd, LoginTime, ServerName, loggedIn, ClientHostName) values ('" & Replace(strUser, "'", "''") & "','" & "" & "', '" & DateTime.Now.ToString("F") & "', '" & Replace(Log_Server, "'", "''") & "',-1,'" & Replace(strClient, "'", "''") & "')"
                    End If
                    If Not My.Settings.App_Single_User Then
                        Call ExecuteQuery(sQry, True)
                    End If
                End If


            Else
                If FirstCheck Then
                    sQry = "Create table UserLoginChk(ID counter , UsrName VARCHAR(75),pwd VARCHAR(25),LoginTime VARCHAR(50),ServerName VARCHAR(100), loggedIn BIT,fileOpened VARCHAR(255), ClientHostName VARCHAR(255))"
                    Call ExecuteQuery(sQry, True)
                Else
                    If Not My.Settings.App_Single_User Then
                        sQry = "insert into  UserLoginChk(UsrName ,pwd, LoginTime, ServerName, loggedIn, ClientHostName) values ('" & Replace(strUser, "'", "''") & "','" & "" & "', '" & DateTime.Now.ToString("F") & "', '" & Replace(Log_Server, "'", "''") & "',-1,'" & Replace(strClient, "'", "''") & "')"
                    End If
                    If Not My.Settings.App_Single_User Then
                        Call ExecuteQuery(sQry, True)
                    End If
                End If

            End If
            dtChk.Dispose()

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            getErrorMsg()
        Finally
            ' The shared connection is closed on both the success and error paths.
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows matching both this client host and Log_Server. It returns ExecuteQuery's result
    ''' through CInt, or the default 0 when an exception is caught.
    ''' </summary>
    Public Function DeleteNoOfUsers() As Integer
        Dim lIsDeleted As Integer
        Try

            Dim ssql As String = "delete from UserLoginChk  where ClientHostName ='" & Replace(strClient, "'", "''") & "' and  ServerName = '" & Replace(Log_Server, "'", "''") & "'"
            lIsDeleted = CInt(ExecuteQuery(ssql, True))
            DeleteNoOfUsers = lIsDeleted
        Catch ex As Exception
            getErrorMsg()
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Keeps whichever unicast address is enumerated last across all interfaces (possibly loopback
    ''' or IPv6) and resolves it into strServer. It then sets strClient and the entry's HostName to
    ''' the machine name, so HostName does not depend on the lookup.
    ''' </summary>
    Public Sub serverAutoLogin()
        Dim strServerIP As String = String.Empty
        Dim netLocate() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
        Try
            For Each D As NetworkInterface In netLocate
                For Each t As UnicastIPAddressInformation In D.GetIPProperties.UnicastAddresses
                    strServerIP = t.Address.ToString
                Next
            Next

            strServer = Dns.GetHostEntry(strServerIP)
            strClient = My.Computer.Name.ToString()
            strServer.HostName = My.Computer.Name
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' A completed ping returns True only when its status is Success. False comes from any other
    ''' status, an empty Log_Server or an exception. A Nothing Log_Server throws and is caught.
    ''' </summary>
    Public Function CheckServerIsON() As Boolean
        Try
            If Log_Server.Trim.Length > 0 Then
                Using objPing As New Ping
                    Dim objPingRes As PingReply
                    ' Send blocks the calling thread until a reply arrives or the ping times out.
                    objPingRes = objPing.Send(Log_Server)
                    Dim strRes As String = CStr(CInt(objPingRes.Status))
                    Return objPingRes.Status = IPStatus.Success
                End Using
            Else
                CheckServerIsON = False
                ShowMessage("Please specify the server name or Ip address first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Net.Sockets.SocketException
            ShowMessage("Please check the server connection or restart server", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            CheckServerIsON = False
            getErrorMsg()
        Catch ex As Exception
            CheckServerIsON = False
            getErrorMsg()
        End Try


    End Function

    ''' <summary>
    ''' Deletes every row for strUser on all hosts, unlike DeleteNoOfUsers, which filters by host
    ''' and server.
    ''' </summary>
    Public Sub ExitUserLogoff()
        Try
            ExecuteQuery("Delete From UserLoginChk where  Usrname='" & Replace(strUser, "'", "''") & "'", True)
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when iUser has a row with loggedIn = 1, and also on any exception, so failures
    ''' count as logged in. When sMessage is True and iUserClient is not 2, answering Yes deletes
    ''' all of that user's rows and returns False. When iUserClient is 2, only an OK box is shown
    ''' and the result stays True.
    ''' </summary>
    Public Function IsUserLogin(ByVal iUser As String, Optional ByVal sMessage As Boolean = True) As Boolean
        Try
            If Val(GetScalarValue("Select COUNT(*) From UserLoginChk Where loggedIn=1 AND Usrname='" & iUser.Replace("'", "''") & "'")) > 0 Then
                If sMessage Then
                    If iUserClient <> 2 Then
                        If ShowMessage("User already logged In. Do you want to force logout this User?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            ExecuteQuery("Delete From UserLoginChk where  Usrname='" & Replace(iUser, "'", "''") & "'", True)
                            Return False
                        Else
                            Return True
                        End If
                    Else
                        ShowMessage("User already logged In. Do you want to force logout this User?", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Return True
                    End If
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Returns True when any other user has loggedIn = 1, and also when the query fails.
    ''' </summary>
    Public Function IsOtherLogin(ByVal iUser As String) As Boolean
        Try
            If Val(GetScalarValue("Select COUNT(*) From UserLoginChk Where loggedIn=1 AND Usrname <> '" & iUser.Replace("'", "''") & "'")) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Heartbeat for this user and host's row. Each call resets LoginTime, so SetWorkingUser's
    ''' 600-second expiry starts again from now.
    ''' </summary>
    Public Sub UserWorking()
        Try
            ExecuteQuery("Update UserLoginChk Set LoginTime='" & DateTime.Now.ToString("F") & "', LoggedIn = 1 where  Usrname='" & Replace(strUser, "'", "''") & "' and ClientHostName='" & Replace(strClient, "'", "''") & "' ", True)

        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Reads one LoginTime per distinct user and host pair with loggedIn = 1. For example, 10:00:00
    ''' checked at 10:10:01 gives 601 seconds, which is over 600, so that user is logged off. There
    ''' is no handler here, so a LoginTime that CDate cannot parse raises out of this method.
    ''' </summary>
    Public Sub SetWorkingUser()
        Dim dtLogin As DataTable
        Dim sVal As String
        Dim lStatus As Boolean = False
        dtLogin = getTable("Select DISTINCT UsrName, ClientHostName From UserLoginChk WHERE loggedIn=1", True, lStatus)
        For Each row As DataRow In dtLogin.Rows
            sVal = GetScalarValue("Select LoginTime From UserLoginChk where  Usrname='" & row(0).ToString.Replace("'", "''") & "' and ClientHostName='" & row(1).ToString.Replace("'", "''") & "' AND loggedIn=1")
            If sVal.Trim.Length = 0 Then Continue For
            If DateTime.Now.Subtract(CDate(sVal)).TotalSeconds > 600 Then
                ' UserLogoff deletes by name only, so one stale host removes that user's rows on
                ' every host.
                UserLogoff(row(0).ToString)
            End If
        Next
        dtLogin.Dispose()
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only argument falls back to strUser. IIf evaluates both operands, so
    ''' both strUser and iUser are read either way.
    ''' </summary>
    Public Sub UserLogoff(Optional ByVal iUser As String = "")
        Try
            ExecuteQuery("Delete From UserLoginChk where Usrname='" & Replace(CStr(IIf(iUser.Trim.Length = 0, strUser, iUser)), "'", "''") & "'", True)
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows with loggedIn = 1. An empty result or an exception gives 0, and Val then CInt
    ''' turns the text into an integer.
    ''' </summary>
    Public Function CheckNoOfUsers() As Integer
        Dim sVal As String = String.Empty
        Try
            sVal = GetScalarValue("select count(ID) from UserLoginChk where loggedIn=1")
            If sVal = "" Then sVal = "0"
        Catch ex As Exception
            sVal = "0"
            getErrorMsg()
        End Try
        Return CInt(Val(sVal))
    End Function

#End Region

End Module
