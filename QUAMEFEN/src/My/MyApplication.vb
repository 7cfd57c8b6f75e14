' Runs the desktop application's lifecycle through the VB application-framework events. Startup
' prepares folders and files and re-encrypts the connection settings. It then loops until a
' database connection succeeds, configures local SQL Server and a sync Windows service, checks
' that the Crystal Reports engine loads, and finally shows a splash form and the main form.
' Shutdown, the main-form cancel path and UnhandledException log the user off and clean up. The
' helpers share module-level state such as Glpath, iUserClient, connstr and ClsDLDataManager's
' connection fields, so Startup sets Glpath and the connection values before calling the steps
' that read them. Files ending in "_N" are pending replacements that are swapped in before use,
' and each End call terminates the process at once.
Option Compare Text
Imports FldRight.ClsFldRight
Imports FldRight.ClsSystemInfo
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports DataAccessLayer

Namespace My
Partial Friend Class MyApplication

    ''' <summary>
    ''' The thread runs ReadoutMessage in the background and is started exactly once, in Startup,
    ''' right after WebDsMessage is assigned a new DataSet.
    ''' </summary>
    Private _thread As Threading.Thread = New Threading.Thread(AddressOf ReadoutMessage)

    ''' <summary>
    ''' Sets IsApplicationShutdown before anything else, then logs off strUser, closes the data
    ''' connection and kills the helper processes. It also clears the saved GroupName so the next
    ''' run starts without one.
    ''' </summary>
    Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
        IsApplicationShutdown = True
        UserLogoff(strUser)
        ClsDLDataManager.close_connect(True)
        Clslogger.LogInfo("Closing Valrelix's eTDS Application")
        KillLiveUpdateExe()
        'Added on 27-Jul-2018 to error group name
        With My.Settings
            .GroupName = ""
            .Save()
        End With
    End Sub

    ''' <summary>
    ''' Names are compared after UCase, so case does not matter. ProcessName carries no ".exe"
    ''' suffix. Every matching process on the machine is killed, not only ones this application
    ''' started.
    ''' </summary>
    Private Sub KillLiveUpdateExe()
        Dim proc As Process
        For Each proc In Process.GetProcesses()
            If UCase(proc.ProcessName) = UCase("chromedriver") Then proc.Kill()
            If UCase(proc.ProcessName) = UCase("etdsLiveUpdatePop") Then proc.Kill()
        Next
    End Sub

    ''' <summary>
    ''' Starts one hidden PowerShell Unblock-File process per file under rootFolder, recursively,
    ''' and waits for each in turn. Any stderr text or exception is logged and the loop moves on to
    ''' the next file.
    ''' </summary>
    Public Sub UnblockAllFilesUsingPowerShell(ByVal rootFolder As String)
        For Each filePath As Object In Directory.EnumerateFiles(rootFolder, "*.*", SearchOption.AllDirectories)
            Try
                ' Single quotes are doubled so the path stays inside PowerShell's single-quoted
                ' literal; for example, C:\a'b.txt is passed as 'C:\a''b.txt'.
                Dim psi As New System.Diagnostics.ProcessStartInfo("powershell", $"-Command Unblock-File -Path '{CStr(filePath).Replace("'", "''")}'")
                psi.CreateNoWindow = True
                psi.UseShellExecute = False
                psi.RedirectStandardOutput = True
                psi.RedirectStandardError = True
                Using proc As Process = System.Diagnostics.Process.Start(psi)
                    proc.WaitForExit()
                    Dim output As Object = proc.StandardOutput.ReadToEnd()
                    Dim err As Object = proc.StandardError.ReadToEnd()

                    If Not String.IsNullOrEmpty(err) Then
                        Clslogger.LogInfo($"PowerShell error for {filePath}: {err}")
                    Else
                        Clslogger.LogInfo($"Unblocked: {filePath}")
                    End If
                End Using
            Catch ex As Exception
                Clslogger.LogInfo($"Failed to unblock {filePath}: {ex.Message}")
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Looks only in the 32-bit Uninstall view under HKLM. It returns "Name - Version: x" for the
    ''' first entry whose DisplayName contains "crystal report" or "crystal runtime", ignoring case,
    ''' and returns an empty string when the key is missing or nothing matches.
    ''' </summary>
    Public Function GetCrystalReportInstalled() As String
        Dim subKeyName As Object
        Dim registryPaths As String() = {"SOFTWARE\WOW6432Node\Microsoft\Windows\CurrentVersion\Uninstall"}
        For Each registryPath As String In registryPaths
            Dim uninstallKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(registryPath)
            If uninstallKey IsNot Nothing Then
                For Each subKeyName In uninstallKey.GetSubKeyNames()
                    Dim productKey As Microsoft.Win32.RegistryKey = uninstallKey.OpenSubKey(CStr(subKeyName))
                    If productKey IsNot Nothing Then
                        Dim displayName As String = TryCast(productKey.GetValue("DisplayName"), String)
                        If Not String.IsNullOrEmpty(displayName) AndAlso (displayName.ToLower().Contains("crystal report") OrElse displayName.ToLower().Contains("crystal runtime")) Then
                            Dim displayVersion As String = TryCast(productKey.GetValue("DisplayVersion"), String)
                            Return String.Format("{0} - Version: {1}", displayName, displayVersion)
                        End If
                        productKey.Close()
                    End If
                Next
                uninstallKey.Close()
            End If
        Next
        Return ""
    End Function

    Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        Glpath = My.Application.Info.DirectoryPath
        EncryptString(System.Configuration.ConfigurationManager.ConnectionStrings("connectionstr").ToString)
        EncryptString(System.Configuration.ConfigurationManager.ConnectionStrings("sqlconnectionstr").ToString)
        If Not System.IO.Directory.Exists(Glpath & "\ValrelixeData\ClientUpdate\Downloads\") Then System.IO.Directory.CreateDirectory(Glpath & "\ValrelixeData\ClientUpdate\Downloads\")
        ' Copies the root selenium-manager.exe into selenium-manager\windows only when that copy
        ' is missing; a failed copy is ignored.
        If Not File.Exists(Glpath + "\selenium-manager\windows\selenium-manager.exe") Then
            If File.Exists(Glpath + "\selenium-manager.exe") Then
                Try
                    File.Copy(Glpath + "\selenium-manager.exe", Glpath + "\selenium-manager\windows\selenium-manager.exe")
                Catch ex As Exception
                End Try
            End If
        End If

        'We need to check here for the internal product code as whe using cdkey as 1 we have to check for the file name which include cdkey attrribute attribute 
        Try
            ' The file is passed to DecryptData before its text is read and to EncryptString
            ' afterwards. Without a CDKeyAttributes entry it is renamed with a tick-count suffix,
            ' so later lookups by its usual name no longer find it. If any step throws, the file
            ' is deleted instead.
            If IO.File.Exists(Glpath & "\XML\ProductInformation.XML") Then
                Call DecryptData(Glpath & "\XML\ProductInformation.XML")
                Dim sStr As String = IO.File.ReadAllText(Glpath & "\XML\ProductInformation.XML")
                Call EncryptString(Glpath & "\XML\ProductInformation.XML")
                If Not sStr.ToString().Contains("CDKeyAttributes") Then
                    My.Computer.FileSystem.RenameFile(Glpath & "\XML\ProductInformation.XML", "ProductInformation" + Date.Now.Ticks.ToString + ".XML")
                End If
            End If
        Catch ex As Exception
            Try
                IO.File.Delete(Glpath & "\XML\ProductInformation.XML")
            Catch ex1 As Exception
            End Try
        End Try
        ' WebDsMessage must be assigned before _thread starts ReadoutMessage.
        WebDsMessage = New DataSet
        _thread.Start()
        Dim serverAddress As String
        Dim dbName As String
        ' Each pass re-reads the config file. The loop leaves only when OleDbConnectionCheck
        ' accepts dbName; a failed check either reopens ServerCredentials and retries, or ends the
        ' process.
        Do
            serverAddress = ""
            dbName = ""
            Try
                ' Check whether the config file exists (dynamically if supplied name)
                If IO.File.Exists(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile.ToString().Replace(".vshost", "")) Then
                    ' The config file exists within the same directory as the .exe

                    ' Get reference to the config XML document
                    Dim doc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
                    doc.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile.ToString().Replace(".vshost", ""))

                    ' Perform an action with the XML
                    dbName = doc.GetElementsByTagName("connectionStrings").Item(0).FirstChild.Attributes.Item(1).InnerText
                    serverAddress = doc.GetElementsByTagName("connectionStrings").Item(0).LastChild.Attributes.Item(1).InnerText
                    doc.GetElementsByTagName("connectionStrings").Item(0).FirstChild.Attributes.Item(1).InnerText = EncryptString(dbName)
                    doc.GetElementsByTagName("connectionStrings").Item(0).LastChild.Attributes.Item(1).InnerText = EncryptString(serverAddress)
                    doc.Save(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile.ToString().Replace(".vshost", ""))
                    ' When the first entry is empty and config.txt exists, that file's text fills
                    ' both entries and ClsDLDataManager's OLE DB connection. Otherwise config.txt
                    ' is overwritten with the value read before re-encryption.
                    If dbName = "" And IO.File.Exists(My.Application.Info.DirectoryPath & "\config.txt") Then
                        dbName = IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\config.txt")
                        serverAddress = dbName
                        doc.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile.ToString().Replace(".vshost", ""))
                        doc.GetElementsByTagName("connectionStrings").Item(0).FirstChild.Attributes.Item(1).InnerText = dbName
                        doc.GetElementsByTagName("connectionStrings").Item(0).LastChild.Attributes.Item(1).InnerText = serverAddress

                        doc.Save(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile.ToString().Replace(".vshost", ""))
                        ClsDLDataManager.filepath = DecryptString(dbName)
                        ClsDLDataManager.conn = New OleDb.OleDbConnection(DecryptString(dbName))
                    Else
                        IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\config.txt", dbName)
                    End If
                    EncryptString(My.Application.Info.DirectoryPath & "\config.txt")
                    ' Both values go through DecryptString and are trimmed before they are checked
                    ' or stored.
                    dbName = DecryptString(dbName).Trim
                    serverAddress = DecryptString(serverAddress).Trim

                    If CStr(dbName.Trim) = "" Then
                        ServerCredentials.ShowDialog()
                    End If

                Else
                    ' The config file doesn't exist
                    Clslogger.LogInfo(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile.ToString().Replace(".vshost", "") & " not found.")
                    End
                End If

            Catch ex As Exception
                Clslogger.LogInfo(ex.Message.ToString)
            End Try

            ' Ends the process when either value is still empty, which includes the case where
            ' reading the config threw.
            If dbName.Trim = "" Or serverAddress = "" Then End

            ClsDLDataManager.filepath = dbName
            ClsDLDataManager.sqlConnstr = serverAddress
            ' connstr and connSql both take dbName; serverAddress is kept only in
            ' ClsDLDataManager.sqlConnstr.
            connstr = dbName
            connSql = dbName
            gCurrentFinyear = CInt(Convert.ToString(DateTime.Now.Year))
            If iUserClient = 1 Then
                ' The Data Source attribute supplies the "server\instance" text that LoadRegKey
                ' uses to choose which services to start.
                LoadRegKey(getConnAttributes("Data Source"))
            End If
            'start SQL SERVER service
            Try

                Shell("NET START MSSQL$ETDS2021 /T902", vbHide, True)

            Catch ex As Exception

            End Try
            ' The ServerCredentials dialog is expected to update the config, because the next pass
            ' reads the values from that file again.
            If Not ServerCredentials.OleDbConnectionCheck(dbName, False) Then
                If MsgBox("There is some database connection issue. Do you want to test/change connection?", vbYesNo, sProdName) = MsgBoxResult.Yes Then
                    ServerCredentials.ShowDialog()
                Else
                    End
                End If
            Else
                Exit Do
            End If
        Loop
        ' Version details, the SQL port registry file and the batch step run only for iUserClient
        ' 1, after a working connection is confirmed.
        If iUserClient = 1 Then
            GetVersionDetails()
            Try ' opens TCP 1433 of the local SQL Server instance; where there is none (no Windows shell folders / registry) nothing is configured
                CreateRegistryNRun(getConnAttributes("Data Source"))
            Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is IO.DirectoryNotFoundException
                Clslogger.LogInfo("No local SQL Server installation to configure: " & ex.Message)
            End Try
            CreateBatchNRun()
        End If

        InstalleTDSWindowsService()

        ClsDLDataManager.UpdateTracesUserIdPwdToDB(My.Application.Info.DirectoryPath)

        Dim prox As WebProxy = New WebProxy()
        prox.UseDefaultCredentials = True
        ' Turns off the HTTP "100-Continue" handshake for later ServicePointManager-based
        ' requests, so request bodies are sent without waiting for the server's interim reply.
        ServicePointManager.Expect100Continue = False

        CreateChatHtml()
        Try
            ' The update pop-up is swapped by delete, copy, delete. If the old exe is locked, the
            ' exception skips the swap silently and the "N" file stays for the next start.
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\eTdsLiveUpdatePopN.exe") Then
                If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\eTdsLiveUpdatePop.exe") Then
                    System.IO.File.Delete(My.Application.Info.DirectoryPath & "\eTdsLiveUpdatePop.exe")
                End If
                System.IO.File.Copy(My.Application.Info.DirectoryPath & "\eTdsLiveUpdatePopN.exe", My.Application.Info.DirectoryPath & "\eTdsLiveUpdatePop.exe")
                System.IO.File.Delete(My.Application.Info.DirectoryPath & "\eTdsLiveUpdatePopN.exe")
            End If
        Catch ex As Exception

        End Try

        'REMOVE NEW EXE 
        Try

            ' Uses Copy with overwrite rather than deleting first, then removes the pending "_N"
            ' file.
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\eTDS2021_N.exe") Then
                System.IO.File.Copy(My.Application.Info.DirectoryPath & "\eTDS2021_N.exe", My.Application.Info.DirectoryPath & "\eTDS2021.exe", True)
                System.IO.File.Delete(My.Application.Info.DirectoryPath & "\eTDS2021_N.exe")
            End If
        Catch ex As Exception

        End Try

        Try

            ' iUserClient 2 launches eTDS2021.exe and copies the client config over the main
            ' config.
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\eTDS2021.exe") And iUserClient = 2 Then
                Process.Start(My.Application.Info.DirectoryPath & "\eTDS2021.exe")
            End If
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\eTDS2012_C.exe.config") And iUserClient = 2 Then
                IO.File.Copy(My.Application.Info.DirectoryPath & "\eTDS2012_C.exe.config", My.Application.Info.DirectoryPath & "\eTDS2012.exe.config", True)
            End If
        Catch ex As Exception

        End Try

        Try
            ' Loading a blank report checks whether the Crystal Reports engine assembly can load.
            ' A message naming that assembly leads to the installer offer; any other failure goes
            ' to getErrorMsg.
            Dim oRep As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            oRep.Load((My.Application.Info.DirectoryPath) & "\BlankReport.rpt")

        Catch ex As Exception
            If ex.Message.ToString.Contains("CrystalDecisions.CrystalReports.Engine") Then

                ' Either answer ends the process. Agreeing first starts the runtime MSI that
                ' matches the OS bitness.
                If ShowMessage("You need to install the crystal report first to continue with the application." & vbCrLf & "Do you want to install crystal reports ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                    If Not System.Environment.Is64BitOperatingSystem Then

                        Process.Start(My.Application.Info.DirectoryPath & "\CRRuntime_32bit_13_0_12.msi")

                    Else
                        Process.Start(My.Application.Info.DirectoryPath & "\CRRuntime_64bit_13_0_12.msi")
                    End If
                    End
                Else
                    End

                End If

                ShowMessage("You need to uninstall the old crystal report first. Please uninstall crystal report 2.0 from control panel.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Else
                getErrorMsg()
            End If
        End Try

        My.Settings.Upgrade()
        Try
            ChangeDtFormat()

            ' Forces en-US with a dd/MM/yyyy short-date pattern on this thread, so day-first dates
            ' are read and written that way from here on.
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US", False)
            Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
            Clslogger.LogInfo("Starting Valrelix's eTDS Application")
            If iUserClient = 1 Then
                Call ConfigureODBC()
            End If

            Dim fileFolderPath As String = My.Application.Info.DirectoryPath
            ' Runs once per user settings: FdrPermission becomes True even if granting failed or
            ' the OS is not Windows 7 or Vista. The target is two levels above the executable
            ' folder; for example, C:\A\B\App gives C:\A.
            If My.Settings.FdrPermission = False Then

                Dim dirInfo As System.IO.DirectoryInfo
                Dim newPath As String = ""
                dirInfo = System.IO.Directory.GetParent(fileFolderPath)
                newPath = dirInfo.FullName
                dirInfo = System.IO.Directory.GetParent(newPath)
                newPath = dirInfo.FullName
                fileFolderPath = newPath
                Clslogger.LogInfo("Permission Folder Path  : " & fileFolderPath)
                If Directory.Exists(fileFolderPath) Then
                    Try
                        Dim SysVer As New SysInfoCls
                        Dim strComputerName As String = SysVer.ComputerName
                        Clslogger.LogInfo("Computer Name : " & strComputerName)

                        If My.Computer.Info.OSFullName.Contains("Windows 7") Or My.Computer.Info.OSFullName.Contains("Windows Vista") Then
                            Clslogger.LogInfo("OS Name " & SysVer.OperatingSystemFullName)
                            Add_EveryonePermision_Win7(fileFolderPath)
                            SetEveryone_FullControl_Win7(fileFolderPath, "Valrelix", "Valrelix")
                            Clslogger.LogInfo("Folder Permission Successfully")
                        End If
                    Catch ex As Exception
                        Clslogger.LogInfo("Folder Permission Failed.")
                    End Try

                End If
                My.Settings.FdrPermission = True
                My.Settings.Save()
            End If

            ' Only iUserClient 1 checks the user table and runs activation; every other client is
            ' treated as registered.
            If iUserClient = 1 Then
                Call CheckUserInfoTable() 'Added 26-Aug-2016
                DoActivation(False)
            Else
                bRegisteredUser = True
            End If

            'Added on 18-09-2019 TO CHECK LICENSE TYPE IS SINGLE OR MULTIUSER
            If iUserClient = 1 Then
                ' For iUserClient 1, GetMultiStatus on ProductInformation.xml decides single
                ' versus multi-user. Any other client type is saved as multi-user.
                If (GetMultiStatus(My.Application.Info.DirectoryPath & "\XML\ProductInformation.xml")) Then
                    My.Settings.App_Single_User = False
                    My.Settings.Save()
                Else
                    My.Settings.App_Single_User = True
                    My.Settings.Save()
                End If
            Else
                My.Settings.App_Single_User = False
                My.Settings.Save()
            End If

            Try
                ' The splash form is shown modally with its timer disabled, and any error from it
                ' is ignored.
                frmGuruji.Timer1.Enabled = False
                frmGuruji.ShowDialog()
            Catch ex As Exception

            End Try
            Dim sf As New FrmNewRegular
            ' Any result other than OK repeats the shutdown cleanup and ends the process. Here the
            ' log-off passes an empty name and happens only in multi-user mode.
            If sf.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                If Not My.Settings.App_Single_User Then UserLogoff("")
                ClsDLDataManager.close_connect(True)
                Clslogger.LogInfo("Closing Valrelix's eTDS Application")
                KillLiveUpdateExe()
                'Added on 27-Jul-2018 to error group name
                With My.Settings
                    .GroupName = ""
                    .Save()
                End With
                End
            Else
                ' After OK, the update pop-up is started with the argument "Server" in multi-user
                ' mode and with no arguments in single-user mode; start failures are ignored.
                If My.Settings.App_Single_User = False Then
                    Try
                        Dim Files As String = My.Application.Info.DirectoryPath
                        Dim procss As New Process
                        procss.StartInfo.FileName = Files & "\eTdsLiveUpdatePop.exe"
                        procss.StartInfo.Arguments = "Server"
                        procss.Start()

                    Catch ex As exception

                    End Try
                Else
                    Try
                        Dim Files As String = My.Application.Info.DirectoryPath
                        Process.Start(Files & "\eTdsLiveUpdatePop.exe")
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
            ' A null-reference error whose Source is LicenseModule gets a token-specific message.
            ' Every other startup error shows its own text, and both cases end the process.
            If ex.Message.ToString = "Object reference not set to an instance of an object." And ex.Source = "LicenseModule" Then
                ShowMessage("Some error in getting token, please check error log file.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Else
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            End If
            End
        End Try
    End Sub

    Private Sub MyApplication_StartupNextInstance(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
        ' A second launch brings the running instance to the foreground.
        e.BringToForeground = True
    End Sub

    ''' <summary>
    ''' Logs the user off first and ignores any failure doing so. A missing Crystal Reports assembly
    ''' gets a fixed message; anything else goes to getErrorMsg. The Finally block logs the stack
    ''' trace whether or not getErrorMsg throws.
    ''' </summary>
    Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

        Try
            UserLogoff(strUser)
        Catch ex As Exception

        End Try

        Try

            If e.Exception.Message.ToString.Contains("Could not load file or assembly 'CrystalDecisions.CrystalReports.Engine") Then

                ShowMessage("You need to install the crystal report first to continue with the application.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Else
                Try
                    getErrorMsg()
                Catch ex As Exception

                    Clslogger.LogInfo("#########################UnHandled Exception####################")
                    Clslogger.LogInfo("Error is " & vbCrLf & e.Exception.StackTrace)
                    Clslogger.LogInfo("#########################UnHandled Exception####################")
                Finally
                    Clslogger.LogInfo("#########################UnHandled Exception####################")
                    Clslogger.LogInfo("Error is " & vbCrLf & e.Exception.StackTrace)
                    Clslogger.LogInfo("#########################UnHandled Exception####################")
                End Try

            End If

        Catch ex As Exception
            Clslogger.LogInfo(String.Format("ERR: {0}", ex.Message))
        End Try


    End Sub

    ''' <summary>
    ''' Calls ZipExtractTheme only when eTDSTheme.Zip exists and retries it once. A second failure
    ''' is logged and passed to getErrorMsg.
    ''' </summary>
    Private Sub ExtractTheme()
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\eTDSTheme.Zip") Then
            Try
                ZipExtractTheme()
            Catch ex As Exception
                Try
                    ZipExtractTheme()
                Catch ex1 As Exception
                    Clslogger.LogInfo(ex)
                    getErrorMsg()
                End Try
            End Try
        End If
    End Sub

    Public Function LoadRegKey(ByVal strServerInstance As String) As List(Of Object)
        ' Keeps the text after the first backslash; for example, "PC1\SQLEXPRESS" gives
        ' "SQLEXPRESS". Without a backslash, IndexOf returns -1, so Substring(0) keeps the whole
        ' value.
        strServerInstance = strServerInstance.Substring(strServerInstance.IndexOf("\") + 1)

        Dim SQLServiceList As New List(Of Object)
        Dim ServicesList As ServiceProcess.ServiceController()
        Try
            ServicesList = ServiceProcess.ServiceController.GetServices()
        Catch ex As NotImplementedException ' no Windows service manager here (Mono): nothing to start
            Return SQLServiceList
        End Try
        For Each Services As ServiceProcess.ServiceController In ServicesList

            ' A service is started only when its display name contains "SQL" and its service name
            ' contains both "$" and the instance text. The matching controllers are returned, and
            ' SQLBrowser is started after the loop.
            If Services.DisplayName.Contains("SQL") And Services.ServiceName.Contains("$") And Services.ServiceName.Contains(strServerInstance) Then
                SQLServiceList.Add(Services)
                Shell("net start """ & Services.ServiceName & """", vbHide, True)
            End If
        Next
        ' open SQL BROWSER  service 
        Shell("net start SQLBrowser", vbHide, True)

        Return SQLServiceList
    End Function

    ''' <summary>
    ''' Writes SetSQLPort.reg next to the executable, enabling TCP on port 1433 and named pipes for
    ''' the instance. The file is only written here, not merged into the registry.
    ''' </summary>
    Public Sub CreateRegistryNRun(sqlInstance As String)
        sqlInstance = sqlInstance.Substring(sqlInstance.IndexOf("\") + 1)
        Dim objSpSpecial As New SpFolderCls
        Dim sPaths As String = System.IO.Path.GetPathRoot(objSpSpecial.GetSpecialFolderLocation(SpFolderCls.CSIDL.PROGRAM_FILESX86))
        sPaths = sPaths + "Program Files\Microsoft SQL Server"

        ' Uses the first folder under "<root>\Program Files\Microsoft SQL Server" whose path
        ' contains the instance name. With no match, the base folder stays selected, so the key
        ' name becomes "Microsoft SQL Server".
        For Each sfolder As String In System.IO.Directory.GetDirectories(sPaths)
            If sfolder.ToString.Contains(sqlInstance) Then
                sPaths = sfolder
                Exit For
            End If
        Next
        sPaths = (New System.IO.DirectoryInfo(sPaths).Name)
        Dim IPv4 As String = ""
        Dim HostName As String = Dns.GetHostName()
        Dim sb As New StringBuilder
        sb.AppendLine("Windows Registry Editor Version 5.00")
        ' Every address returned for the host, IPv6 included, appends the same set of keys again.
        ' Later blocks repeat IP1 and IP4 with the next address.
        For Each ip As Object In Dns.GetHostEntry(HostName).AddressList
            IPv4 = ip.ToString
            If IPv4.Trim = "" Then
                Continue For
            End If

            sb.AppendLine("")
            sb.AppendLine("[HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Microsoft SQL Server\" & sPaths & "\MSSQLServer\SuperSocketNetLib\Tcp]")
            sb.AppendLine("""Enabled""=dword:00000001")
            sb.AppendLine("""ListenOnAllIPs""=dword:00000001")
            sb.AppendLine("""KeepAlive""=dword:00007530")
            sb.AppendLine("""DisplayName""=""TCP/IP""")

            sb.AppendLine("")
            sb.AppendLine("[HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Microsoft SQL Server\" & sPaths & "\MSSQLServer\SuperSocketNetLib\Np]")
            sb.AppendLine("""Enabled""=dword:00000001")

            sb.AppendLine("")
            sb.AppendLine("[HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Microsoft SQL Server\" & sPaths & "\MSSQLServer\SuperSocketNetLib\Tcp\IP1]")
            sb.AppendLine("""Enabled""=dword:00000001")
            sb.AppendLine("""Active""=dword:00000001")
            sb.AppendLine("""TcpPort""=""1433""")
            sb.AppendLine("""TcpDynamicPorts""=""0""")
            sb.AppendLine("""DisplayName""=""Specific IP Address""")
            sb.AppendLine("""IpAddress""=""" & IPv4 & """")

            sb.AppendLine("")
            sb.AppendLine("[HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Microsoft SQL Server\" & sPaths & "\MSSQLServer\SuperSocketNetLib\Tcp\IP4]")
            sb.AppendLine("""Enabled""=dword:00000001")
            sb.AppendLine("""Active""=dword:00000001")
            sb.AppendLine("""TcpDynamicPorts""=""0""")
            sb.AppendLine("""DisplayName""=""Specific IP Address""")
            sb.AppendLine("""IpAddress""=""" & IPv4 & """")


            sb.AppendLine("")
            sb.AppendLine("[HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Microsoft SQL Server\" & sPaths & "\MSSQLServer\SuperSocketNetLib\Tcp\IPAll]")
            sb.AppendLine("""TcpPort""=""1433""")
            sb.AppendLine("""TcpDynamicPorts""=""0""")
            sb.AppendLine("""DisplayName""=""Any IP Address""")
        Next
        System.IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\SetSQLPort.reg", sb.ToString)


    End Sub

    ''' <summary>
    ''' When SqlDataSources.XML is missing, the network SQL Server sources are enumerated and cached
    ''' in that file. Otherwise the file's first table is loaded. Any error leaves dtInstances as it
    ''' was.
    ''' </summary>
    Public Shared Sub PrintInfo()
        Try
            If Not IO.File.Exists(Glpath & "\SqlDataSources.XML") Then
                ServerCredentials.dtInstances = Data.Sql.SqlDataSourceEnumerator.Instance.GetDataSources
                Call ServerCredentials.dtInstances.WriteXml(Glpath & "\SqlDataSources.XML")
            Else
                Dim ds As New DataSet
                ds.ReadXml(Glpath & "\SqlDataSources.XML")
                ServerCredentials.dtInstances = ds.Tables(0)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uninstalls the service and swaps in every "_N" file only when a pending copy is found. Then,
    ''' if no service named eTDSSyncService is registered, it runs the exe with -install and starts
    ''' the service.
    ''' </summary>
    Public Sub InstalleTDSWindowsService()
        Dim basePath As String = My.Application.Info.DirectoryPath
        If System.IO.File.Exists(basePath + "\eTDS2021SyncService.exe") Then
            If System.IO.File.Exists(basePath + "\\eTDS2021SyncService_N.exe") Then
                UnInstallSyncronizationService(basePath)
                RenameNewFilesBeforeStart(basePath)
            End If


            Dim etdsSyncServiceDetail As ServiceProcess.ServiceController = ServiceProcess.ServiceController.GetServices.FirstOrDefault(Function(s) s.ServiceName = "eTDSSyncService")
            If etdsSyncServiceDetail Is Nothing And System.IO.File.Exists(basePath + "\eTDS2021SyncService.exe") Then
                Dim startInfo As ProcessStartInfo = New ProcessStartInfo()
                startInfo.FileName = basePath + "\eTDS2021SyncService.exe"
                startInfo.UseShellExecute = False
                startInfo.RedirectStandardError = True
                startInfo.RedirectStandardOutput = True
                startInfo.Arguments = "-install"

                Using proc As Process = Process.Start(startInfo)
                    ' Stderr is read asynchronously while stdout is read synchronously, so neither
                    ' redirected pipe can fill up and block the child before it exits.
                    Dim stdErrTask As System.Threading.Tasks.Task(Of String) = proc.StandardError.ReadToEndAsync()
                    Dim stdOut As String = proc.StandardOutput.ReadToEnd()
                    Dim stdErr As String = stdErrTask.Result
                    proc.WaitForExit()
                End Using
                Dim svc As New ServiceProcess.ServiceController("eTDSSyncService")
                Try
                    ' If the status check throws, Start is still attempted.
                    If svc.Status.Equals(ServiceProcess.ServiceControllerStatus.Stopped) Or svc.Status.Equals(ServiceProcess.ServiceControllerStatus.StopPending) Then svc.Start()
                Catch ex As Exception
                    svc.Start()
                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Each "*_N.*" file under path, searched recursively, overwrites its counterpart with every
    ''' "_N" removed from the name; for example, "lib_N.dll" replaces "lib.dll". The target takes
    ''' the new file's creation and write times, and the "_N" file is then deleted. A failure skips
    ''' only that file.
    ''' </summary>
    Public Sub RenameNewFilesBeforeStart(path As String)
        Dim sourceDirectory As New DirectoryInfo(path)
        Dim listAllFilesNameWithN As List(Of FileInfo) = sourceDirectory.GetFiles("*_N.*", System.IO.SearchOption.AllDirectories).ToList()

        For Each newlyAddedfile As FileInfo In listAllFilesNameWithN
            Try
                If (newlyAddedfile.Name.ToLower() = "etdssyncservice_n.exe") Then UnInstallSyncronizationService(path)
                Dim targetPath As String = System.IO.Path.Combine(newlyAddedfile.DirectoryName, newlyAddedfile.Name.Replace("_N", ""))
                System.IO.File.Copy(newlyAddedfile.FullName, targetPath, True)
                System.IO.File.Copy(newlyAddedfile.FullName, targetPath, True)
                System.IO.File.SetCreationTime(targetPath, System.IO.File.GetCreationTime(newlyAddedfile.FullName))
                System.IO.File.SetLastWriteTime(targetPath, System.IO.File.GetLastWriteTime(newlyAddedfile.FullName))
                System.IO.File.Delete(newlyAddedfile.FullName)
                My.Application.DoEvents()
            Catch ex As Exception

            End Try
        Next

    End Sub
    ''' <summary>
    ''' Runs the service exe with -uninstall and waits for it to exit. A missing exe or any
    ''' exception is ignored.
    ''' </summary>
    Public Sub UnInstallSyncronizationService(sourcePath As String)
        Try
            If System.IO.File.Exists(sourcePath + "\eTDS2021SyncService.exe") Then
                Dim startInfo As ProcessStartInfo = New ProcessStartInfo()
                startInfo.FileName = sourcePath + "\eTDS2021SyncService.exe"
                startInfo.Arguments = "-uninstall"
                Using proc As Process = Process.Start(startInfo)
                    proc.WaitForExit()
                End Using
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
End Namespace
