' Drives the start-up splash. When shown, it reports per-organisation usage figures in background
' batches, prepares the list of SQL Server instances, brings the database schema and version
' records up to date, and then closes itself. A click, a key press or a Timer1 tick all go through
' Startup, which only closes the form, so whichever comes first ends the splash. Server mode
' (iUserClient = 1) updates the SQL database and its settings, while client mode only stamps its
' local Access file. isDBChangesDone tells other code whether SetDbChanges has finished.
Option Compare Text
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.IO.Compression
Imports System.Net
Imports System.Data.Sql
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft
Imports System.Threading

Public Class frmGuruji
    ''' <summary>
    ''' False while SetDbChanges runs and True once it returns, whether or not its steps succeeded,
    ''' because every failure inside it is caught.
    ''' </summary>
    Public isDBChangesDone As Boolean = False

    Public Sub Startup()
        startApp()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Startup()
    End Sub

    ''' <summary>
    ''' Closing the form ends the splash, and a failure to close is only logged. Ticks, clicks, key
    ''' presses and Shown can each call this, so it may run more than once.
    ''' </summary>
    Public Sub startApp()
        Try
            Me.Close()
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub frmGuruji_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Startup()
    End Sub

    Private Sub frmGuruji_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Startup()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Startup()
    End Sub

    ''' <summary>
    ''' DoEvents lets the picture paint before the timer starts. The constructor disabled Timer1, so
    ''' its ticks can only begin from here.
    ''' </summary>
    Private Sub frmGuruji_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BringToFront()
        PictureBox1.Visible = True
        System.Windows.Forms.Application.DoEvents()
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' A blank report is loaded as a probe. Any exception, whatever its cause, is reported as the
    ''' Crystal Reports runtime being absent.
    ''' </summary>
    Private Shared Sub LoadCrystal()
        Try
            Dim Rep As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Rep.Load(My.Application.Info.DirectoryPath & "\BlankReport.rpt")
        Catch ex As Exception
            ShowMessage("You need to install the crystal report first to continue with the application.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the Access database into a time-stamped folder, zips that folder into eTDSData2012 at
    ''' the root of the application's drive, and then removes the copy. Returns the zip target path
    ''' without an extension, or an empty string once a retry has also failed.
    ''' </summary>
    Private Function BackUp(Optional ByVal isRetry As Boolean = False) As String
        Dim Filename As String = ""
        Try
            Glpath = My.Application.Info.DirectoryPath
            ' The shared connection is closed first so the .mdb file is not held open while it is
            ' copied.
            If conn.State = ConnectionState.Open Then conn.Close()
            Dim Path As String = Glpath & "\ValrelixeData\Etds2012.mdb"

            If Dir(Glpath & "\ValrelixeData\BackUp", vbDirectory) = "" Then
                MkDir(Glpath & "\ValrelixeData\BackUp")
            End If
            If Dir(Glpath & "\ValrelixeData\BackUp1", vbDirectory) = "" Then
                MkDir(Glpath & "\ValrelixeData\BackUp1")
            End If

            Dim zeroCaption As String
            Dim FirstCaption As String

            ' The current time text, with slashes and colons replaced by hyphens, names both the
            ' folder and the file, so backups made in different seconds get different names.
            ' Spaces and other culture-specific characters are kept.
            zeroCaption = Date.Now.ToString()
            zeroCaption = Replace(zeroCaption, "/", "-")
            zeroCaption = Replace(zeroCaption, ":", "-")
            FirstCaption = zeroCaption
            Dim BkpFilename As String
            Dim sDir As String
            sDir = System.Windows.Forms.Application.StartupPath & "\ValrelixeData\Backup\Etds" & FirstCaption
            ' A folder left from the same second is reused; CreateDirectory does nothing then.
            System.IO.Directory.CreateDirectory(sDir)
            BkpFilename = sDir & "\Etds" & FirstCaption & ".mdb"

            If Len(BkpFilename) > 0 Then
                File.Copy(Path, BkpFilename, True)
                Filename = BkpFilename
            End If

            Dim employeesFolder As String
            ' Only the length of the system directory's drive prefix is used. With a system
            ' directory of C:\Windows\system32, IndexOf gives 2, so a startup path of D:\App
            ' yields "D:" and the folder D:\eTDSData2012.
            employeesFolder = System.Windows.Forms.Application.StartupPath.Substring(0, Environment.SystemDirectory.IndexOf("\"))
            employeesFolder = employeesFolder & "\eTDSData2012"
            If Not System.IO.Directory.Exists(employeesFolder) = True Then System.IO.Directory.CreateDirectory(employeesFolder)
            CreateZipDynamic(sDir, employeesFolder, FirstCaption)
            ' The copy is deleted only after zipping. Directory.Delete without recursion then
            ' succeeds only because that deletion leaves the folder empty.
            If System.IO.File.Exists(BkpFilename) Then
                System.IO.File.Delete(BkpFilename)
                If System.IO.Directory.Exists(sDir) Then
                    System.IO.Directory.Delete(sDir)
                End If
            End If
            Filename = employeesFolder & "\Etds" & FirstCaption
        Catch ex As Exception
            ' On failure the zip library is registered silently and the backup is run once more.
            Try
                ' isRetry stops the recursion. A second failure is rethrown into the inner
                ' handler, which logs the first exception, shows the error message and returns "".
                If isRetry Then Throw ex
                Shell("regsvr32 -s """ & (Glpath & "\PolarZIPLight.dll") & """", AppWinStyle.MinimizedFocus)
                Filename = BackUp(True)

            Catch ex1 As Exception
                Clslogger.LogInfo(ex)
                getErrorMsg()
                Filename = ""
            End Try
        End Try
        Return Filename
    End Function


    ''' <summary>
    ''' Runs the schema and version work in a fixed order: seed scripts when needed, then DbChanges,
    ''' then recording CurrentBaseVersion. Everything is wrapped so the splash continues even when
    ''' the database is unreachable.
    ''' </summary>
    Private Sub SetDbChanges()
        isDBChangesDone = False
        Try
            Try
                If iUserClient = 1 Then
                    ' The two scripts run only when GetLastQuery's scalar is blank. If checking or
                    ' running them throws, the catch repeats the same check and scripts once. A
                    ' second failure falls to the outer handler, which skips DbChanges and the
                    ' version record as well.
                    If ClsDLDataManager.GetScalarValue(GetLastQuery).Trim = "" Then
                        ClsDLDataManager.executequery(getScriptText("TextFile1.txt"), True)
                        ClsDLDataManager.executequery(getScriptText("TextFileScript.txt"), True)
                    End If
                End If
            Catch ex As Exception
                If iUserClient = 1 Then
                    If ClsDLDataManager.GetScalarValue(GetLastQuery).Trim = "" Then
                        ClsDLDataManager.executequery(getScriptText("TextFile1.txt"), True)
                        ClsDLDataManager.executequery(getScriptText("TextFileScript.txt"), True)
                    End If
                End If
            End Try
            DbChanges()
            If iUserClient = 1 Then
                ' The IF NOT EXISTS guard keeps a single etdsLiveUpdate row per base version, so
                ' repeated starts add nothing.
                ClsDLDataManager.executequery("IF NOT EXISTS(SELECT * FROM etdsLiveUpdate WHERE LiveUpdateNo=" & CurrentBaseVersion & ") " &
                                    "BEGIN INSERT INTO etdsLiveUpdate SELECT '" & CurrentBaseVersion & "', 'Updated as on 15 Feb, 2026', GETDATE() END" _
                                 , True)
            Else
                Dim strMainServerName As String = ""

                Dim connTmax As New OleDbConnection
                Try
                    ' Client mode has no SQL Server work here and stamps its own Access file
                    ' instead.
                    connTmax.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath.ToString _
                                             & "\ValrelixeData\Etds2012_Client.mdb; Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                    connTmax.Open()
                    ' The row is moved to CurrentBaseVersion only when it currently holds one of
                    ' the listed values. A row already at CurrentBaseVersion is rewritten to
                    ' itself.
                    Dim cmd As New OleDbCommand("UPDATE BaseVersion SET BaseVersion=" & CurrentBaseVersion & ", [Desc]='Updated as on 15 Feb, 2026', CurVer='" & CurrentBaseVersion & "' WHERE BaseVersion IN(2700,2700,2026," & CurrentBaseVersion & ")", connTmax)

                    strMainServerName = Convert.ToString(cmd.ExecuteScalar)

                    Dim cmd2 As New OleDbCommand("SELECT MAX(LiveUpdateNo) FROM etdsLiveUpdate", connTmax)
                    ' The highest recorded update number is compared so that a new etdsLiveUpdate
                    ' row is added only when the current base version is newer.
                    Dim strLiveUpdateNo As Int16 = Convert.ToInt16(cmd2.ExecuteScalar)
                    If strLiveUpdateNo < CurrentBaseVersion Then
                        Dim cmdLU As New OleDbCommand("INSERT INTO etdsLiveUpdate VALUES(" & CurrentBaseVersion & ", 'Updated as on 15 Feb, 2026', Date())", connTmax)
                        cmdLU.ExecuteScalar()
                    End If

                    connTmax.Close()
                    connTmax.Dispose()
                Catch ex As Exception
                    Clslogger.LogInfo("Error : " & ex.StackTrace)
                Finally
                    ' Dispose in Finally releases the file even when an earlier command throws. On
                    ' success it repeats the Close and Dispose already done above.
                    connTmax.Dispose()
                End Try

            End If
        Catch ex As Exception

        End Try
        isDBChangesDone = True
    End Sub

    ''' <summary>
    ''' In client mode only the log trim and KillLiveUpdateExe run; everything else here is
    ''' server-only.
    ''' </summary>
    Private Sub DbChanges()
        Dim Glpath As String = My.Application.Info.DirectoryPath()
        If System.IO.File.Exists(Glpath & "\Errorlog\errorlog.txt") Then
            Dim filelength As Double = GetSizeKB((Glpath & "\Errorlog\errorlog.txt"))
            ' The log is cleared once GetSizeKB reports more than 5 for it.
            If filelength > 5 Then
                Clslogger.clearlog()
            End If
        End If
        Dim isVersionChanged As Boolean = False
        KillLiveUpdateExe()
        If iUserClient = 1 Then
            OldDatabaseRemove()

            ' The stored GsCurrentVersion is compared with GetVersion before it is overwritten. As
            ' a result, the backup in the next step runs once per upgrade, and only when
            ' GsUpdateBackup allows it.
            If CInt(GetVersion()) > My.Settings.GsCurrentVersion Then
                isVersionChanged = True
            End If
            If CInt(GetVersion()) > My.Settings.GsCurrentVersion And My.Settings.GsUpdateBackup = True Then
                FrmMDI.BackupSqlDB("")
            End If
            If CInt(GetVersion()) <> My.Settings.GsCurrentVersion Then
                My.Settings.GsCurrentVersion = CInt(GetVersion())
                My.Settings.Save()
            End If
            insertrate()
            AlterTablesAfter2026()
            ' A DownloadUrl column on DeducteeTransactions2013 marks a database that is already up
            ' to date. When the column exists, the whole creation and migration chain below is
            ' skipped.
            If CInt(ClsDLDataManager.GetScalarValue("SELECT COUNT(*) FROM sys.tables T INNER JOIN sys.columns C ON T.object_id=C.object_id WHERE T.name='DeducteeTransactions2013' AND C.name='DownloadUrl'")) > 0 Then
                Exit Sub
            Else
                ' Runs only for databases that lack that column. The steps run in this order and
                ' end with a second OldDatabaseRemove and insertrate after the new tables exist.
                CreateNewTable2013()
                CreateGrpTable2013()
                Add_datafields2013()
                Createqueryruntime()
                CreateRevisedReturnTable()
                add_datafieldsRevised()
                SetDefaultValuesRevised()
                OldDatabaseRemove()
                UpdateDatabaseSQL()
                add_datafields()
                insertrate()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Each missing state row is inserted before the updates run, so the updates can rely on it.
    ''' Apart from Insert15GHStatus, each statement here matches only its old values, so running the
    ''' method again changes nothing further.
    ''' </summary>
    Public Sub UpdateStatesList()
        If Val(GetScalarValue("Select COUNT(*) From PickCode Where [Text] = 'TELANGANA' AND [PickCode] = 4")) > 0 Then
        Else
            Dim RowID As String = Guid.NewGuid.ToString

            Dim CodeID As String = Guid.NewGuid.ToString
            executequery("INSERT INTO PickCode ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode]) Values('" & RowID & "', '" & CodeID & "', 4, 'TELANGANA', 35, 155)", True)
        End If

        If Val(GetScalarValue("Select COUNT(*) From PickCode Where [Text] = 'LADAKH' AND [PickCode] = 4")) > 0 Then
        Else
            Dim RowID As String = Guid.NewGuid.ToString

            Dim CodeID As String = "B471188E-6D74-4864-AB4E-E5BA52B46644"
            executequery("INSERT INTO PickCode ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode]) Values('" & RowID & "','" & CodeID & "' , 4, 'LADAKH', 36, 157)", True)
        End If
        ' FOREIGN COUNTRY moves to position 37 so it follows the two added states.
        executequery("UPDATE PickCode SET PickCode.Order1 = 37 Where PickCode.[PickCode] = 4 AND PickCode.[Text] = 'FOREIGN COUNTRY' AND PickCode.SysCode = 1", True)
        ' Rewrites any TELANGANA row, including one just inserted with 155, to SysCode 156. The
        ' three updates below then move stored references from 155 to 156. Order1 is the position
        ' in GenricClass State's list (TELANGANA 35, LADAKH 36, FOREIGN COUNTRY 37).
        executequery("UPDATE PickCode SET [Order1] = 35, [PickID] = 'B471188E-6D74-4864-AB4E-E5BA52B46644', [SysCode] = 156 Where [PickCode] = 4 AND [Text] = 'TELANGANA'", True)
        ' These renames match the old text exactly, so once applied they find no rows on later
        ' runs.
        executequery("UPDATE PickCode SET [Text] = 'UNITED MEXICAN STATES' Where [Order1] = 160 AND [PickCode] = 29 AND [Text] = 'MEXICO'", True)
        executequery("UPDATE PickCode SET [Text] = 'DADRA & NAGAR HAVELI AND DAMAN & DIU' Where [PickCode] = 4 AND [Text] = 'DADRA AND NAGAR HAVELI'", True)
        executequery("UPDATE OrganizationMaster SET [State] = 156 Where [State] = 155", True)
        executequery("UPDATE OrgAuthorisedPersons SET [PrState] = 156 Where [PrState] = 155", True)
        executequery("UPDATE DeducteeMaster SET [State] = 156 Where [State] = 155", True)
        Insert15GHStatus()
        ' Section code 9IC becomes 4IC only for 26Q transactions with a Finyear of 2017 or later;
        ' earlier years keep 9IC.
        executequery("UPDATE DeducteeTransactions2013 SET [SectionCode]='4IC' Where FormCode='26Q' And SectionCode='9IC' and Finyear>=2017 ", True)
    End Sub

    ''' <summary>
    ''' The timer is held off until Load starts it. sProdName changes only for a multi-user server
    ''' or a client; a single-user server keeps its existing value.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Timer1.Enabled = False

        ' Add any initialization after the InitializeComponent() call.
        If iUserClient = 1 Then
            If My.Settings.App_Single_User = False Then
                sProdName = "Valrelix's e-TDS Returns (Server)"
            End If
        Else
            sProdName = "Valrelix's e-TDS Returns (Client)"

        End If
    End Sub

    ''' <summary>
    ''' Accepts a server certificate only when the framework reported no SSL policy errors.
    ''' </summary>
    Private Function AcceptAllCertifications(
ByVal sender As Object,
ByVal certification As System.Security.Cryptography.X509Certificates.X509Certificate,
ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain,
ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Posts the JSON text as UTF-8 and reads the reply to its end without using it. Any failure,
    ''' including network errors, is swallowed.
    ''' </summary>
    Public Sub SendInfo(ByVal sUrl As String, ByVal JSON_Post As String)
        Try
            ' These ServicePointManager settings apply to the whole process, so they also govern
            ' every later HttpWebRequest in the application.
            ServicePointManager.Expect100Continue = True
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            ServicePointManager.ServerCertificateValidationCallback = New RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)
            Dim cookieJar As New CookieContainer()
            Dim request = DirectCast(WebRequest.Create(sUrl), HttpWebRequest)
            request.Method = "POST"
            request.KeepAlive = True
            request.CookieContainer = cookieJar
            request.ContentType = "application/json"

            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(JSON_Post)
            request.ContentLength = bytes.Length
            Using outputStream = request.GetRequestStream()
                outputStream.Write(bytes, 0, bytes.Length)
            End Using

            Using response = DirectCast(request.GetResponse(), HttpWebResponse), sr As New StreamReader(response.GetResponseStream())
                sr.ReadToEnd()
            End Using

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits the rows into copies of at most batchSize rows, named Table_1, Table_2 and so on. For
    ''' 650 rows and a batchSize of 300, rows 300 and 600 each bring cnt to 300 and emit a table,
    ''' and the last row emits the remaining 50 as Table_3.
    ''' </summary>
    Private Shared Function SplitDataTableToMultiple(originalTable As DataTable, batchSize As Integer) As List(Of DataTable)
        Dim subtables As List(Of DataTable) = New List(Of DataTable)()

        Dim clonedTable As DataTable = New DataTable()
        clonedTable = originalTable.Clone()

        Dim cnt = 0, tableCount = 1

        ' A table that fits in one batch, including an empty one, is returned as a single full
        ' copy.
        If originalTable.Rows.Count <= batchSize Then
            clonedTable.TableName = "Table_" & tableCount
            clonedTable = originalTable.Copy()
            subtables.Add(clonedTable.Copy())
        Else
            For i = 0 To originalTable.Rows.Count - 1
                clonedTable.NewRow()
                clonedTable.ImportRow(originalTable.Rows(i))

                ' The last row always flushes what is buffered, so a final partial batch is never
                ' lost. It is checked before the counter, so exactly 600 rows give two tables of
                ' 300 and no empty third one.
                If (i + 1) = originalTable.Rows.Count Then
                    clonedTable.TableName = "Table_" & tableCount
                    subtables.Add(clonedTable.Copy())
                    clonedTable.Rows.Clear()
                    tableCount += 1
                Else
                    If Interlocked.Increment(cnt) = batchSize Then
                        clonedTable.TableName = "Table_" & tableCount
                        subtables.Add(clonedTable.Copy())
                        clonedTable.Rows.Clear()
                        tableCount += 1
                        cnt = 0
                    End If
                End If
            Next
        End If
        Return subtables
    End Function

    ''' <summary>
    ''' The order matters here. Usage reporting starts first without waiting, then the window style
    ''' is set, then the SQL Server instance list is prepared, and only after that do the database
    ''' changes run and the form close.
    ''' </summary>
    Private Sub frmGuruji_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Try
            Try
                If System.IO.File.Exists(Glpath & "\XML\ProductInformation.XML") Then
                    Dim strXmlPath As String = Glpath & "\XML\ProductInformation.XML"
                    ' The XPath selects the product whose MasterKey attribute matches MasterCDKey,
                    ' and that product's AccessID prefixes each serial key.
                    Dim strPath As String = "//Products/Product[@MasterKey='" & MasterCDKey.ToString() & "']"
                    Dim strOtherInfo As String = "AccessID"
                    Dim accessId As String = GetInfoNodeOtherInfoXML(strXmlPath, strPath, strOtherInfo)
                    Dim SqlQuery As String = ""
                    ' The index is created only when it is absent, so repeating this on every
                    ' start does nothing once the index exists.
                    SqlQuery = "IF NOT EXISTS(SELECT 1 FROM sys.indexes WHERE name = 'IX_OrganizationMaster_OrgId' AND object_id = OBJECT_ID('dbo.OrganizationMaster')) " &
                                  "BEGIN " &
                                  "CREATE NONCLUSTERED INDEX IX_OrganizationMaster_OrgId ON dbo.OrganizationMaster (OrgId) INCLUDE (OrgName); " &
                                  "END"

                    executequery(SqlQuery, True)
                    ' Doubling single quotes keeps the AccessID a valid SQL literal. Each result
                    ' row covers one organisation, financial year and form, and ROW_NUMBER ordered
                    ' by OrgName produces keys such as AccessID_1 and AccessID_2.
                    SqlQuery = "SELECT '" + Replace(accessId, "'", "''") + "_'+CAST(ROW_NUMBER() OVER(ORDER BY OrgName ASC) AS VARCHAR(20)) AS SerialKey, DT.Finyear, COUNT(DT.Transactionid) AS TRANSACTIONCOUNT, OM.OrgName, OA.PAN, OA.TAN, COUNT(DISTINCT DT.DeducteeId) AS DeducteeCOUNTS, OM.Orgid, DT.FormCode "
                    SqlQuery = SqlQuery & "FROM DeducteeTransactions2013 DT INNER JOIN OrganizationMaster OM ON DT.Orgid=OM.OrgId AND OrgName IS NOT NULL INNER JOIN OrgTDSDetail OA ON OA.Orgid=OM.OrgId "
                    SqlQuery = SqlQuery & "GROUP BY OM.Orgid, OM.OrgName, DT.Finyear, DT.FormCode, OA.TAN, OA.PAN ORDER BY OrgName, DT.Finyear "

                    Try
                        Dim dt = getTable(SqlQuery, True, False)
                        Dim subTables As List(Of DataTable) = SplitDataTableToMultiple(dt, 300)
                        For Each newtable As DataTable In subTables
                            Dim json As String = ""
                            json = Newtonsoft.Json.JsonConvert.SerializeObject(newtable)
                            ' The task is not awaited, so the splash continues while the batches
                            ' post. json is declared inside the loop, so each task sends its own
                            ' batch.
                            Dim myTask = System.Threading.Tasks.Task.Run(Sub()
                                                                             Try
                                                                                 SendInfo("https://api.vendor.example/offlineproductsbackend/api/v1/offlineProducts/eTdsUserUsageReport", json)
                                                                             Catch ex As Exception

                                                                             End Try
                                                                         End Sub)
                        Next
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try


        ' WS_EX_COMPOSITED makes Windows paint the form and its children with double buffering,
        ' which reduces flicker.
        Dim i As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        i = i Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, i)
        Try
            Try
                ' The network scan for SQL Server instances runs only when no cached XML exists,
                ' and its result is written to that file. Later starts read the cached table
                ' instead and set the timer interval to 8000 ms.
                If (System.IO.File.Exists(Glpath & "\SqlDataSources.XML") = False) Then
                    ServerCredentials.dtInstances = SqlDataSourceEnumerator.Instance.GetDataSources()
                    ServerCredentials.dtInstances.WriteXml(Glpath & "\SqlDataSources.XML")
                Else
                    Dim dst As New DataSet
                    dst.ReadXml(Glpath & "\SqlDataSources.XML")
                    ServerCredentials.dtInstances = dst.Tables(0)
                    Timer1.Interval = 8000
                End If
            Catch ex As Exception

            End Try
            Timer1.Enabled = True

            ' SetDbChanges runs on this thread before Startup closes the form, so the splash stays
            ' up until the database work returns.
            SetDbChanges()
            Startup()

        Catch ex As Exception

        End Try
    End Sub
End Class
