' Lets the user choose the database server, database and SQL login for the application, then
' writes the chosen connection into the configuration file and restarts. On load, when iUserClient
' is 1, it reads local SQL Server instance names from the registry and queries each one to find
' the instance that holds the etds2021 database. The Shown handler fills the fields from the
' stored connection, masking the stored server name with "●" characters. The test and connect
' buttons replace that mask with the stored Data Source before building connection strings. Option
' Compare Text makes every = and <> string comparison here case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Xml

Public Class ServerCredentials
    Dim connectionlist As String()
    ''' <summary>
    ''' Placeholders in both templates are server, database, user and password, in that order; the
    ''' first is the OLE DB form used for testing, the second a SqlClient-style form.
    ''' </summary>
    Dim originalConnStr As String = "Provider=SQLOLEDB;Data Source={0};Initial Catalog={1};User ID={2};Password={3};"
    Dim originalConnStrB As String = "Data Source={0};Initial Catalog={1};Persist Security Info=True;User ID={2};Password={3};"
    Dim currentConnectionString As String = ""
    Dim currentConnectionStringB As String = ""

    Dim isetdsDbPresent As Boolean = False
    Dim iseTDSInstancePresent As Boolean = False
    Dim etdsDatabaseInstanceName As String = ""
    Private isFormShown As Boolean = False

    Public Shared dtInstances As DataTable
    Public IsInstanceAvailable As Boolean = False

    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Long, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Long) As Long

    Public Sub New()
        InitializeComponent()
        ' The subscription comes after InitializeComponent because ddlServer exists only once that
        ' call has run.
        AddHandler ddlServer.DropDown, AddressOf ddlServer_DropDown
    End Sub

    Private Sub ServerCredentials_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        If iUserClient = 1 Then
            txtDatabase.Text = "etds2021"
            IsInstanceAvailable = False
            iseTDSInstancePresent = False
            lblDbFoundOn.Text = "Not found on local system."
            Try
                ' Joining and re-splitting turns the enumeration into an array; when no instance
                ' is found, Join yields "" and Split returns {""}, so the loop still runs once,
                ' sets IsInstanceAvailable, and the empty Data Source fails and is logged.
                connectionlist = String.Join(",", ListLocalSqlInstances().ToArray()).ToString.Split(",")

                For Each instance As String In connectionlist

                    IsInstanceAvailable = True
                    ' Substring match on the instance name, separate from the exact database-name
                    ' match below.
                    If instance.ToLower.Contains("etds2021") Then iseTDSInstancePresent = True
                    Dim connectionString As String = "Data Source=" & instance & "; Integrated Security=True;"
                    ' A failure on one instance is only logged, so the remaining instances are
                    ' still checked.
                    Try
                    Using connection As SqlConnection = New SqlConnection(connectionString)
                        If (connection.State = ConnectionState.Closed) Then
                            connection.Open()
                        End If

                        Using databaseCheckCommand As SqlCommand = New SqlCommand("SELECT name from sys.databases", connection)


                            Using reader As SqlDataReader = databaseCheckCommand.ExecuteReader()

                                While reader.Read()
                                    If reader.Item(0).ToString().ToLower() = "etds2021" Then
                                        'Database with the name you are looking for was found.
                                        etdsDatabaseInstanceName = instance
                                        isetdsDbPresent = True
                                        lblDbFoundOn.Text = etdsDatabaseInstanceName
                                        ' Exit For leaves the outer loop over instances, so the
                                        ' first instance holding the database wins and later ones
                                        ' are not queried.
                                        Exit For
                                    End If
                                End While

                            End Using

                        End Using
                    End Using
                    Catch instanceEx As Exception
                        Clslogger.LogInfo(instanceEx.Message)
                    End Try

                Next
            Catch ex As Exception
                ' An error outside the per-instance checks clears both
                ' flags.
                Clslogger.LogInfo(ex.Message)
                isetdsDbPresent = False
                IsInstanceAvailable = False
            End Try

            ' The message appears only when the database was not found.
            If isetdsDbPresent = False Then
                MsgBox("There is some database connection issue. Please proceed ahead by clicking OK to connect the Database.", MsgBoxStyle.OkOnly, sProdName)
            End If

        End If

    End Sub


    Private Function GetSQLServerInstances() As String()
        ' Starts at -1 so the first row grows the array to index 0; with no rows the one-element
        ' array is returned holding Nothing.
        Dim IpCount As Short = -1
        Dim ServerInstances(0) As String

        Using dtTable As DataTable = System.Data.Sql.SqlDataSourceEnumerator.Instance.GetDataSources()

            For Each row As DataRow In dtTable.Rows

                IpCount = IpCount + 1
                ReDim Preserve ServerInstances(IpCount)

                ' A default instance has a blank InstanceName, giving "SRV"; a named one gives
                ' "SRV\SQLEXPRESS".
                If row("InstanceName").ToString.Trim = "" Then
                    ServerInstances(IpCount) = row("ServerName")
                Else
                    ServerInstances(IpCount) = row("ServerName") & "\" & row("InstanceName")
                End If

            Next

        End Using

        Return ServerInstances
    End Function

    Private Sub btnTestConn_Click(sender As Object, e As EventArgs) Handles btnTestConn.Click
        currentConnectionString = String.Format(originalConnStr, getConnAttributes("Data Source"), getConnAttributes("Initial Catalog"), getConnAttributes("User ID"), getConnAttributes("Password")).ToString
        currentConnectionStringB = String.Format(originalConnStrB, getConnAttributes("Data Source"), getConnAttributes("Initial Catalog"), getConnAttributes("User ID"), getConnAttributes("Password")).ToString
        ' Unlike the two stored strings above, the test string uses the form fields, taking the
        ' stored Data Source only while the server box still shows the mask.
        Dim testConnString As String = String.Format(originalConnStr, IIf(ddlServer.Text.Contains("●"), getConnAttributes("Data Source"), ddlServer.Text), txtDatabase.Text, txtLogin.Text, txtPassword.Text).ToString
        If OleDbConnectionCheck(testConnString, True) = True Then
            ' The connect handler runs the check again without a message and then asks for
            ' confirmation.
            btnConnect_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the connection reaches the Open state; any exception is logged and
    ''' gives False, with the failure message shown only when displayMessage is True.
    ''' </summary>
    Public Shared Function OleDbConnectionCheck(strConn As String, Optional displayMessage As Boolean = False) As Boolean
        Dim mStr As String = ""
        Dim isConnectionSuccessfull As Boolean = False
        Try
            Using cn As New OleDbConnection(strConn)
                If cn.State = ConnectionState.Closed Then
                    cn.Open()
                End If

                If cn.State = ConnectionState.Open Then
                    mStr += "Current Connection information" & vbCrLf & "Connection Successfully Established."
                    ' Saving here persists the password recorded by txtPassword_TextChanged, so it
                    ' is kept only after a successful check.
                    My.Settings.Save()
                    isConnectionSuccessfull = True
                Else
                    mStr += "Current Connection information" & vbCrLf & "Connection Failed."
                    isConnectionSuccessfull = False
                End If

                If displayMessage = True Then
                    MsgBox(mStr, MsgBoxStyle.OkOnly, sProdName)
                End If
                cn.Close()
            End Using
            Return isConnectionSuccessfull
        Catch ex As Exception
            mStr += "Test Connection information " & vbCrLf & "Connection Failed."
            isConnectionSuccessfull = False
            Clslogger.LogInfo(ex.Message)
            If displayMessage = True Then
                MsgBox(mStr, MsgBoxStyle.OkOnly, sProdName)
            End If
            Return isConnectionSuccessfull
        End Try
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try

            Dim serverName As String = getConnAttributes("Data Source")
            ' End terminates the process immediately; with no stored server there is nothing to
            ' return to, and any exception below also ends the application.
            If serverName.Trim = "" Then End ' Exit Application if no server is connected
            If FrmNewRegular.isApplicationRunning = True Then
                Me.Close()
            Else
                End
            End If

        Catch ex As Exception
            End
        End Try

    End Sub

    Private Sub ServerCredentials_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim existingPwd As String = ""
        Dim serverName As String = ""
        Dim databaseName As String = "etds2021"
        Dim existingUserId As String = ""
        Dim fPwd As String = ""


        Try

            existingPwd = Nothing
            serverName = getConnAttributes("Data Source")
            databaseName = getConnAttributes("Initial Catalog")
            existingUserId = getConnAttributes("User ID")
            fPwd = getConnAttributes("Password")

            ' One "●" per character of the stored server name, e.g. "SRV01" becomes five dots,
            ' which hides the name while the mask tells the connect logic to use the stored value.
            For i As Integer = 0 To serverName.Length - 1 Step 1
                existingPwd += "●"
            Next

        Catch ex As Exception

        End Try

        ddlServer.Text = existingPwd
        If databaseName = "" Then
            txtDatabase.Text = "etds2021"
        Else
            txtDatabase.Text = databaseName
        End If

        If existingUserId = "" Then
            txtLogin.Text = "sa"
        Else
            txtLogin.Text = existingUserId
        End If

        ' isFormShown is still False here, so this assignment does not overwrite the saved
        ' password setting.
        txtPassword.Text = fPwd


        ' This replaces the mask set above only when an instance holding the database was found.
        If etdsDatabaseInstanceName <> "" Then ddlServer.Text = etdsDatabaseInstanceName

        ' Set last so that only user edits after the form appears are recorded by
        ' txtPassword_TextChanged.
        isFormShown = True
    End Sub

    Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles btnConnect.Click
        currentConnectionString = String.Format(originalConnStr, IIf(ddlServer.Text.Contains("●"), getConnAttributes("Data Source"), ddlServer.Text), txtDatabase.Text, txtLogin.Text, txtPassword.Text).ToString
        currentConnectionStringB = String.Format(originalConnStrB, IIf(ddlServer.Text.Contains("●"), getConnAttributes("Data Source"), ddlServer.Text), txtDatabase.Text, txtLogin.Text, txtPassword.Text).ToString
        If OleDbConnectionCheck(currentConnectionString) = True Then
            If MsgBox("Are you sure to connect with new connection? Application will restart automatically after change connection.", MsgBoxStyle.Information + MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Dim doc As XmlDocument = New XmlDocument
                Dim connStr As String = ""
                Dim connStrB As String = ""
                ' Removing ".vshost" maps a hosting-process configuration path to the
                ' application's own configuration file.
                doc.Load(System.AppDomain.CurrentDomain.SetupInformation.ConfigurationFile.ToString().Replace(".vshost", ""))
                connStr = currentConnectionString
                connStrB = currentConnectionStringB

                ' Writes into the second attribute of the first and last child of
                ' connectionStrings; if that element has a single child, both writes hit it and
                ' the SqlClient-style string wins.
                doc.GetElementsByTagName("connectionStrings").Item(0).FirstChild.Attributes.Item(1).InnerText = EncryptString(connStr)
                doc.GetElementsByTagName("connectionStrings").Item(0).LastChild.Attributes.Item(1).InnerText = EncryptString(connStrB)
                doc.Save(System.AppDomain.CurrentDomain.SetupInformation.ConfigurationFile.ToString().Replace(".vshost", ""))
                connStr = DecryptString(connStr)
                connStrB = DecryptString(connStrB)
                ' The application restarts so it starts up again with the configuration file
                ' written above.
                WinFormsStandIn.Application.Restart()

            End If

        End If
    End Sub

    Private Sub ddlServer_TextChanged(sender As Object, e As EventArgs) Handles ddlServer.TextChanged
        ' Setting the server text from code, as the Shown handler does, also fires this and resets
        ' login and password.
        If ddlServer.Text.ToLower.Contains("etds2021") Then
            If ddlServer.Text.ToLower.Contains("etds2021") Then
                txtLogin.Text = "sa"
                txtPassword.Text = "<DB_PASSWORD>"
            End If
        End If
    End Sub

    Private Sub ddlServer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddlServer.SelectedIndexChanged
        ' Without a saved password, defaults are filled in; otherwise the saved one is used for
        ' names containing the database name or equal to the instance found on load.
        If My.Settings.lastVerifiedPwd = "" Then
            If ddlServer.Text.ToLower.Contains("etds2021") Then
                txtLogin.Text = "sa"
                txtPassword.Text = "<DB_PASSWORD>"
            End If
        Else
            If ddlServer.Text.ToLower.Contains("etds2021") Then
                txtPassword.Text = My.Settings.lastVerifiedPwd
            End If
            If ddlServer.Text = etdsDatabaseInstanceName Then
                txtPassword.Text = My.Settings.lastVerifiedPwd
            End If
        End If
    End Sub

    Private Sub txtPassword_TextChanged(sender As Object, e As EventArgs) Handles txtPassword.TextChanged
        If isFormShown = True Then
            My.Settings.lastVerifiedPwd = txtPassword.Text
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' No error handling here, so a missing Help.pdf raises an exception from Process.Start.
        Dim pdffilepath As String = Application.StartupPath & "\Help.pdf"
        System.Diagnostics.Process.Start(pdffilepath)
    End Sub

    Public Shared Iterator Function ListLocalSqlInstances() As IEnumerable(Of String)
        Try
            ' On a 64-bit system both registry views are read, so an instance registered in both
            ' is yielded twice.
            If Environment.Is64BitOperatingSystem Then

                Using baseKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry64)

                    For Each instance As String In ListLocalSqlInstances(baseKey)

                        ' Replaces each "." with the machine name, e.g. ".\SQLEXPRESS" becomes
                        ' "MYPC\SQLEXPRESS" and "." becomes "MYPC".
                        Yield instance.Replace(".", Environment.MachineName)
                    Next

                End Using

                Using baseKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32)

                    For Each instance As String In ListLocalSqlInstances(baseKey)

                        Yield instance.Replace(".", Environment.MachineName)
                    Next

                End Using

            Else
                For Each instance As String In ListLocalSqlInstances(Microsoft.Win32.Registry.LocalMachine)

                    Yield instance.Replace(".", Environment.MachineName)
                Next
            End If

        Catch ex As Exception
            ' An error shows its message and ends the enumeration; names already yielded stay with
            ' the caller.
            MsgBox(ex.Message)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Reads the InstalledInstances multi-string value; a missing key or value yields an empty
    ''' sequence rather than Nothing.
    ''' </summary>
    Private Shared Function ListLocalSqlInstances(hive As Microsoft.Win32.RegistryKey) As IEnumerable(Of String)

        Using key = hive.OpenSubKey("Software\Microsoft\Microsoft SQL Server", False)

            If key Is Nothing Then Return Enumerable.Empty(Of String)()

            Dim instances = TryCast(key.GetValue("InstalledInstances"), String())

            If instances Is Nothing Then Return Enumerable.Empty(Of String)()

            For i As Integer = 0 To instances.Length - 1

                ' The default instance MSSQLSERVER becomes "." and a named instance NAME becomes
                ' ".\NAME", ready for the machine-name substitution in the caller.
                If [String].Equals(instances(i), "MSSQLSERVER", StringComparison.OrdinalIgnoreCase) Then
                    instances(i) = "."
                Else
                    instances(i) = ".\" & instances(i)
                End If

            Next

            Return instances

        End Using
    End Function

End Class
