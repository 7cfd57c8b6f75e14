Option Compare Text
Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Procedures the start (MyApplication_Startup, frmGuruji, FrmMDI) calls that the repository
''' does not hold, written from their callers.
''' </summary>
Partial Module modCommon

    ''' <summary>
    ''' ProductInformation.XML is written and encrypted by the licence library, which is not here;
    ''' the file is left as it is (a file that does not read as the licence's XML is then renamed
    ''' away by the caller, which asks for a new activation).
    ''' </summary>
    Public Sub DecryptData(ByVal sFilePath As String)
        Clslogger.LogInfo("Licence file " & sFilePath & " is read as it is.")
    End Sub

    ''' <summary>Thread started at start-up: loads the messages file (FeedServ.Xml) into WebDsMessage.</summary>
    Public Sub ReadoutMessage()
        Try
            If File.Exists(Application.StartupPath & "\FeedServ.Xml") Then WebDsMessage.ReadXml(Application.StartupPath & "\FeedServ.Xml")
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure UserRegistrationInfo (read by crypto: "Select CDKey From UserRegistrationInfo")
    ''' exists, with the columns General creates it with.
    ''' </summary>
    Public Sub CheckUserInfoTable()
        Try
            If ClsDLDataManager.GetDataBaseTable().Select("TABLE_NAME='UserRegistrationInfo'").Length = 0 Then
                ClsDLDataManager.executequery("CREATE TABLE UserRegistrationInfo (CDKey Varchar(50), SerialKey Varchar(150), ActKey Varchar(150), " &
                    "EMail Varchar(225), Salutation Varchar(50), FName Varchar(225), LName Varchar(225), Designation Varchar(125), CompName Varchar(225), " &
                    "flat Varchar(225), street Varchar(225), landmark Varchar(225), area Varchar(225), City Varchar(125), State Varchar(125), PinCode Varchar(6), " &
                    "Country Varchar(125), STDCode Varchar(6), ISDCode Varchar(6), busphone Varchar(25), mobphone Varchar(25), Fax Varchar(25), " &
                    "aniversary datetime, birth datetime, produp bit)", False)
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Decides registration through the licence library (cryp2007.dll) by the program's own
    ''' activation routine, crypto. Where the library cannot be loaded the program runs in its demo
    ''' mode (bRegisteredUser = False). bShowOptions shows the registration options when not registered.
    ''' </summary>
    Public Sub DoActivation(ByVal bShowOptions As Boolean)
        bRegisteredUser = False
        Try
            SetGlobals(CShort(Val(MasterCDKey)), ControlFile)
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException OrElse TypeOf ex Is BadImageFormatException
            Clslogger.LogInfo("Licence library cryp2007.dll not available (" & ex.GetType().Name & "): demo mode.")
            Exit Sub
        End Try
        crypto()
        If bShowOptions And Not bRegisteredUser Then frmOptionForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' True when the licence is multi-user. That is read from ProductInformation.XML by the licence
    ''' library, which is not here, so the licence counts as single-user.
    ''' </summary>
    Public Function GetMultiStatus(ByVal sFilePath As String) As Boolean
        Return False
    End Function

    ''' <summary>Logs the version of this build and the version the database last recorded (pickcode 0).</summary>
    Public Sub GetVersionDetails()
        Try
            Clslogger.LogInfo("Version " & GetVersion() & ", database version " & ClsDLDataManager.GetScalarValue("SELECT [Text] FROM pickcode WHERE pickcode=0"))
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes SetSQLPort.bat, which imports SetSQLPort.reg (written by CreateRegistryNRun) and
    ''' restarts the SQL Server instance named in the connection, and runs it hidden.
    ''' </summary>
    Public Sub CreateBatchNRun()
        Try
            Dim sInstance As String = getConnAttributes("Data Source")
            sInstance = sInstance.Substring(sInstance.IndexOf("\") + 1)
            Dim sBat As String = Application.StartupPath & "\SetSQLPort.bat"
            File.WriteAllText(sBat, "regedit /s """ & Application.StartupPath & "\SetSQLPort.reg""" & vbCrLf &
                              "net stop ""MSSQL$" & sInstance & """" & vbCrLf & "net start ""MSSQL$" & sInstance & """" & vbCrLf)
            Dim psi As New ProcessStartInfo(sBat) With {.WindowStyle = ProcessWindowStyle.Hidden, .CreateNoWindow = True, .UseShellExecute = False}
            Process.Start(psi)
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>Writes Chat.html (SupportChatlinkUrl), the support page that NodeSupport opens.</summary>
    Public Sub CreateChatHtml()
        Try
            File.WriteAllText(SupportChatlinkUrl, "<html><head><title>" & sProdName & " - Support</title></head><body><h3>" & sProdName & " - Support</h3>" &
                "<p>Please contact our Customer care center at <a href=""mailto:support@vendor.example"">support@vendor.example</a> or HelpLine +00-00-00000000</p></body></html>")
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>Extracts eTDSTheme.Zip into the program folder, replacing the files it holds.</summary>
    Public Sub ZipExtractTheme()
        Using zip As ZipArchive = ZipFile.OpenRead(Application.StartupPath & "\eTDSTheme.Zip")
            For Each entry As ZipArchiveEntry In zip.Entries
                Dim sDest As String = Path.Combine(Application.StartupPath, entry.FullName)
                If entry.Name = "" Then
                    Directory.CreateDirectory(sDest)
                Else
                    Directory.CreateDirectory(Path.GetDirectoryName(sDest))
                    entry.ExtractToFile(sDest, True)
                End If
            Next
        End Using
    End Sub

    ''' <summary>Gives the text boxes of the form (and of its panels) a Cut / Copy / Paste menu.</summary>
    Public Sub CreateContextMenu(ByVal frm As Control)
        For Each c As Control In frm.Controls
            If TypeOf c Is TextBoxBase AndAlso c.ContextMenuStrip Is Nothing Then
                Dim tb As TextBoxBase = DirectCast(c, TextBoxBase)
                Dim cms As New ContextMenuStrip
                cms.Items.Add("Cut", Nothing, Sub() tb.Cut())
                cms.Items.Add("Copy", Nothing, Sub() tb.Copy())
                cms.Items.Add("Paste", Nothing, Sub() tb.Paste())
                tb.ContextMenuStrip = cms
            ElseIf c.Controls.Count > 0 Then
                CreateContextMenu(c)
            End If
        Next
    End Sub

    ''' <summary>Service pack page / Timer4: starts the live-update program, which fetches the service pack.</summary>
    Public Sub UpdateThroughServicePack()
        Try
            If File.Exists(Application.StartupPath & "\eTdsLiveUpdate.exe") And IsConnectionAvailable() Then
                Process.Start(Application.StartupPath & "\eTdsLiveUpdate.exe")
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>On closing: runs the service-pack setup downloaded into ValrelixeData\ClientUpdate\Downloads.</summary>
    Public Sub UpdateIfServicePackDownloaded()
        Try
            Dim sDir As String = Application.StartupPath & "\ValrelixeData\ClientUpdate\Downloads"
            If Directory.Exists(sDir) Then
                For Each sFile As String In Directory.GetFiles(sDir, "*.exe")
                    Process.Start(sFile)
                Next
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The text of attribute (or child element) sName of the first node at sXPath in the XML file
    ''' sXmlPath; "" when the file, node or value is not there.
    ''' </summary>
    Public Function GetInfoNodeOtherInfoXML(ByVal sXmlPath As String, ByVal sXPath As String, ByVal sName As String) As String
        Try
            Dim doc As New Xml.XmlDocument
            doc.Load(sXmlPath)
            Dim node As Xml.XmlNode = doc.SelectSingleNode(sXPath)
            If node Is Nothing Then Return ""
            If node.Attributes IsNot Nothing AndAlso node.Attributes(sName) IsNot Nothing Then Return node.Attributes(sName).Value
            If node(sName) IsNot Nothing Then Return node(sName).InnerText
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
        Return ""
    End Function

    ''' <summary>Zips the folder sSourceDir into sDestDir\Etds&lt;sName&gt;.zip (the backup path its callers return).</summary>
    Public Sub CreateZipDynamic(ByVal sSourceDir As String, ByVal sDestDir As String, ByVal sName As String)
        Dim sZip As String = sDestDir & "\Etds" & sName & ".zip"
        If File.Exists(sZip) Then File.Delete(sZip)
        ZipFile.CreateFromDirectory(sSourceDir, sZip)
    End Sub

    ''' <summary>Zips the Errorlog folder into sFolder\LogFile.zip (Create Log File).</summary>
    Public Sub CreateErrorLogZip(ByVal sFolder As String)
        Dim sZip As String = sFolder & "\LogFile.zip"
        If File.Exists(sZip) Then File.Delete(sZip)
        ZipFile.CreateFromDirectory(Application.StartupPath & "\Errorlog", sZip)
    End Sub

    ''' <summary>
    ''' The Excel range from column A of iFirstRow to column iLastCol (0-based) of iLastRow, e.g.
    ''' (3, 8, 27) gives "A3:AB8".
    ''' </summary>
    Public Function getAlphaRangeValue(ByVal iFirstRow As Integer, ByVal iLastRow As Integer, ByVal iLastCol As Integer) As String
        Dim sCol As String = ""
        Dim n As Integer = iLastCol + 1
        Do While n > 0
            sCol = Chr(65 + (n - 1) Mod 26) & sCol
            n = (n - 1) \ 26
        Loop
        Return "A" & iFirstRow & ":" & sCol & iLastRow
    End Function
End Module
