' Handles startup licensing, database connection setup, internet checks and downloads of the
' challan (CSI) file for the current organisation and financial year. crypto runs at startup: it
' registers the ODBC data source through ConfigureODBC, then runs three license checks that can
' show the option form or end the process. Connection parts are read from the shared connstr by
' getConnAttributes, which ConfigureODBC and setReportConnection both use. GETCsiFile derives a
' date range, has SaveCSI post it and save the returned file next to the executable, and opens an
' in-app browser page when no CSI file comes back. The internet checks and SaveCSI change
' process-wide ServicePointManager settings, so every later web request in the process uses them.
' Option Compare Text makes the module's =, <> and Select Case string comparisons ignore case.
Option Compare Text

Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Imports System.IO
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Web
Imports System.Windows.Forms
Imports Microsoft.Win32

Partial Module modCommon

    ''' <summary>
    ''' Any runtime error jumps to AppClose, which starts VistaCheck.exe from the startup folder and
    ''' ends the process. SetGlobals, SetTrialSettings and SetModuleMask are all called before any
    ''' license check runs.
    ''' </summary>
    Public Sub crypto()
        'this functions just use for  activation key 
        On Error GoTo AppClose
        ConfigureODBC()
        'Set Global variables
        pkey = MasterCDKey
        cf = ControlFile
        Dim lngLngToken As Short
        Dim Expiration As Short
        Expiration = NoExpirationValue
        Dim KeyType, KeyLevel As Short
        KeyType = 0
        KeyLevel = TrialDays
        Dim LockCount As Short
        LockCount = 1

        ' Reset first, so only a passing CheckActivationCode below sets it to True.
        bRegisteredUser = False
        lngLngToken = SetGlobals(pkey, cf)
        lngLngToken = SetTrialSettings(KeyType, KeyLevel, LockCount, Expiration)

        lngLngToken = SetModuleMask(9)

        'CheckActivationCode 	Returns 1 If  Valid CDKey, 0 if Invalid CDKey , -1 If Renewal key has to be Entered.

        Dim RegistrationInfo As String = GetScalarValue("Select CDKey From UserRegistrationInfo")
        ' The stored CDKey decides whether a failed check shows frmOptionForm. The form appears
        ' for an empty key or any key other than "--", and is skipped only for "--". A zero from
        ' LicenseCheck then ends the process with End, whether or not the form was shown.
        If LicenseCheck(Expiration) = 0 Then
            If RegistrationInfo.Trim.Length = 0 Then
                frmOptionForm.ShowDialog()
            Else
                If RegistrationInfo.Trim <> "--" Then
                    frmOptionForm.ShowDialog()
                End If
            End If
            End
        End If
        ' A zero from IsLicensed gets the same handling as above, and the process ends either way.
        If IsLicensed(Expiration) = 0 Then
            If RegistrationInfo.Trim.Length = 0 Then
                frmOptionForm.ShowDialog()
            Else
                If RegistrationInfo.Trim <> "--" Then
                    frmOptionForm.ShowDialog()
                End If
            End If
            End
        End If
        ' Unlike the two checks above, a result other than 1 does not end the process. After the
        ' optional form, startup continues with bRegisteredUser still False.
        If CheckActivationCode(Expiration) = 1 Then

            bRegisteredUser = True
        Else
            If RegistrationInfo.Trim.Length = 0 Then
                frmOptionForm.ShowDialog()
            Else
                If RegistrationInfo.Trim <> "--" Then
                    frmOptionForm.ShowDialog()
                End If
            End If
        End If
        Exit Sub
' Reached only through On Error. The helper runs as its own process, so the End that follows does
' not stop it.
AppClose: System.Diagnostics.Process.Start(Application.StartupPath & "\VistaCheck.exe")
        End
    End Sub


    '05.jan.2010 for ODBC  

    ' Setup the ODBC Configutaion Prmarter by form ODBC Available in Manage Tab 
    Public Sub ConfigureODBC()
        ' Registers the data source from the current connstr. The attribute block is key=value
        ' pairs, each ended by Chr(0), with a fixed DSN name, SERVER taken from Data Source, and
        ' both DESCRIPTION and DATABASE taken from Initial Catalog. Any exception is logged with
        ' its message and swallowed, so startup goes on.
        Try

            Const ODBC_CONFIG_DSN As Integer = 4
            Dim strDriver As String
            Dim strDatabasePath As String = ""
            Dim lngReturn As Integer
            Dim UID As String = ""
            Dim Password As String = ""

            UID = getConnAttributes("User ID")
            Password = getConnAttributes("Password")

            strDriver = "SQL Server"
            ' For Data Source=srv and Initial Catalog=db the block reads DSN=E_TDS_2009,
            ' SERVER=srv, DESCRIPTION=db and DATABASE=db, each followed by Chr(0).
            strDatabasePath &= "DSN=" & "E_TDS_2009" & Chr(0)
            strDatabasePath &= "SERVER=" & getConnAttributes("Data Source") & Chr(0)
            strDatabasePath &= "DESCRIPTION=" & getConnAttributes("Initial Catalog") & Chr(0)
            strDatabasePath &= "DATABASE=" & getConnAttributes("Initial Catalog") & Chr(0)
            lngReturn = SQLConfigDataSource(0, ODBC_CONFIG_DSN, strDriver, strDatabasePath.ToString)
            strDatabasePath = Nothing
        Catch ex As Exception
            clsloggerDAL.Clslogger.LogInfo("ODBC ERROR : " & ex.Message)


        End Try
    End Sub

    '**06-Jan-10 :: for report Connection***
    Public Function setReportConnection(ByVal cr As CrystalDecisions.CrystalReports.Engine.ReportDocument) As CrystalDecisions.CrystalReports.Engine.ReportDocument
        ' Only the User ID and Password from connstr are applied, through SetDatabaseLogon on the
        ' report passed in. The same report object is returned, so calls can be chained.
        Dim DSNName As String = "E_TDS_2009"
        Dim dbName As String = getConnAttributes("Initial Catalog")
        Dim UID As String = getConnAttributes("User ID")
        Dim Password As String = getConnAttributes("Password")
        cr.SetDatabaseLogon(UID, Password)

        Return cr

    End Function
    Public Function getConnAttributes(ByVal strPart As String) As String
        ' Returns the trimmed text after the first "=" in the first ";"-separated part whose
        ' lowercase text contains strPart. For example, with connstr "Data Source=srv;Initial
        ' Catalog=db;User ID=u" and strPart "User ID", the part "User ID=u" gives "u". Matching is
        ' by substring, so the first part that merely contains the name wins. With no match the
        ' function returns Nothing.
        Dim strArr As String() = connstr.ToString.Split(";")
        For Each str As String In strArr
            If str.ToLower.Contains(strPart.ToLower) Then
                ' In a part without "=", IndexOf gives -1, so the whole part is returned.
                getConnAttributes = str.Substring(str.IndexOf("=") + 1).ToString.Trim
                Exit For
            End If
        Next

    End Function

    Public Sub DoRegistration()
' The dialogs repeat until one is not confirmed. A DialogResult other than 1 (OK) from either form
' ends the process, and OK on the key form returns to Foo to show both forms again. This sub
' therefore never returns to its caller.
Foo:
        CyleVan_FrmUserRegistration.ShowDialog()
        Dim Ch As Integer = CyleVan_FrmUserRegistration.DialogResult
        ' Closing and disposing the default instance means the next access through its name,
        ' including after GoTo Foo, creates a fresh form.
        CyleVan_FrmUserRegistration.Close()
        CyleVan_FrmUserRegistration.Dispose()
        If Ch <> 1 Then End
        CyleVan_FrmKeyRegistration_A1.ShowDialog()
        Ch = CyleVan_FrmKeyRegistration_A1.DialogResult
        CyleVan_FrmKeyRegistration_A1.Close()
        CyleVan_FrmKeyRegistration_A1.Dispose()
        If Ch <> 1 Then End
        If Ch = 1 Then GoTo Foo
    End Sub

    ''' <summary>
    ''' Returns True only when the first request succeeds. A first failure always ends in False, and
    ''' the second request only decides which message is shown.
    ''' </summary>
    Public Function IsConnectionAvailable(ByVal LiveUpdate As Boolean) As Boolean
        Dim RetryCount As Integer = 2
        Dim SecondTry As Object = True
        Dim FirstTry As Object = True
        Dim InternetOk As Object = True
        Dim ProxyRequired As Boolean = False
        ServicePointManager.Expect100Continue = True
        Dim Tls12Protocol As SecurityProtocolType = SecurityProtocolType.Tls12
        ' Allows SSL 3 and TLS 1.0 through 1.2 for this request and every later one in the
        ' process.
        ServicePointManager.SecurityProtocol = Tls12Protocol Or SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        ' AcceptAllCertifications accepts only certificates without policy errors, so a bad
        ' certificate still fails the request.
        ServicePointManager.ServerCertificateValidationCallback = New RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)
        Dim url As String = "https://www.google.com"
        Dim request As HttpWebRequest
        Try
            request = CType(WebRequest.Create(New Uri(url)), HttpWebRequest)
            Dim response As HttpWebResponse
            Try
                response = CType(request.GetResponse(), HttpWebResponse)
                response.Close()
                FirstTry = True
            Catch ex As Exception
                ' A certificate trust failure is reported as an outdated framework or browser. It
                ' sets frmCSIDownload.CSIFileName to "4.0" and returns False without making the
                ' second request.
                If ex.Message.ToString.Contains("trust relationship") Then
                    ShowMessage(".Net framework is older than required or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    frmCSIDownload.CSIFileName = "4.0"
                    Return False
                End If
                Clslogger.LogInfo(ex)
                FirstTry = False
                ' A 407 reply is recognised by its message text, and it skips the second request.
                If ex.Message.Contains("The remote server returned an error: (407) Proxy Authentication Required.") Then
                    ProxyRequired = True
                Else
                    ' The second request goes to the same address. Its outcome only separates a
                    ' proxy or connection problem from the busy-server case.
                    url = "https://www.google.com"
                    request = CType(WebRequest.Create(New Uri(url)), HttpWebRequest)
                    Try
                        response = CType(request.GetResponse(), HttpWebResponse)
                        response.Close()
                        SecondTry = True
                    Catch ex1 As Exception
                        Clslogger.LogInfo(ex1)
                        SecondTry = False
                        If ex1.Message.Contains("The remote server returned an error: (407) Proxy Authentication Required.") Then
                            ProxyRequired = True
                        Else
                            InternetOk = False
                        End If
                    End Try
                End If
            End Try
            ' The results are checked in this order: the proxy dialog first, then the connection
            ' message, then the busy message. The busy message also covers a first failure whose
            ' retry succeeded.
            If ProxyRequired Then
                ProxyMsg.ShowDialog()
                Return False
            End If
            If InternetOk = False Then
                ShowMessage("There is some internet connection problem.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If
            If FirstTry = False Then
                ShowMessage("Valrelix server is busy. Please try after sometime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If
            Return True
        Catch ex As WebException
        Catch ex As Exception
            ' Only non-web exceptions from the outer Try reach here. A WebException is caught by
            ' the empty handler above and falls through to the last Return False with no message.
            ShowMessage(ex.Message & " There is some internet connection problem, so please update the software from service pack at https://www.support.example", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            request = Nothing
            Return False
        End Try
        Return False
    End Function

    Public Function IsConnectionAvailable() As Boolean
        Dim Description As Integer
        ' Asks the operating system through InternetGetConnectedState whether any connection is
        ' up. No request is sent, and the state flags written to Description are not read.
        Try
            IsConnectionAvailable = InternetGetConnectedState(Description, 0)
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            IsConnectionAvailable = False
        End Try
    End Function

    Public Function IsConnectionAvailableOld() As Boolean
        ' Sends one GET and returns True only when GetResponse succeeds, because error status
        ' codes raise a WebException and give False. No protocol or certificate settings are set
        ' here, so it uses whatever earlier calls left in ServicePointManager.
        Dim request As HttpWebRequest = CType(WebRequest.Create("https://www.google.com"), HttpWebRequest)
        Dim response As HttpWebResponse
        Try
            response = CType(request.GetResponse(), HttpWebResponse)
            response.Close()
            request = Nothing
            IsConnectionAvailableOld = True
            Return True
        Catch ex As Exception
            response = Nothing
            request = Nothing
            IsConnectionAvailableOld = False
            Clslogger.LogInfo(ex)
            Return False
        End Try
    End Function

    Public Sub d_conn()
        ' Also records the executable's folder in Gapplicationpath. The Jet 4.0 provider then
        ' opens the .mdb file in that folder.
        Gapplicationpath = My.Application.Info.DirectoryPath
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Gapplicationpath & "\Etds2012.mdb; Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    End Sub

    Public Sub GETBSRINFO()
        Try
            ' Uses the operating-system check, so the link opens in its default handler without a
            ' probe request.
            If IsConnectionAvailable() Then
                System.Diagnostics.Process.Start(BankBranchBSRlinkUrl)
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Public Sub GETPANINFO(Optional ByVal formname As String = "", Optional ByVal firstname As String = "", Optional ByVal middlename As String = "", Optional ByVal lastname As String = "", Optional ByVal dob As String = "")
        Try
            Dim url As String
            ' With a first name, every name part and the birth date are escaped with
            ' Uri.EscapeDataString into a name-search query, and an empty part escapes to an empty
            ' value. Without a first name, the plain verification page opens.
            If Len(firstname) > 0 Then
                url = "https://incometaxindiaefiling.gov.in/knowpan/SearchPAN.do?firstName=" & Uri.EscapeDataString(firstname) & "&midName=" & Uri.EscapeDataString(middlename) & "&surname=" & Uri.EscapeDataString(lastname) & "&dob=" & Uri.EscapeDataString(dob)
            Else
                url = "https://www.tdscpc.gov.in/app/ded/panverify.xhtml"
            End If
            If IsConnectionAvailable() Then
                ' FrmBrowser.action records which lookup opened the shared browser form: PAN here,
                ' TAN and CSI elsewhere in this module.
                FrmBrowser.formname = formname
                FrmBrowser.action = "PAN"
                FrmBrowser.WebBrowser1.Navigate(url)
                FrmBrowser.Show()
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Public Sub gettaninfo(Optional ByVal formname As String = "", Optional ByVal action As String = "")
        Try
            If IsConnectionAvailable() Then
                FrmBrowser.formname = formname
                ' Always marks the browser as opened for a TAN lookup.
                FrmBrowser.action = "TAN"
                FrmBrowser.WebBrowser1.Navigate("https://incometaxindiaefiling.gov.in/knowtan/knowtan.jsp")
                FrmBrowser.Show()
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Function getFromMonthForCSI(ByVal Quarter As String) As String
        ' Returns the quarter's first month and sets GetTomonth and ToDateForCSI to its last month
        ' and day. Q1 gives 04, ending on 30 of 06, and Q4 gives 01, ending on 31 of 03. Option
        ' Compare Text makes "q1" match too. Any other value returns "" and leaves both globals
        ' unchanged.
        getFromMonthForCSI = ""
        If Quarter = "Q1" Then
            getFromMonthForCSI = "04"
            GetTomonth = "06"
            ToDateForCSI = "30"
        ElseIf Quarter = "Q2" Then
            getFromMonthForCSI = "07"
            GetTomonth = "09"
            ToDateForCSI = "30"
        ElseIf Quarter = "Q3" Then
            getFromMonthForCSI = "10"
            GetTomonth = "12"
            ToDateForCSI = "31"
        ElseIf Quarter = "Q4" Then
            ToDateForCSI = "31"
            GetTomonth = "03"
            getFromMonthForCSI = "01"
        End If
    End Function

    Private Function getYearForCSI(ByVal fromYearIndex As Integer, ByVal Quarter As String) As Integer
        ' Index 0, 1 and 2 map to 2009, 2008 and 2007. GetToYear gets the same year, or the next
        ' one for Q4, so index 1 with Q4 returns 2008 and sets GetToYear to 2009. Any other index
        ' returns 0 and leaves GetToYear unchanged.
        If fromYearIndex = 0 Then
            getYearForCSI = 2009
            GetToYear = getYearForCSI
            If Quarter = "Q4" Then GetToYear = getYearForCSI + 1
        ElseIf fromYearIndex = 1 Then
            getYearForCSI = 2008
            GetToYear = getYearForCSI
            If Quarter = "Q4" Then GetToYear = getYearForCSI + 1
        ElseIf fromYearIndex = 2 Then
            getYearForCSI = 2007
            GetToYear = getYearForCSI
            If Quarter = "Q4" Then GetToYear = getYearForCSI + 1
        Else
            getYearForCSI = 0
        End If
    End Function

    Public Function GETCsiFile(Optional ByVal formname As String = "", Optional ByVal action As String = "", Optional ByVal Quarter As String = "", Optional ByVal fromyearIndex As Integer = 0) As String
        Dim CsiPath As String = ""
        Try
            ' Builds a challan download request for the current organisation's TAN, covering 1
            ' April of gCurrentFinyear up to a derived end date, and saves the reply through
            ' SaveCSI. It returns the saved path, or "" when nothing was saved or SaveCSI threw.
            Dim strQuery As String = ReturnQueryStr("TAN", My.Settings.gCurrentOrgID, "", "", "", "", False, "")
            Dim TanNo As String = GetScalarValue(strQuery)
            Dim Url As String = ""
            Dim CurDay, CurMonth, CurYear As String
            Dim CurDate, FinYearDate, TodayDate, FromDate As Date
            Dim YearDiff, DayDiff As Integer
            ' Date parts are stored as unpadded strings, so May becomes "5". They are padded only
            ' where the to-date is taken from today.
            CurDay = Now.Date.Day
            CurMonth = Now.Date.Month
            CurYear = Now.Date.Year
            CurDate = New Date(CInt(CurYear), CInt(CurMonth), CInt(CurDay))
            fromDD = "01"
            FromMonth = "04"
            ' On 29 February, when gCurrentFinyear is not a leap year, the day drops to 28 so the
            ' same day and month exist in that year. The loop runs once, since 28 no longer passes
            ' the test.
            Do While Convert.ToInt16(CurDay) > 28 And (CurMonth = "02" Or CurMonth = "2")
                If Date.IsLeapYear(gCurrentFinyear) Then Exit Do
                CurDay = Convert.ToInt16(CurDay) - 1
            Loop
            ' These strings become Dates by implicit conversion, which reads them through the
            ' current culture.
            FinYearDate = CurDay & "/" & CurMonth & "/" & gCurrentFinyear
            TodayDate = CurDay & "/" & CurMonth & "/" & CurYear
            FromDate = fromDD & "/" & FromMonth & "/" & gCurrentFinyear
            ' DateDiff by year counts year boundaries, so YearDiff is today's year minus
            ' gCurrentFinyear. From two years on, CurYear is held at gCurrentFinyear + 2. For
            ' example, with gCurrentFinyear 2020 and a date in 2024, CurYear becomes "2022".
            YearDiff = DateDiff(DateInterval.Year, FinYearDate, TodayDate)
            If YearDiff >= 2 Then CurYear = gCurrentFinyear + 2
            ' DayDiff counts the days from 1 April of gCurrentFinyear to today. It passes 730 only
            ' in gCurrentFinyear + 2 or later, when CurYear is already capped, so the > 730
            ' branches below always end on 31 March of gCurrentFinyear + 2.
            DayDiff = DateDiff(DateInterval.DayOfYear, FromDate, TodayDate)
            ' Each quarter follows one rule. Before the quarter's end date, the to-date is that
            ' end date. After it, the to-date is today, or 31 March as above once DayDiff passes
            ' 730. For example, with gCurrentFinyear 2023 and Q2 on 15 January 2024, DayDiff is
            ' 289, so the range ends on 15/01/2024. Any other Quarter leaves ToDD, ToMonth and
            ' ToYear as they were.
            Select Case Quarter
                Case "Q4"
                    ' Q4 ends in the next calendar year, so its end date and its default ToYear
                    ' use gCurrentFinyear + 1.
                    If CurDate > CDate("31/03/" & (gCurrentFinyear + 1)) Then
                        If DayDiff > 730 Then
                            ToDD = "31"
                            ToMonth = "03"
                            ToYear = CurYear
                        Else
                            ToDD = IIf(CurDay.Length > 1, CurDay, "0" & CurDay)
                            ToMonth = IIf(CurMonth.Length > 1, CurMonth, "0" & CurMonth)
                            ToYear = CurYear
                        End If
                    Else
                        ToDD = "31"
                        ToMonth = "03"
                        ToYear = gCurrentFinyear + 1
                    End If
                Case "Q1"
                    If CurDate > CDate("30/06/" & gCurrentFinyear) Then
                        If DayDiff > 730 Then
                            ToDD = "31"
                            ToMonth = "03"
                            ToYear = CurYear
                        Else
                            ToDD = IIf(CurDay.Length > 1, CurDay, "0" & CurDay)
                            ToMonth = IIf(CurMonth.Length > 1, CurMonth, "0" & CurMonth)
                            ToYear = CurYear
                        End If
                    Else
                        ToDD = "30"
                        ToMonth = "06"
                        ToYear = gCurrentFinyear
                    End If
                Case "Q2"
                    If CurDate > CDate("30/09/" & gCurrentFinyear) Then
                        If DayDiff > 730 Then
                            ToDD = "31"
                            ToMonth = "03"
                            ToYear = CurYear
                        Else
                            ToDD = IIf(CurDay.Length > 1, CurDay, "0" & CurDay)
                            ToMonth = IIf(CurMonth.Length > 1, CurMonth, "0" & CurMonth)
                            ToYear = CurYear
                        End If
                    Else
                        ToDD = "30"
                        ToMonth = "09"
                        ToYear = gCurrentFinyear
                    End If
                Case "Q3"
                    If CurDate > CDate("31/12/" & gCurrentFinyear) Then
                        If DayDiff > 730 Then
                            ToDD = "31"
                            ToMonth = "03"
                            ToYear = CurYear
                        Else
                            ToDD = IIf(CurDay.Length > 1, CurDay, "0" & CurDay)
                            ToMonth = IIf(CurMonth.Length > 1, CurMonth, "0" & CurMonth)
                            ToYear = CurYear
                        End If
                    Else
                        ToDD = "31"
                        ToMonth = "12"
                        ToYear = gCurrentFinyear
                    End If
            End Select
            ' The from-date fields are always 01/04 of gCurrentFinyear. The to-date fields are
            ' repeated in the HIDDEN_ parameters.
            Url = FrmVerifyNsdl.OltasUrl & "TanSearch?TAN_NO=" & TanNo & "&TAN_FROM_DT_DD=" & fromDD & "&TAN_FROM_DT_MM=" & FromMonth & "&TAN_FROM_DT_YY=" & gCurrentFinyear & "&TAN_TO_DT_DD=" & ToDD & "&TAN_TO_DT_MM=" & ToMonth & "&TAN_TO_DT_YY=" & ToYear & "&HIDDEN_TAN_FROM_DT_DD=01&HIDDEN_TAN_FROM_DT_MM=" & FromMonth & "&HIDDEN_TAN_TO_DT_DD=" & ToDD & "&HIDDEN_TAN_TO_DT_MM=" & ToMonth & "&HIDDEN_TAN_TO_DT_YY=" & ToYear & "&appUser=T&submit=Download+Challan+file&appUser=T"
            CsiPath = SaveCSI(Url)
            ' An empty path means no file was saved, either because the machine was offline or
            ' because there was no usable Content-Disposition header. It is returned at once.
            If Len(CsiPath) < 1 Then Return CsiPath
            ' A saved name without "csi" (case-sensitive) means the reply was not a challan file.
            ' In that case FrmBrowser opens the TAN-based view instead, with action CSI.
            If CsiPath.IndexOf("csi") < 0 Then
                If IsConnectionAvailable() Then
                    FrmBrowser.formname = formname
                    FrmBrowser.action = "CSI"
                    FrmBrowser.WebBrowser1.Navigate(FrmVerifyNsdl.OltasUrl & "TanSearch?firstTime=yes&submit=+++++TAN+Based+View++++++")
                    FrmBrowser.Show()
                Else
                    ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    Return CsiPath
                End If
            End If
        Catch ex As Exception
            ' A certificate trust failure is reported as a system-date problem, and any other
            ' error shows FrmCsiMsg. An exception from SaveCSI leaves CsiPath as "", which is what
            ' is returned.
            If ex.Message.ToString = "The underlying connection was closed: Could not establish trust relationship for the SSL/TLS secure channel." Then
                ShowMessage("CSI file cannot be downloaded for future date/ Kindly check your system date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Else
                FrmCsiMsg.ShowDialog()
            End If
        End Try
        Return CsiPath
    End Function

    Private Function SaveCSI(ByVal httppath As String) As String
        Dim FilePath As String
        ' Posts to the given address and writes the reply body into the startup folder under the
        ' name from Content-Disposition, then returns that full path. It returns "" when offline,
        ' without that header, or when the name is empty, "." or "..". A failing GetResponse
        ' throws to the caller.
        If IsConnectionAvailable() Then
            ServicePointManager.Expect100Continue = True
            Dim request As HttpWebRequest
            Dim response As HttpWebResponse
            Dim reader As StreamReader = Nothing
            Dim content As String
            Dim Tls12Protocol As SecurityProtocolType = SecurityProtocolType.Tls12
            ServicePointManager.SecurityProtocol = Tls12Protocol Or SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            ServicePointManager.ServerCertificateValidationCallback = New RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)
            request = CType(WebRequest.Create(httppath), HttpWebRequest)
            request.Method = "POST"
            response = CType(request.GetResponse(), HttpWebResponse)
            Try
            Dim FileName As String = response.Headers("Content-Disposition")
            If Not IsNothing(FileName) Then
                ' Takes the text after the first "=", and Path.GetFileName then drops any folder
                ' parts, so the file is written directly in the startup folder. For "attachment;
                ' filename=ABC.csi" the name is "ABC.csi".
                If FileName.IndexOf("=") > 0 Then FileName = FileName.Substring(FileName.IndexOf("=") + 1)
                FileName = Path.GetFileName(FileName)
                If String.IsNullOrEmpty(FileName) OrElse FileName = "." OrElse FileName = ".." Then Return ""
            Else
                Return ""
            End If
            ' The body is read whole as text and written back through a StreamWriter, which
            ' encodes it as UTF-8.
            reader = New StreamReader(response.GetResponseStream())
            content = reader.ReadToEnd()
            Dim StartPath As String = Application.StartupPath.ToString
            FilePath = StartPath & "\" & FileName
            ' FileMode.Create replaces any earlier file of the same name.
            Using fs As New FileStream(FilePath, FileMode.Create)
            Dim writer As New StreamWriter(fs)
            writer.Write(content)
            writer.Flush()
            writer.Close()
            End Using
            Finally
                ' Runs on every exit from the Try, including the early Return "" paths, so the
                ' response is closed each time.
                If reader IsNot Nothing Then reader.Close()
                response.Close()
            End Try
        Else
            ShowMessage("Internet connection is required to get CSI File", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            FilePath = ""
        End If
        Return FilePath
    End Function

    Private Function AcceptAllCertifications(ByVal sender As Object, ByVal certification As X509Certificate, ByVal chain As X509Chain, ByVal policyErrors As SslPolicyErrors) As Boolean
        ' Returns True only when the certificate has no policy errors, so installing this callback
        ' keeps the normal validation result.
        Return policyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    Friend Sub Cmb_getOldOrg(ByRef cmb As ComboBox, ByVal path As String)
        ' The file path is set before DT_GetOrgNames is called. The combo shows OrgName1 and uses
        ' OrgID as its value.
        setFilename(path)
        Dim dtComp As New DataTable
        dtComp = DT_GetOrgNames()
        cmb.DataSource = dtComp
        cmb.DisplayMember = "OrgName1"
        cmb.ValueMember = "OrgID"
    End Sub

    Friend Function ReturnDTFromOld(ByRef STRQuery As String, ByVal path As String, Optional ByVal QueryType As String = "", Optional ByVal Condition1 As String = "", Optional ByVal Condition2 As String = "") As DataTable
        Dim DT As New DataTable
        ' Both branches call ReturnOldDT the same way. The only difference is that a Nothing
        ' Condition2, for which Len gives 0, is passed on as "".
        If Len(Condition2) > 0 Then
            DT = ReturnOldDT(STRQuery, path, QueryType, Condition1, Condition2)
        Else
            DT = ReturnOldDT(STRQuery, path, QueryType, Condition1, "")
        End If
        Return DT
    End Function

End Module
