' Tests drive the program's online-service forms directly: a test opens a form, fills controls
' found by name, presses its buttons, and answers the modal dialogs it raises through
' Dialogs.Answer or its own timers, then checks labels, files written in the program folder or
' database columns. OpenReturn sets the current organisation and return through settings and
' reflected globals, which the forms read when they are created. Local server processes started by
' StartServer on ports chosen by FreeUrl get their addresses written into private fields, and the
' old values are put back in Finally blocks. WaitFor pumps the message loop so the forms' timers
' and posted work keep running while a test waits.
Imports NUnit.Framework
Imports DataAccessLayer
Imports System.IO

' Online services: the program's own dialogs, which start the helper
' GetCsiApp.exe from the program folder (Application.StartupPath, here the test runner's folder) and read the
' files it writes there. The helper is the stand-in of stubs/GetCsiApp; its portal records are written here.
<TestFixture>
Public Class OnlineServiceTests
    ''' <summary>
    ''' The program's startup folder. The helper and its records file are placed here, and the
    ''' program writes its output files here (for example "&lt;TAN&gt;.csi"), so the assertions and
    ''' the teardown look in this folder.
    ''' </summary>
    Private ReadOnly Folder As String = Application.StartupPath
    ''' <summary>
    ''' Every file this fixture writes into Folder: the copied helper, the records file, and the zip
    ''' placed by the bulk PAN test. All of them are deleted once in RemoveWhatWasPlaced.
    ''' </summary>
    Private ReadOnly Placed As New List(Of String)

    ''' <summary>
    ''' Runs before every test, so the French culture set in one test does not carry into the next
    ''' one. The False argument leaves out user overrides of en-US, which keeps date text the same
    ''' on any machine.
    ''' </summary>
    <SetUp>
    Public Sub DatesAsTheProgramSetsThem()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False)
        ' The en-US default writes month first. With day/month/year, the day 5 of month 6 prints
        ' as 05/06, the same order the portal records use.
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
    End Sub

    ''' <summary>
    ''' Runs once for the fixture. Overwrite is True, so a helper left from an earlier run does not
    ''' make the copy fail.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub HelperBesideTheProgram()
        ' (copied, so that the bundled stand-in stays executable)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GetCsiApp.exe"), Path.Combine(Folder, "GetCsiApp.exe"), True)
        Placed.Add(Path.Combine(Folder, "GetCsiApp.exe"))
        ' The assertions depend on these records. The 26Q Q4 statement's rrr is the token the
        ' token-fetch test expects, and the upload test expects that value plus one. The two
        ' challans of one bank differ only in year, so the CSI test can check that only the return
        ' year's deposit is kept. Of the two bin entries, 700 matches a saved challan and 999 does
        ' not. The Form16 request's number ends up in the downloaded file name.
        Place("GetCsiApp.portal.xml", Text.Encoding.UTF8.GetBytes(
            "<portal><user id='PNEA12345B' password='Tr@ces1' mobile='9876543210'/>" &
            "<tan no='PNEA12345B' name='ASHA TRADERS PRIVATE LIMITED' category='Company' state='MAHARASHTRA'/>" &
            "<pan no='ABCPD1234E' name='RAVI DESAI' status='Active' aadhaar='123412341234'/><pan no='AAKPL7777Q' name='LATA KULKARNI'/>" &
            "<statement tan='PNEA12345B' form='26Q' fy='2025' quarter='4' type='R' rrr='123456789012345'/>" &
            "<challan tan='PNEA12345B' bsr='0510002' date='05/06/2026' serial='00011' amount='15000' section='194C'/>" &
            "<challan tan='PNEA12345B' bsr='0510002' date='05/06/2025' serial='00042' amount='900' section='194J'/>" &
            "<bin tan='PNEA12345B' ain='1234567' month='May' year='2026' challan='00021' amount='700'/>" &
            "<bin tan='PNEA12345B' ain='1234567' month='May' year='2026' challan='00022' amount='999'/>" &
            "<request tan='PNEA12345B' form='24Q' fy='2025' quarter='4' kind='Form16' number='0000007'/></portal>"))
    End Sub

    ''' <summary>
    ''' WriteAllBytes replaces any existing file. Each file is recorded in Placed so that the
    ''' teardown removes it.
    ''' </summary>
    Private Sub Place(name As String, data As Byte())
        File.WriteAllBytes(Path.Combine(Folder, name), data)
        Placed.Add(Path.Combine(Folder, name))
    End Sub

    ''' <summary>
    ''' Runs once after all tests. It deletes the folders the bulk PAN service extracts and
    ''' downloads into, recursively. It then deletes the placed files plus the output files the
    ''' program writes. Each delete is guarded by an existence check because not every run produces
    ''' every file.
    ''' </summary>
    <OneTimeTearDown>
    Public Sub RemoveWhatWasPlaced()
        For Each d As String In {"TracesActivity", "Downloads"}.Select(Function(n) Path.Combine(Folder, n)).Where(Function(n) Directory.Exists(n))
            Directory.Delete(d, True)
        Next
        For Each f As String In Placed.Concat({"Error.txt", "ViewBin.txt", "TANVerify.txt", "PANVerify.txt", "AadharLinkStatus.txt", "RRRNumber.txt", "UploadResult.txt"}.Select(Function(n) Path.Combine(Folder, n)))
            If File.Exists(f) Then File.Delete(f)
        Next
    End Sub

    ''' Lets the program's timers run until the condition holds (at most a minute).
    Private Shared Function WaitFor(condition As Func(Of Boolean)) As Boolean
        ' The deadline is one minute from the call. The condition is checked before each 50 ms
        ' pause.
        Dim stopAt As Date = Now.AddMinutes(1)
        Do Until condition() OrElse Now > stopAt
            ' The tests run on the UI thread, so without DoEvents the forms' timers and
            ' BeginInvoke calls would never run while the loop waits.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        ' The condition is checked once more after the loop, so the caller gets False only if it
        ' still fails after the deadline.
        Return condition()
    End Function

    Private Shared Function Find(f As Control, name As String) As Control
        ' Searches every descendant by Name. If no control has that name, indexing the empty array
        ' throws, so a renamed control fails the test at this point.
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' The years FrmMDI hands on to the TRACES screen (its year list, newest first); in demo mode 2026-27 is the one selected.
    Private Shared ReadOnly YearList As String = String.Join(",", Enumerable.Range(0, 20).Select(Function(i) (2026 - i) & "-" & ((2027 - i) Mod 100).ToString("00")))

    ''' A deductor with its TAN made the current one (as FrmMDI opens it), with the form, year and quarter open, as ReturnType sets them.
    Private Shared Function OpenReturn(tan As String, form As String, year As Integer, quarter As Integer) As String
        ' A new GUID per call gives each test its own organisation rows in the shared database.
        ' Earlier tests' challans and deductees therefore never appear in a later test's lists.
        Dim org As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'ASHA TRADERS', 0)", False)
        ClsDLDataManager.executequery("insert into OrgTDSDetail (OrgId, PAN, TAN) values ('" & org & "', 'AABCA1234E', '" & tan & "')", False)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        ' modCommon is looked up by name in the program's assembly, so its fields can be set
        ' without referring to the module type directly.
        Dim program As Type = GetType(QUAMEFEN.frmCSIDownload).Assembly.GetType("QUAMEFEN.modCommon")
        For Each pair In {New Object() {"gCurrentTaNNo", tan}, New Object() {"gCurrentFormCode", form}, New Object() {"gCurrentFinyear", year}, New Object() {"gCurrentQuarter", quarter}}
            ' Static, Public and NonPublic together find the field whatever its access level. If a
            ' field name is not found, GetField returns Nothing and SetValue throws, which stops
            ' the test.
            program.GetField(CStr(pair(0)), Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, pair(1))
        Next
        Return org
    End Function

    ''' First-quarter 26Q challans of the bank 0510002 deposited on the day, each {number, amount}, numbered 1, 2, ...; their ids.
    Private Shared Function SaveChallans(org As String, day As Date, ParamArray challans As Object()()) As List(Of String)
        ' Returns the ChallanIDs in the same order as the pairs passed in, so the callers' ids(0),
        ' ids(1) match their first and second pair.
        Dim ids As New List(Of String)
        For Each c In challans
            Dim challan As New ClsDLChallan(org, 2026, 6)
            challan.FormCode = "26Q" : challan.ChallanNo = CStr(c(0)) : challan.BSRCode = "0510002"
            ' IncomeTax and TotalAmount get the same amount, so the amount the status checks
            ' compare is the one given in the pair.
            challan.DateDeposit = day : challan.IncomeTax = CDec(c(1)) : challan.TotalAmount = CDec(c(1)) : challan.Ch_Qtr = 1
            ' A failed save stops the test here, before any form reads the challans.
            Assert.That(challan.saveChallan("admin", ""), [Is].True)
            ids.Add(challan.ChallanID)
            ' numbered in the list as the challan screen does after saving
            ClsDLDataManager.executequery("insert into ChallanSerial(ChallnID,SerialNumber)values('" & challan.ChallanID & "'," & ids.Count & ")", False)
        Next
        Return ids
    End Function

    ''' Starts a stand-in server of the tests' folder on the address with its records file, and waits until it listens.
    Friend Shared Function StartServer(exe As String, url As String, records As String) As Process
        ' The executable comes from the test output folder and runs under mono with the address
        ' and the records path as arguments. Both paths are quoted so that spaces in them survive.
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe) & """ " & url & " """ & records & """") With {.UseShellExecute = False})
        ' Readiness means a TCP connect to the address's port succeeds. Refused connections raise
        ' SocketException and count as not ready, so WaitFor keeps retrying for up to a minute. If
        ' the server never listens, the assertion fails with the message "<exe> listens".
        Assert.That(WaitFor(Function()
                                Try
                                    Using c As New Net.Sockets.TcpClient("localhost", New Uri(url).Port)
                                        Return True
                                    End Using
                                Catch ex As Net.Sockets.SocketException
                                    Return False
                                End Try
                            End Function), [Is].True, exe & " listens")
        ' The process is returned so that the caller can kill it in its Finally block.
        Return server
    End Function

    Friend Shared Function FreeUrl(path As String) As String
        ' Port 0 lets the system pick an unused loopback port.
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        ' The URL is built from localhost, the port the system picked, and the given path, which
        ' must begin with a slash. The listener is stopped after the port is read so that the
        ' server process can bind that port.
        FreeUrl = "http://localhost:" & CType(free.LocalEndpoint, Net.IPEndPoint).Port & path
        free.Stop()
    End Function

    <Test>
    Public Sub TanIsVerifiedWithTheMobileOtpAndGivesTheName()
        Dim f As New QUAMEFEN.frmTanverification("PNEA12345B", "K-Company", "MAHARASHTRA", "Asha Traders")
        f.Show()
        Find(f, "txtMobileNo").Text = "9876543210"
        ' The first press with the mobile number asks for the OTP. The button is pressed
        ' late-bound through Object, so the test does not depend on the control's concrete type.
        CType(Find(f, "btnSubmitOTP"), Object).PerformClick()
        ' The button shows "Submit OTP" again only once the OTP request has finished, so the test
        ' waits for that text before typing the code.
        Assert.That(WaitFor(Function() Find(f, "btnSubmitOTP").Visible AndAlso Find(f, "btnSubmitOTP").Text = "Submit OTP"), [Is].True)
        ' The same text box now takes the OTP.
        Find(f, "txtMobileNo").Text = "543210"
        CType(Find(f, "btnSubmitOTP"), Object).PerformClick()
        ' Every dialog is answered Yes. The single dialog expected is the question raised because
        ' the typed organisation name differs from the portal's name.
        Dim asked As List(Of String) = Dialogs.Answer(Sub() WaitFor(Function() Find(f, "lblMessage").Text.Contains("Name :")), DialogResult.Yes)
        Assert.That(asked.Count, [Is].EqualTo(1), "the portal's name differs from the typed one")
        ' After the Yes answer, the shared OrganizationName holds the name from the portal record,
        ' not the typed one.
        Assert.That(QUAMEFEN.frmTanverification.OrganizationName, [Is].EqualTo("ASHA TRADERS PRIVATE LIMITED"))
        f.Close()
    End Sub

    <Test>
    Public Sub PanIsVerifiedOnThePortal()
        Dim f As New QUAMEFEN.frmPanverification("AAKPL7777Q", "LATA", "", "KULKARNI", Nothing, False)
        f.Show()
        ' The check starts when the form is shown, without a button press. The label gets text
        ' containing "Valid PAN" only when the result has arrived.
        Assert.That(WaitFor(Function() Find(f, "lblMessage").Text.Contains("Valid PAN")), [Is].True)
        ' The expected text is the record's status, a dash, the portal's full name, then "Valid
        ' PAN".
        Assert.That(Find(f, "lblMessage").Text, [Is].EqualTo("Active - LATA KULKARNI Valid PAN"))
        f.Close()
    End Sub

    <Test>
    Public Sub ThePanCheckButtonOfTheDeducteeMasterVerifiesThePan()
        Dim org As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'PAN CHECK CO', 0)", False)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        ' An empty deductee id is set before the form is created, because the form reads this
        ' setting when it opens.
        QUAMEFEN.My.MySettings.Default.G_DeducteeID = ""
        Dim f As New QUAMEFEN.FrmDeducteeMaster
        f.Show()
        Find(f, "txtName").Text = "LATA KULKARNI"
        Find(f, "TextBoxPANNo").Text = "AAKPL7777Q"
        Dim check As Control = Find(f, "Panhelp")
        ' The button's rectangle is mapped to screen coordinates and then into the form's client
        ' coordinates. The check then tests whether that rectangle lies within the form's client
        ' area.
        Assert.That(f.ClientRectangle.Contains(f.RectangleToClient(check.RectangleToScreen(check.ClientRectangle))), [Is].True, "the PAN check button lies inside the form")
        Dim verdict As String = ""
        ' The verification dialog is handed to work, which returns True, so Dialogs.Answer never
        ' sets its DialogResult.
        Dialogs.Answer(Sub() CType(check, Object).PerformClick(), work:=Function(d As Form)
                                                                        Dim label As Control = Find(d, "lblMessage")
                                                                        ' In this single-line If, both the assignment and
                                                                        ' the Close belong to Then. The dialog is therefore
                                                                        ' closed only once its label shows a text containing
                                                                        ' "PAN".
                                                                        AddHandler label.TextChanged, Sub() If label.Text.Contains("PAN") Then verdict = label.Text : d.Close()
                                                                        Return True
                                                                    End Function)
        Assert.That(verdict, [Is].EqualTo("Active - LATA KULKARNI Valid PAN"))
        f.Close()
    End Sub

    <Test>
    Public Sub PanAadhaarLinkStatusIsShown()
        Dim f As New QUAMEFEN.frmPanAadharLinkStatus("ABCPD1234E", "123412341234", False)
        f.Show()
        Assert.That(WaitFor(Function() Find(f, "lblMessage").Text.Contains("linked")), [Is].True)
        ' Trim drops spaces around the label text before the exact comparison.
        Assert.That(Find(f, "lblMessage").Text.Trim, [Is].EqualTo("Your PAN ABCPD1234E is already linked to given Aadhaar 123412341234."))
        f.Close()
    End Sub

    <Test>
    Public Sub CsiFileIsDownloadedWithTheRememberedLogin()
        ' OpenReturn sets the 26Q return for financial year 2026, quarter 1. The CSI file should
        ' hold only deposits within that return's year.
        Dim org As String = OpenReturn("PNEA12345B", "26Q", 2026, 1)
        QUAMEFEN.My.MySettings.Default.CsiToDate = New Date(2026, 6, 30)
        ' This first instance is used only for its EncryptStringCSI method, to store the login in
        ' the form the program expects.
        Dim f As New QUAMEFEN.frmCSIDownload("Frmfiling", "CSI", "Q1", 0)
        ' the login is kept (encrypted) when "remember" is ticked, and read back the next time
        ClsDLDataManager.CSIDetails(org, "CSIRemember", "SET", "1")
        ClsDLDataManager.CSIDetails(org, "CSIUserName", "SET", f.EncryptStringCSI("PNEA12345B"))
        ClsDLDataManager.CSIDetails(org, "CSIPassword", "SET", f.EncryptStringCSI("Tr@ces1"))
        ' A new instance reads the stored login while it is constructed. The assertion on txtPwd
        ' checks that this happens before Show.
        f = New QUAMEFEN.frmCSIDownload("Frmfiling", "CSI", "Q1", 0)
        Assert.That(Find(f, "txtPwd").Text, [Is].EqualTo("Tr@ces1"))
        f.Show()
        Dim told As List(Of String) = Dialogs.Answer(Sub()
                                                         CType(Find(f, "btnok"), Object).PerformClick()
                                                         ' The form hides or disposes itself when the
                                                         ' download is done. That is the signal that lets
                                                         ' Dialogs.Answer return.
                                                         WaitFor(Function() f.IsDisposed OrElse Not f.Visible)
                                                     End Sub)
        Assert.That(told, [Is].Empty)
        ' The file name is the TAN with ".csi", in the program folder.
        Assert.That(QUAMEFEN.frmCSIDownload.CSIFileName, [Is].EqualTo(Path.Combine(Folder, "PNEA12345B.csi")))
        Dim csi As String() = File.ReadAllLines(QUAMEFEN.frmCSIDownload.CSIFileName)
        ' CSI lines are caret-separated: the bank code, the deposit date as day, month and year
        ' digits without separators, the serial, and the amount with two decimals. The record's
        ' 15000 therefore appears as "15000.00".
        Assert.That(csi, Has.Some.StartsWith("0510002^05062026^00011^15000.00"))
        Assert.That(csi, Has.None.StartsWith("0510002^05062025"), "deposited in the year before")
        ' Deleting the file keeps the next CSI test from reading this test's file.
        File.Delete(QUAMEFEN.frmCSIDownload.CSIFileName)
    End Sub

    <Test>
    Public Sub CsiLinkDownloadsTheTansChallansFromNsdl()
        ' The records folder name is unique to this test, so another test's server records are not
        ' mixed in.
        Dim url As String = FreeUrl("/oltas/servlet/"), records As String = Path.Combine(Path.GetTempPath(), "oltas57")
        Directory.CreateDirectory(records)
        File.WriteAllText(Path.Combine(records, "records.xml"), "<oltas>" &
            "<challan tan='PNEA12345B' bsr='0510002' date='05/06/2026' serial='00031' amount='1500' major='0020' minor='200' mode='B' section='194C'/>" &
            "<challan tan='PNEA12345B' bsr='0510002' date='05/03/2026' serial='00029' amount='700' major='0020' minor='200' mode='B' section='194C'/></oltas>")
        Dim nsdl As Process = StartServer("Nsdl.exe", url, Path.Combine(records, "records.xml"))
        ' OltasUrl is a private shared field. The old value is kept in before and restored in the
        ' Finally block, so later tests see the program's own address.
        Dim oltas As Reflection.FieldInfo = GetType(QUAMEFEN.FrmVerifyNsdl).GetField("OltasUrl", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Dim before As Object = oltas.GetValue(Nothing)
        oltas.SetValue(Nothing, url)
        Dim told As New Dictionary(Of String, List(Of String))
        Try
            ' the filing screen's Get CSI File link, for a TAN NSDL knows and for one it does not
            For Each tan In {"PNEA12345B", "PNEZ99999Z"}
                OpenReturn(tan, "26Q", 2026, 1)
                Dim filing As New QUAMEFEN.Frmfiling
                filing.Show()
                ' _TlsBtnGetLink is the private field behind the link control. Reading it by
                ' reflection reaches the control without knowing its public name. The dialogs
                ' shown during the click are recorded under the TAN.
                told(tan) = Dialogs.Answer(Sub() CType(filing.GetType().GetField("_TlsBtnGetLink", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(filing), Object).PerformClick())
                filing.Close()
            Next
        Finally
            oltas.SetValue(Nothing, before)
            ' The server is killed even when a step fails, so its port and process do not outlive
            ' the test.
            nsdl.Kill()
        End Try
        Assert.That(told("PNEA12345B"), [Is].Empty)
        ' The file is read and deleted before the assertions, so a failing assertion does not
        ' leave the file for other tests.
        Dim csi As String() = File.ReadAllLines(Path.Combine(Folder, "PNEA12345B.csi"))
        File.Delete(Path.Combine(Folder, "PNEA12345B.csi"))
        ' Of the two records for this TAN, only the deposit made in the return's year appears,
        ' with serial 00031 and amount "1500.00".
        Assert.That(csi, Has.Some.StartsWith("0510002^05062026^00031^1500.00"))
        Assert.That(csi, Has.None.StartsWith("0510002^05032026"), "deposited in the year before")
        ' refused: the program's help on a CSI file not got
        Assert.That(told("PNEZ99999Z"), Has.Count.EqualTo(1).And.Some.Contains("could not be downloaded"))
        ' The TAN unknown to the server gets the single message and leaves no CSI file behind.
        Assert.That(File.Exists(Path.Combine(Folder, "PNEZ99999Z.csi")), [Is].False)
    End Sub

    <Test>
    Public Sub PreviousTokenNumberIsFetched()
        OpenReturn("PNEA12345B", "26Q", 2026, 1)
        ' In "gettoken" mode, the form fetches the token of the statement filed for the quarter
        ' before the open one.
        Dim f As New QUAMEFEN.frmCSIDownload("SelectPersonResponsible", "gettoken", "Q1", 0)
        f.Show()
        Find(f, "txtUserId").Text = "PNEA12345B"
        Find(f, "txtPwd").Text = "Tr@ces1"
        Dialogs.Answer(Sub()
                           CType(Find(f, "btnok"), Object).PerformClick()
                           ' RRRNumber is empty until the portal answers, so the test waits for it
                           ' to be filled.
                           WaitFor(Function() f.RRRNumber <> "")
                       End Sub)
        ' For quarter 1 of financial year 2026, the quarter before is quarter 4 of 2025. The
        ' record for 26Q, 2025, quarter 4 carries this rrr.
        Assert.That(f.RRRNumber, [Is].EqualTo("123456789012345"), "the statement of 2025-26 Q4, the quarter before")
    End Sub

    <Test>
    Public Sub ValidatedReturnIsUploadedAndGetsTheNextToken()
        OpenReturn("PNEA12345B", "26Q", 2026, 1)
        Dim fvu As String = Path.Combine(Path.GetTempPath(), "26Q_Q1.fvu")
        ' This is a one-line file: a caret-separated header record that carries the return's TAN.
        File.WriteAllText(fvu, "FH^NS1^R^14122026^1^D^PNEA12345B^1^^^^^^^^^^^^")
        Dim f As New QUAMEFEN.frmFvuFileUpload
        f.Show()
        ' The user id is filled from the current TAN that OpenReturn set, before anything is
        ' typed.
        Assert.That(Find(f, "txtUserId").Text, [Is].EqualTo("PNEA12345B"))
        Find(f, "txtPwd").Text = "Tr@ces1"
        Find(f, "txtFile").Text = fvu
        Dialogs.Answer(Sub() CType(Find(f, "btnUpload"), Button).PerformClick())
        ' The new token is one more than the rrr of the last statement in the portal records (…345
        ' becomes …346).
        Assert.That(Find(f, "lblStatus").Text, [Is].EqualTo("Return uploaded successfully. Token number: 123456789012346"))
        f.Close()
    End Sub

    <Test>
    Public Sub Section194NRateComesFromThePortalAfterTheOtp()
        Dim url As String = FreeUrl("/iec/")
        Dim records As String = Path.Combine(Path.GetTempPath(), "eportal194n")
        Directory.CreateDirectory(records)
        File.WriteAllText(Path.Combine(records, "records.xml"), "<portal><pan no='ABCPD1234E' mobile='9876543210' itrFiled='false'/></portal>")
        ' The folder was just created, so File.Delete does not throw when sms.txt is absent.
        ' Clearing it means the OTP read below must be one sent during this test.
        File.Delete(Path.Combine(records, "sms.txt"))
        Dim portal As Process = StartServer("EPortal.exe", url, Path.Combine(records, "records.xml"))
        Try
            ' the form's address, from the setting EportalUrl, points at the stand-in portal (settings are read-only once read)
            Dim f As New QUAMEFEN.frmVerify194NApplicability
            ' The field is set after construction and before Show, so the form's first request
            ' already goes to the local server.
            f.GetType().GetField("EportalUrl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, url)
            f.Show()
            Find(f, "txtPAN").Text = "ABCPD1234E"
            Find(f, "txtMobile").Text = "9876543210"
            CType(Find(f, "chkAgree"), Object).Checked = True
            ' An empty list means Continue raised no message, neither an error nor a warning.
            Assert.That(Dialogs.Answer(Sub() CType(Find(f, "btnContinue"), Object).PerformClick()), [Is].Empty)
            ' The OTP is taken as the last space-separated word of the SMS text the server wrote.
            Dim otp As String = File.ReadAllText(Path.Combine(records, "sms.txt")).Trim.Split(" "c).Last
            Find(f, "txtOTP").Text = otp
            CType(Find(f, "btnSubmit"), Object).PerformClick()
            ' The record says no income-tax return was filed (itrFiled is false), so the status
            ' names the 2% rate.
            Assert.That(Find(f, "lblStatus").Text, Does.StartWith("Returns of income not filed for the three preceding years: TDS is deductible at 2%"))
            f.Close()
        Finally
            ' Killing the server in Finally frees its port even if an assertion fails.
            portal.Kill()
        End Try
    End Sub

    <Test>
    Public Sub TracesChallanStatusIsWrittenToTheChallans()
        Dim org As String = OpenReturn("PNEA12345B", "26Q", 2026, 1)
        ' Both challans share the bank and the deposit day. Only 00011 with 15000 matches a portal
        ' challan, so 00012 with 4000 is the one expected to differ.
        Dim ids As List(Of String) = SaveChallans(org, New Date(2026, 6, 5), {"00011", 15000D}, {"00012", 4000D})
        ' as FrmTracesAccount (request "Challan Status") hands them on
        Dim f As New QUAMEFEN.FrmChallan With {.tOrgidP = org, .FinYear = "2026-27", .FormType = "26Q", .TanNo = "PNEA12345B", .UserID = "PNEA12345B", .Pwd = "Tr@ces1", .Qtr = "Q1"}
        f.Show()
        ' The grid fills after the form shows, so the test waits until both saved challans are
        ' listed.
        Assert.That(WaitFor(Function() CType(Find(f, "DgvPanList"), Object).RowCount = 2), [Is].True)
        Dialogs.Answer(Sub() CType(Find(f, "btnPanvarify"), Object).PerformClick())
        ' 00011 with 15000 matches the portal challan's serial and amount.
        Assert.That(ClsDLDataManager.GetScalarValue("select ChallanStatus from HeadEntryTaxDeposit2013 where ChallanID = '" & ids(0) & "'"), [Is].EqualTo("Matched"))
        Assert.That(ClsDLDataManager.GetScalarValue("select ChallanStatus from HeadEntryTaxDeposit2013 where ChallanID = '" & ids(1) & "'"), [Is].EqualTo("Amount Mismatch"), "same bank and day, other amount")
        f.Close()
    End Sub

    <Test>
    Public Sub TracesChallanStatusIsFoundUnderAFrenchCulture()
        Dim org As String = OpenReturn("PNEA12345B", "26Q", 2026, 1)
        Dim ids As List(Of String) = SaveChallans(org, New Date(2026, 6, 5), {"00013", 15000D})
        ' The culture changes only after SaveChallans, so the challans are stored under en-US and
        ' only the form's work runs under fr-FR. SetUp restores en-US for the next test.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR", False)
        Dim f As New QUAMEFEN.FrmChallan With {.tOrgidP = org, .FinYear = "2026-27", .FormType = "26Q", .TanNo = "PNEA12345B", .UserID = "PNEA12345B", .Pwd = "Tr@ces1", .Qtr = "Q1"}
        f.Show()
        Assert.That(WaitFor(Function() CType(Find(f, "DgvPanList"), Object).RowCount = 1), [Is].True)
        Dialogs.Answer(Sub() CType(Find(f, "btnPanvarify"), Object).PerformClick())
        ' the deposit date goes to the portal as 05-Jun-2026, not 05-juin-2026
        Assert.That(ClsDLDataManager.GetScalarValue("select ChallanStatus from HeadEntryTaxDeposit2013 where ChallanID = '" & ids(0) & "'"), [Is].EqualTo("Matched"))
        f.Close()
    End Sub

    <Test>
    Public Sub TracesChallanStatusOfAYearBefore2013IsWrittenToItsChallan()
        ' Financial year 2012 makes the form read and write the older challan table. The portal
        ' records hold no challan for that year, so the expected status is "Not Found".
        Dim org As String = OpenReturn("PNEA12345B", "26Q", 2012, 1)
        Dim challan As New ClsDLChallan(org, 2012, 6)
        challan.FormCode = "26Q" : challan.ChallanNo = "00014" : challan.BSRCode = "0510002"
        challan.DateDeposit = New Date(2012, 6, 5) : challan.IncomeTax = 900D : challan.TotalAmount = 900D : challan.Ch_Qtr = 1
        Assert.That(challan.saveChallan("admin", ""), [Is].True)
        Dim f As New QUAMEFEN.FrmChallan With {.tOrgidP = org, .FinYear = "2012-13", .FormType = "26Q", .TanNo = "PNEA12345B", .UserID = "PNEA12345B", .Pwd = "Tr@ces1", .Qtr = "Q1"}
        f.Show()
        Assert.That(WaitFor(Function() CType(Find(f, "DgvPanList"), Object).RowCount = 1), [Is].True)
        Dialogs.Answer(Sub() CType(Find(f, "btnPanvarify"), Object).PerformClick())
        ' the list came from HeadEntryTaxDeposit, and the status goes back there
        Assert.That(ClsDLDataManager.GetScalarValue("select ChallanStatus from HeadEntryTaxDeposit where ChallanID = '" & challan.ChallanID & "'"), [Is].EqualTo("Not Found"))
        f.Close()
    End Sub

    <Test>
    Public Sub BinViewMarksTheChallansFoundInTheBookEntries()
        Dim org As String = OpenReturn("PNEA12345B", "26Q", 2026, 1)
        ' The organisation's AinCode is set to the AIN of the bin records, so the book entries are
        ' matched against this deductor's challans.
        ClsDLDataManager.executequery("update OrganizationMaster set AinCode = '1234567' where OrgId = '" & org & "'", False)
        ' Challan 00021 with 700 matches a bin entry. Challan 00022 with 800 is booked as 999, so
        ' it is expected to be Unmatched.
        Dim ids As List(Of String) = SaveChallans(org, New Date(2026, 5, 7), {"00021", 700D}, {"00022", 800D})
        Dim f As New QUAMEFEN.FrmChallanParameter
        f.Show()
        Assert.That(CType(Find(f, "DgvOrgList"), Object).RowCount, [Is].EqualTo(2))
        ' the user picks the year of the quarter's months in the dialog (it offers the year after, 2027, which its list lacks) and submits; a dialog left open is closed after a minute
        Dim shownAt As Date = Now
        ' The timer runs inside the modal dialog's message loop, since the button click below does
        ' not return until the dialog closes.
        Dim user As New Timer With {.Interval = 200}
        AddHandler user.Tick, Sub()
                                  Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(d) d.Text = "BIN View" AndAlso d.Visible)
                                  If dialog Is Nothing Then Return
                                  ' After one minute the timer stops and closes the dialog, so a
                                  ' dialog that never accepts the input cannot hang the test.
                                  If Now > shownAt.AddMinutes(1) Then user.Stop() : dialog.Close() : Return
                                  ' The timer waits until the submit button is enabled, which
                                  ' means the dialog is ready to take a year.
                                  If Not dialog.Controls.OfType(Of Telerik.WinControls.UI.RadButton)().First().Enabled Then Return
                                  ' The test changes only dropdowns showing 2027 or nothing and
                                  ' leaves any other year as it is.
                                  For Each pick In dialog.Controls.OfType(Of Telerik.WinControls.UI.RadDropDownList)().Where(Function(d) d.Text = "2027" OrElse d.Text = "")
                                      pick.Text = "2026"
                                  Next
                                  ' Pressing again on later ticks is harmless, because the dialog
                                  ' is no longer found once it closes.
                                  dialog.Controls.OfType(Of Telerik.WinControls.UI.RadButton)().First().PerformClick()
                              End Sub
        user.Start()
        Try
            CType(f.GetType().GetField("_BtnBinView", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Object).PerformClick()
        Finally
            ' The timer is stopped even if the click throws, so it cannot act on a later test's
            ' forms.
            user.Stop()
        End Try
        Assert.That(ClsDLDataManager.GetScalarValue("select ChallanStatus from HeadEntryTaxDeposit2013 where ChallanID = '" & ids(0) & "'"), [Is].EqualTo("Matched"))
        Assert.That(ClsDLDataManager.GetScalarValue("select ChallanStatus from HeadEntryTaxDeposit2013 where ChallanID = '" & ids(1) & "'"), [Is].EqualTo("Unmatched"), "booked with another amount")
        f.Close()
    End Sub

    <Test>
    Public Sub OltasStatusOfAllChallansIsWrittenToTheChallans()
        Dim org As String = OpenReturn("PNEA12345B", "26Q", 2026, 1)
        ' Three challans: 00030 has no record, 00031 with 1500 matches, and 00032 with 900 is
        ' recorded as 990.
        Dim ids As List(Of String) = SaveChallans(org, New Date(2026, 6, 5), {"00030", 400D}, {"00031", 1500D}, {"00032", 900D})
        Dim url As String = FreeUrl("/oltas/servlet/"), records As String = Path.Combine(Path.GetTempPath(), "oltas25")
        Directory.CreateDirectory(records)
        File.WriteAllText(Path.Combine(records, "records.xml"), "<oltas>" &
            "<challan tan='PNEA12345B' bsr='0510002' date='05/06/2026' serial='00031' amount='1500' major='0020' minor='200' mode='B' section='194C'/>" &
            "<challan tan='PNEA12345B' bsr='0510002' date='05/06/2026' serial='00032' amount='990' major='0020' minor='200' mode='B' section='194J'/></oltas>")
        Dim nsdl As Process = StartServer("Nsdl.exe", url, Path.Combine(records, "records.xml"))
        ' the program reads the appSetting NsdlOltasUrl once; the address is pointed at the stand-in as that setting would
        Dim oltas As Reflection.FieldInfo = GetType(QUAMEFEN.FrmVerifyNsdl).GetField("OltasUrl", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Dim before As Object = oltas.GetValue(Nothing)
        oltas.SetValue(Nothing, url)
        ' the user mistypes the captcha shown (the stand-in's captcha.txt) the first time, then types it right
        Dim typed As Integer
        Dim user As New Timer With {.Interval = 200}
        AddHandler user.Tick, Sub()
                                  Dim dialog As Form = Application.OpenForms.OfType(Of QUAMEFEN.frmGetCaptcha)().FirstOrDefault(Function(d) d.Visible)
                                  If dialog Is Nothing Then Return
                                  typed += 1
                                  ' The server appends each captcha it shows to captcha.txt, so
                                  ' the last line is the one currently displayed.
                                  Find(dialog, "txtcaptcha").Text = If(typed = 1, "0", File.ReadAllLines(Path.Combine(records, "captcha.txt")).Last())
                                  CType(Find(dialog, "btnok"), Object).PerformClick()
                              End Sub
        Dim f As New QUAMEFEN.FrmChallanParameter
        Try
            f.Show()
            user.Start()
            ' (under Mono a message box keeps its text in msgbox_text)
            Dim told As New List(Of String)
            ' Every dialog's message-box text is recorded. Only frmGetCaptcha is returned as
            ' taken, so the timer fills it in, while all other dialogs are answered OK by
            ' Dialogs.Answer.
            Dim press = Sub() Dialogs.Answer(Sub() CType(f.GetType().GetField("_ToolStripButtonGetAllChalanStatus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Object).PerformClick(),
                                             work:=Function(d)
                                                       ' The null-conditional yields Nothing when a dialog
                                                       ' has no msgbox_text field, and Convert.ToString
                                                       ' turns that into an empty string.
                                                       told.Add(Convert.ToString(d.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(d)))
                                                       Return TypeOf d Is QUAMEFEN.frmGetCaptcha
                                                   End Function)
            ' The first press gets the mistyped captcha and its error message.
            press()
            Assert.That(told, Has.Member("Invalid captcha code, please try again."), "the mistyped code")
            ' The second press, with the right code, writes the statuses that are checked below.
            press()
        Finally
            user.Stop()
            oltas.SetValue(Nothing, before)
            nsdl.Kill()
        End Try
        ' The status column is read per saved challan, in the order the pairs were given.
        Dim status As Func(Of Integer, Object) = Function(i) ClsDLDataManager.GetScalarValue("select challan_status_indic from HeadEntryTaxDeposit2013 where ChallanID = '" & ids(i) & "'")
        ' the first in the list is not at NSDL (the others are found before the list reaches it, and keep their status)
        Assert.That(status(0), [Is].EqualTo("2"), "not at NSDL")
        Assert.That(status(1), [Is].EqualTo("1"), "amount matched")
        ' 00032 was saved with 900 but is recorded as 990, so its amount does not match.
        Assert.That(status(2), [Is].EqualTo("0"), "amount not matched")
        f.Close()
    End Sub

    <Test>
    Public Sub BulkPanVerificationOnTracesShowsAResultPerPan()
        Dim org As String = OpenReturn("PNEA12345B", "26Q", 2026, 1)
        ' employees (the form shown first, 24Q) of the year's transactions; "PANNOTAVBL" is one the request leaves out
        For Each d In {({"ABCPD1234E", "RAVI"}), ({"AAKPL7777Q", "LATA"}), ({"AAAPZ9999Z", "ZUBIN"}), ({"PANNOTAVBL", "MOHAN"})}
            Dim id As String = Guid.NewGuid.ToString
            ' Each deductee gets one transaction row for financial year 2026, so it belongs to the
            ' year's transactions that the request reads.
            ClsDLDataManager.executequery("insert into DeducteeMaster (OrgID, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & id & "', 1, '" & d(1) & "', '" & d(0) & "', 0)", False)
            ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Transactionid, Orgid, DeducteeId, Finyear) values ('" & Guid.NewGuid.ToString & "', '" & org & "', '" & id & "', 2026)", False)
        Next
        ' the service as installed beside the program (extracted by the program), and the .NET runtime it checks for where this machine has it
        Place("TracesActivity.zip", File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TracesActivity.zip")))
        ' Folders extracted by an earlier run are removed, so the program extracts the service
        ' again from this zip.
        For Each d As String In {"TracesActivity", "Downloads"}.Select(Function(n) Path.Combine(Folder, n)).Where(Function(n) Directory.Exists(n))
            Directory.Delete(d, True)
        Next
        ' The variable is set to the folder above the runtime root. For example, when DOTNET_ROOT
        ' is unset, GetDirectoryName of "/usr/share/dotnet" gives "/usr/share".
        Environment.SetEnvironmentVariable("ProgramW6432", Path.GetDirectoryName(If(Environment.GetEnvironmentVariable("DOTNET_ROOT"), "/usr/share/dotnet")))
        ' as FrmMDI opens it from the deductor's TRACES link
        Dim f As New QUAMEFEN.FrmTracesAccount With {.tOrgID = org, .TanNo = "PNEA12345B", .iFinYear = "2026-27", .FinYearList = YearList}
        f.Show()
        CType(Find(f, "CmbRequest"), Object).Text = "Bulk Pan Varification"
        Find(f, "txtUid").Text = "PNEA12345B"
        Find(f, "txtPwd").Text = "Tr@ces1"
        ' the user reads the result dialog; any other dialog is answered OK
        Dim rows As New List(Of String), told As New List(Of String)
        Dim user As New Timer With {.Interval = 200}
        AddHandler user.Tick, Sub()
                                  ' Only visible modal forms are handled. The list is copied with
                                  ' ToList first because answering a dialog changes
                                  ' Application.OpenForms.
                                  For Each shown As Form In Application.OpenForms.Cast(Of Form)().Where(Function(d) d.Modal AndAlso d.Visible).ToList()
                                      If TypeOf shown Is QUAMEFEN.FrmBulkPANResult Then
                                          ' The lambda calls itself through its own variable to
                                          ' search nested containers depth-first. It returns the
                                          ' first DataGridView it finds, or Nothing.
                                          Dim grid As Func(Of Control, DataGridView) = Function(c) If(TryCast(c, DataGridView), c.Controls.Cast(Of Control).Select(Function(x) grid(x)).FirstOrDefault(Function(g) g IsNot Nothing))
                                          For Each r As DataGridViewRow In grid(shown).Rows
                                              ' Each row becomes its cell values joined by "|".
                                              ' Convert.ToString turns empty cells into "", which
                                              ' gives the trailing or empty fields of the third
                                              ' expected row.
                                              rows.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value))))
                                          Next
                                      End If
                                      ' Every modal dialog, the result window included, has its
                                      ' title recorded and is answered OK. The titles become the
                                      ' failure message of the final assertion.
                                      told.Add(shown.Text) : shown.DialogResult = DialogResult.OK
                                  Next
                              End Sub
        user.Start()
        CType(Find(f, "BtnReq"), Object).PerformClick()
        ' The loop ends once the result rows are captured or after a minute. The assertion on rows
        ' below reports a timeout.
        WaitFor(Function() rows.Count > 0)
        user.Stop()
        ' Three rows are expected: the PAN with no transaction-free filtering issue is left out,
        ' and the unknown PAN has an empty name and link status.
        Assert.That(rows, [Is].EqualTo({"ABCPD1234E|RAVI DESAI|Active|Linked", "AAKPL7777Q|LATA KULKARNI|Active|Not linked", "AAAPZ9999Z||PAN does not exist|"}), String.Join(" | ", told))
        f.Close()
    End Sub

    <Test>
    Public Sub RequestedForm16FileIsDownloadedFromTraces()
        Dim org As String = OpenReturn("PNEA12345B", "24Q", 2026, 1)
        Dim f As New QUAMEFEN.FrmTracesAccount With {.tOrgID = org, .TanNo = "PNEA12345B", .iFinYear = "2026-27", .FinYearList = YearList}
        Dim stays As Boolean
        ' shown as the main window's Traces Account link shows it (a dialog); Download pressed on it
        Dim seen = Dialogs.Answer(Sub() f.ShowDialog(), work:=Function(d As Form)
                                                                   ' Any other dialog returns False and is answered OK
                                                                   ' by Dialogs.Answer.
                                                                   If d IsNot f Then Return False
                                                                   CType(Find(f, "CmbRequest"), Object).Text = "Bulk Form 16 File"
                                                                   ' the files asked for the 24Q statement filed earlier, 2025-26 Q4, a year of the list (the form chosen: the box shows the one saved last)
                                                                   CType(Find(f, "CmbFinYear"), Object).Text = "2025-26"
                                                                   CType(Find(f, "CmbForm"), Object).Text = "24Q"
                                                                   CType(Find(f, "CmbQtr"), Object).Text = "Q4"
                                                                   Find(f, "txtUid").Text = "PNEA12345B"
                                                                   Find(f, "txtPwd").Text = "Tr@ces1"
                                                                   ' BeginInvoke delays the download click until this
                                                                   ' tick handler has returned, so the click runs from
                                                                   ' the dialog's own message loop.
                                                                   f.BeginInvoke(New MethodInvoker(Sub()
                                                                                                       CType(Find(f, "BtnDwnld"), Object).PerformClick()
                                                                                                       ' the dialog is not ended by the download
                                                                                                       stays = f.Visible AndAlso f.DialogResult = DialogResult.None
                                                                                                       ' Closing the window lets ShowDialog return, which
                                                                                                       ' ends the action passed to Dialogs.Answer.
                                                                                                       f.Close()
                                                                                                   End Sub))
                                                                   ' Returning True keeps Dialogs.Answer from setting
                                                                   ' the window's DialogResult, which would end the
                                                                   ' dialog before the posted click ran.
                                                                   Return True
                                                               End Function)
        ' the helper's window closes itself when its work is done: no window is left for the user to close; the
        ' TRACES Account window stays for the next request
        Assert.That(seen.Count, [Is].EqualTo(1), String.Join(" | ", seen))
        ' stays is True only if the window was still visible with no DialogResult right after the
        ' download click.
        Assert.That(stays, [Is].True)
        ' (under Mono the helper takes its name a moment after it starts, so the program may stop waiting early)
        Dim file16 As String = Path.Combine(Folder, "Downloads", "PNEA12345B_Form16_2025_Q4_0000007.txt")
        ' The file name is built from the request record's TAN, kind, year, quarter and number.
        ' The test waits because the file can appear after the window has closed.
        Assert.That(WaitFor(Function() File.Exists(file16)), [Is].True, "the Form 16 files asked for earlier")
    End Sub
End Class
