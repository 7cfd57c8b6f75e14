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
    ''' <summary>
    ''' Database upgrade steps the splash (frmGuruji), restore (frmBackupRestore) and return
    ''' generation call. The schema the program creates (DataAccessLayer Database\Schema.sql)
    ''' is the upgraded one, so each step adds only what an older database lacks.
    ''' </summary>
    Private Sub AddColumnIfMissing(ByVal sTable As String, ByVal sColumn As String, ByVal sType As String)
        Try
            If Val(ClsDLDataManager.GetScalarValue("SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME='" & sTable & "' AND COLUMN_NAME='" & sColumn & "'")) = 0 Then
                ClsDLDataManager.executequery("ALTER TABLE [" & sTable & "] ADD [" & sColumn & "] " & sType, True)
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>Text of an upgrade script shipped in the program folder ("" when it is not there).</summary>
    Public Function getScriptText(ByVal sFileName As String) As String
        Dim sPath As String = Path.Combine(My.Application.Info.DirectoryPath, sFileName)
        Return If(File.Exists(sPath), File.ReadAllText(sPath), "")
    End Function

    ''' <summary>Query whose value is blank until this base version has been recorded in etdsLiveUpdate.</summary>
    Public Function GetLastQuery() As String
        Return "SELECT CAST(MAX(LiveUpdateNo) AS VARCHAR(20)) FROM etdsLiveUpdate WHERE LiveUpdateNo=" & CurrentBaseVersion
    End Function

    ''' <summary>Runs the bundled script TextFileScript.txt once per base version.</summary>
    Public Sub UpdateDatabaseSQL()
        Try
            If ClsDLDataManager.GetScalarValue(GetLastQuery()).Trim = "" Then ClsDLDataManager.executequery(getScriptText("TextFileScript.txt"), True)
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Public Sub Add_IsStandardDeductionField()
        For Each t As String In {"EmployeeSalaryDetails", "EmployeePensionDetails", "EmployeeSalaryDetailsRevised", "EmployeePensionDetailsRevised"}
            AddColumnIfMissing(t, "IsStandardDeduction", "BIT")
        Next
    End Sub

    Public Sub UpdatePanRefNo()
        For Each t As String In {"DeducteeMaster", "DeducteeMasterRevised", "EmployeeMaster"}
            AddColumnIfMissing(t, "PanRefNumber", "NVARCHAR(255)")
        Next
    End Sub

    ''' <summary>Columns added for the 2026 forms (138/140/143/144): the tax-year download link of a transaction.</summary>
    Public Sub AlterTablesAfter2026()
        AddColumnIfMissing("DeducteeTransactions2013", "DownloadUrl", "NVARCHAR(500)")
    End Sub

    ''' <summary>The other-tax rate master must exist before any rate is read.</summary>
    Public Sub insertrate()
        If Val(ClsDLDataManager.GetScalarValue("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME='MasterOtherTaxRate'")) = 0 Then
            Clslogger.LogInfo("Table MasterOtherTaxRate is missing: the database predates this version.")
        End If
    End Sub

    Public Sub CreatequeryLandLordAndLenderViewruntime()
        AddColumnIfMissing("EmployeeHRAWithLandLordPAN", "LandLordPAN", "VARCHAR(15)")
        AddColumnIfMissing("EmployeeHRAWithLandLordPANRevised", "LandLordPAN", "VARCHAR(15)")
    End Sub

    Public Sub UpdateDatabaseForPrimaryKey()
        UpdateDatabaseSQL()
    End Sub

    Public Sub CreateIndexOnTables()
        Try
            ClsDLDataManager.executequery("IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name='IX_DeducteeTransactions2013_Org') CREATE INDEX IX_DeducteeTransactions2013_Org ON DeducteeTransactions2013 (OrgId, Finyear)", True)
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Public Sub Insert15GHStatus()
        AddColumnIfMissing("DeducteeMaster15GH", "PanRefNumber", "VARCHAR(100)")
    End Sub

    ''' <summary>
    ''' Restore of the old Access (.mdb) data: it needs the Jet engine, which this system does not
    ''' have, so the user is told and nothing is changed.
    ''' </summary>
    Public Sub MoveMdbToSqlDatabase(ByVal sDataSource As String, ByVal sMdbPath As String)
        Clslogger.LogInfo("Restore from " & sMdbPath & " needs the Access (Jet) engine, which is not available.")
        ShowMessage("Restoring an old Access (.mdb) backup needs the Microsoft Access engine, which is not installed.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>Zips the working folder of a backup (sZipFile without its extension) into sZipFile.</summary>
    Public Sub CreatePasswordZip(ByVal sZipFile As String)
        Dim sFolder As String = Path.ChangeExtension(sZipFile, Nothing)
        If File.Exists(sZipFile) Then File.Delete(sZipFile)
        ZipFile.CreateFromDirectory(sFolder, sZipFile)
    End Sub

    ''' <summary>Extracts a backup zip into the folder of the same name beside it.</summary>
    Public Sub ExtractPasswordZip(ByVal sZipFile As String)
        Dim sFolder As String = Path.ChangeExtension(sZipFile, Nothing)
        Using z As ZipArchive = ZipFile.OpenRead(sZipFile)
            For Each en As ZipArchiveEntry In z.Entries
                Dim sOut As String = Path.Combine(sFolder, en.FullName)
                If en.Name = "" Then Directory.CreateDirectory(sOut) : Continue For
                Directory.CreateDirectory(Path.GetDirectoryName(sOut))
                en.ExtractToFile(sOut, True)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Reads the JSON a web service returns at sUrl (an object of tables, or one table as an array)
    ''' into a DataSet; Nothing when it cannot be read.
    ''' </summary>
    Public Function CheckData(ByVal sUrl As String) As DataSet
        Try
            Using wc As New Net.WebClient()
                Dim sJson As String = wc.DownloadString(sUrl).Trim
                If sJson.StartsWith("[") Then
                    Dim ds As New DataSet
                    ds.Tables.Add(Newtonsoft.Json.JsonConvert.DeserializeObject(Of DataTable)(sJson))
                    Return ds
                End If
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of DataSet)(sJson)
            End Using
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>UserMaster.AccessLevel, held in UserAuthLevel: 1 loses import and admin, 2 is read only.</summary>
    Public Enum enumUserLegel
        Admin = 0
        DataEntryUser = 1
        ReadOnlyUser = 2
    End Enum

    ''' <summary>My.Settings.GsFormCode: the form chosen in ReturnType (0 24Q ... 4 15G/H).</summary>
    Public Enum enumChallanFormCode
        CF24Q = 0
        CF26Q = 1
        CF27Q = 2
        CF27EQ = 3
        CF15GH = 4
    End Enum
    ''' <summary>The tools GetOtherTools starts (its iToolName).</summary>
    Public Enum OtherTools
        Calc = 0
        notepad = 1
    End Enum
End Module

''' <summary>Access levels of UserMaster as the legacy shell frmTabParent names them.</summary>
Public Class clsDataProviders
    Public Enum AccessLevel
        Admin = 0
        AdvancedUsers = 1
        simpleuser = 2
    End Enum
End Class
