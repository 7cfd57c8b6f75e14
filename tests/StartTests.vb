' Drives the program's start-up and administration forms under NUnit. Each test creates real
' forms, fills controls found by name, presses their buttons, and then checks both the screen and
' the rows that ClsDLDataManager reads back. Every action that may raise a modal box runs through
' Dialogs.Answer, and the tests count or search the list it returns; a call can also pass a fixed
' answer, a file name for a file dialog, or a work function that sees each form shown. Protected
' event raisers, the Mono message box's text field, tool strip items held in private fields and
' modCommon's shared fields are all reached by reflection. The tests share one database and the
' persisted My.Settings, so new rows mostly get fresh GUIDs, and the tests that change GsBackupRem
' set it back to False.
Imports NUnit.Framework
Imports DataAccessLayer

' The start, administration and utilities: signing in, switching user,
' the connection check, registration, finding deductors, closing, backup, restore, cleaning the
' database, users and settings, through the program's own forms and calls.
<TestFixture>
Public Class StartTests

    <Test>
    Public Sub SignInAcceptsTheFirstUserAndRefusesAWrongPassword()
        ' The form is shown without a modal loop, so its controls exist and the clicks below run
        ' at once on this thread.
        Dim f As New QUAMEFEN.FrmNewRegular
        f.Show()
        Dim signIn = CType(f.Controls.Find("cmdSign", True)(0), Button)
        f.Controls.Find("txtUser", True)(0).Text = "admin"
        f.Controls.Find("txtPassword", True)(0).Text = "wrong"
        ' A wrong password must raise exactly one box and leave DialogResult short of OK, so the
        ' form stays open for the next try.
        Dim told = Dialogs.Answer(Sub() signIn.PerformClick())
        Assert.That(told.Count, [Is].EqualTo(1))
        Assert.That(f.DialogResult, [Is].Not.EqualTo(DialogResult.OK))
        f.Controls.Find("txtPassword", True)(0).Text = "admin"
        ' The same form is reused: only the password changes to the right one, and success shows
        ' up as DialogResult OK.
        Dialogs.Answer(Sub() signIn.PerformClick())
        Assert.That(f.DialogResult, [Is].EqualTo(DialogResult.OK))
        f.Dispose()
    End Sub

    <Test>
    Public Sub MainWindowFindsDeductorsByNameAndByTan()
        ' Each pair is a deductor name and its TAN; both rows share one PAN, so only the name or
        ' the TAN can tell them apart.
        For Each d In {({"Shree Traders", "PNES12345A"}), ({"Ganga Mills", "MUMG54321B"})}
            Dim id As String = Guid.NewGuid().ToString()
            ' ArchiveOrg 0 is written on every row this file inserts.
            ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & id & "', '" & d(0) & "', 0)", False)
            ClsDLDataManager.executequery("insert into OrgTDSDetail (OrgId, PAN, TAN) values ('" & id & "', 'AAAPA1234A', '" & d(1) & "')", False)
        Next
        Dim mdi As New QUAMEFEN.FrmMDI
        Dialogs.Answer(Sub() mdi.Show())
        Dim grid = CType(mdi.Controls.Find("DgvOrg", True)(0), Telerik.WinControls.UI.RadGridView)
        Dim search = CType(mdi.Controls.Find("CmbSearch", True)(0), Telerik.WinControls.UI.RadDropDownList)
        Dim find As Func(Of Integer, String, List(Of String)) =
            Function(by, text)
                ' The search kind is chosen by index: this test passes 0 with a name fragment and
                ' 2 with a TAN fragment.
                search.SelectedIndex = by
                mdi.Controls.Find("TxtSearch", True)(0).Text = text
                Dialogs.Answer(Sub() CType(mdi.Controls.Find("RadButton1", True)(0), Button).PerformClick())
                ' Column 0 of the result grid is compared against deductor names, so each search
                ' is judged by the names listed.
                Return grid.Rows.Cast(Of Telerik.WinControls.UI.GridViewRowInfo)().Select(Function(r) r.Cells(0).Value.ToString()).ToList()
            End Function
        ' The lowercase fragment "mills" still finds the second deductor, whose name is
        ' capitalised, so the name search must ignore case.
        Assert.That(find(0, "mills"), [Is].EqualTo({"Ganga Mills"}))
        Assert.That(find(2, "PNES"), [Is].EqualTo({"Shree Traders"}))
        ' A TAN fragment that matches no row must leave the grid with no rows at all.
        Assert.That(find(2, "XXXX"), [Is].Empty)
        mdi.Dispose()
    End Sub
    <Test>
    Public Sub TheSearchBarShowsEachControlInItsOrderInsideTheWindow()
        Dim mdi = ShownMainWindow()
        Dim bar = mdi.Controls.Find("PnlSearch", True)(0)
        Dim right = 0
        For Each n In {"RadLabel1", "CmbFinYear", "RadLabel2", "CmbSearch", "TxtSearch", "RadButton1", "RadLabel3", "cmbgroup", "btnAddGrp"}
            Dim c = bar.Controls.Find(n, False)(0)
            ' The check is strictly greater than, so the first control must start right of x = 0
            ' and neighbours may not touch or overlap; the control name is passed as the failure
            ' message.
            Assert.That(c.Left, [Is].GreaterThan(right), n)
            right = c.Right
        Next
        ' The last control's right edge must fit inside the bar's client width, so nothing is
        ' clipped.
        Assert.That(right, [Is].LessThanOrEqualTo(bar.ClientSize.Width))
        mdi.Dispose()
    End Sub
    ''' <summary>
    ''' Raises a control's protected OnClick by reflection. This fires Click on controls that have
    ''' no PerformClick, such as the submit link used below.
    ''' </summary>
    Private Shared Sub Click(c As Control)
        c.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function ShownMainWindow() As QUAMEFEN.FrmMDI
        ' The setting is persisted shared state, and it is set before the window is created
        ' because the test expects the window to read it as the start does.
        QUAMEFEN.My.MySettings.Default.App_Single_User = True ' as the start sets it for a single-user licence
        Dim mdi As New QUAMEFEN.FrmMDI
        ' Showing the main window can raise boxes, so it goes through Dialogs.Answer like any
        ' other action.
        Dialogs.Answer(Sub() mdi.Show())
        Return mdi
    End Function

    <Test>
    Public Sub TheStartGateRefusesAProviderThatIsNotSqlServersAndTakesTheFormsString()
        ' The two strings differ only in their Provider, so the outcome turns on the provider
        ' alone.
        Assert.That(QUAMEFEN.ServerCredentials.OleDbConnectionCheck("Provider=MSDASQL;Data Source=.\ETDS2021;Initial Catalog=eTDS2021;User ID=sa;Password=x;"), [Is].False)
        Assert.That(QUAMEFEN.ServerCredentials.OleDbConnectionCheck("Provider=SQLOLEDB;Data Source=.\ETDS2021;Initial Catalog=eTDS2021;User ID=sa;Password=x;"), [Is].True)
    End Sub

    <Test>
    Public Sub TheConnectionTestRefusesAnEmptyOrForeignServerName()
        Dim f As New QUAMEFEN.ServerCredentials
        Dialogs.Answer(Sub() f.Show())
        ' The message box's text, as Mono's message box keeps it.
        Dim told As New List(Of String)
        Dim read = Function(d As Form)
                       ' The null-conditional ?. makes a form without that field add Nothing
                       ' instead of throwing; returning False leaves the box to be answered as
                       ' usual.
                       told.Add(CStr(d.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(d)))
                       Return False
                   End Function
        Dim test = Function(server As String) As List(Of String)
                       ' The server text is written into the drop-down, and the list is cleared on
                       ' each call so every result holds only that attempt's boxes.
                       f.Controls.Find("ddlServer", True)(0).Text = server
                       told.Clear()
                       Dialogs.Answer(Sub() CType(f.Controls.Find("btnTestConn", True)(0), Button).PerformClick(), work:=read)
                       Return told
                   End Function
        ' Both an empty server name and a server on another machine must produce a box containing
        ' "Connection Failed".
        Assert.That(test(""), [Has].Some.Contains("Connection Failed"))
        Assert.That(test("OTHERPC\ETDS2021"), [Has].Some.Contains("Connection Failed"))
        f.Dispose()
    End Sub

    ' The sign-in dialog as the start shows it (never disposed): a refused password, then admin.
    Private Shared Sub SignInAfterARefusedPassword()
        Dim f As New QUAMEFEN.FrmNewRegular
        ' The work function acts only on the sign-in form itself and returns False for every other
        ' form, including the refusal box.
        Dim type = Function(d As Form)
                       If d IsNot f Then Return False
                       ' BeginInvoke queues the typing so it runs once the modal loop of
                       ' ShowDialog is pumping messages; run directly, it would happen before the
                       ' dialog is up.
                       d.BeginInvoke(Sub()
                                         ' Both attempts go into one queued call: "wrong" must be
                                         ' refused and leave the dialog open so that "admin" can
                                         ' then close it with OK.
                                         For Each pwd In {"wrong", "admin"}
                                             f.Controls.Find("txtUser", True)(0).Text = "admin"
                                             f.Controls.Find("txtPassword", True)(0).Text = pwd
                                             CType(f.Controls.Find("cmdSign", True)(0), Button).PerformClick()
                                         Next
                                     End Sub)
                       Return True
                   End Function
        ' Dialogs.Answer must return exactly two entries for the whole modal session.
        Assert.That(Dialogs.Answer(Sub() f.ShowDialog(), work:=type).Count, [Is].EqualTo(2))
        Assert.That(f.DialogResult, [Is].EqualTo(DialogResult.OK))
    End Sub

    <Test>
    Public Sub SignInAfterARefusedPasswordKeepsWorkingWhenTheCollectorRuns()
        SignInAfterARefusedPassword()
        ' Collect, wait for finalizers, then collect again, so that objects freed by finalizers
        ' are collected too while the undisposed sign-in form is left behind.
        GC.Collect() : GC.WaitForPendingFinalizers() : GC.Collect()
        ' After the collections the database must still answer, and still hold exactly one admin
        ' login.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from UserMaster where LoginID = 'admin'"), [Is].EqualTo("1"))
    End Sub

    <Test>
    Public Sub SwitchUserAppliesTheReadOnlyLevelAndAdminRestoresIt()
        ' A second login with AccessLevel 2, the level the user management test below stores for a
        ' read-only user.
        ClsDLDataManager.executequery("insert into UserMaster (UserID, LoginID, LGPassword, AccessLevel) values ('" & Guid.NewGuid.ToString & "', 'viewer', 'view1', 2)", False)
        Dim mdi = ShownMainWindow()
        Dim admin = CType(mdi.Controls.Find("PageAdmin", True)(0), Control)
        ' Each sign-in uses its own short-lived form, while the already open main window is
        ' expected to pick up the change.
        Dim signIn = Sub(user As String, pwd As String)
                         Dim f As New QUAMEFEN.FrmNewRegular
                         f.Show()
                         f.Controls.Find("txtUser", True)(0).Text = user
                         f.Controls.Find("txtPassword", True)(0).Text = pwd
                         Dialogs.Answer(Sub() CType(f.Controls.Find("cmdSign", True)(0), Button).PerformClick())
                         f.Close()
                     End Sub
        signIn("viewer", "view1")
        ' After the read-only sign-in, the admin page must be disabled, and an admin sign-in must
        ' enable it again.
        Assert.That(admin.Enabled, [Is].False)
        signIn("admin", "admin")
        Assert.That(admin.Enabled, [Is].True)
        mdi.Dispose()
    End Sub

    <Test>
    Public Sub RegistrationRefusesAKeyThatIsNotTheProductsAndTheLicenceStaysDemo()
        ' modCommon is fetched by name from the program's assembly so that its shared members can
        ' be called and read by reflection.
        Dim program = GetType(QUAMEFEN.FrmMDI).Assembly, common = program.GetType("QUAMEFEN.modCommon")
        ' Passing True to CreateInstance allows a non-public constructor, and the registration
        ' form is looked up by name.
        Dim f = CType(Activator.CreateInstance(program.GetType("QUAMEFEN.CyleVan_FrmUserRegistration"), True), Form)
        f.Show()
        For Each v In {({"txtKey1", "ABCD"}), ({"txtKey2", "EFGH"}), ({"txtKey3", "JKLM"}), ({"txtFName", "ASHA"}), ({"txtLName", "RAO"}), ({"txtDesignation", "CA"}),
                       ({"txtCompName", "RAO AND CO"}), ({"txtFlat", "4"}), ({"txtStreet", "FC ROAD"}), ({"txtAddress2", "SHIVAJINAGAR"}), ({"txtCity", "PUNE"}),
                       ({"txtPinCode", "411004"}), ({"txtState", "MAHARASHTRA"}), ({"txtCountry", "INDIA"}), ({"txtBusPh", "02025550000"}), ({"txtmobph", "9822000000"}), ({"txtEMail", "asha@rao.in"})}
            f.Controls.Find(v(0), True)(0).Text = v(1)
        Next
        ' One OK box, "Invalid CD-Key" (Mono's message box holds its text in no control), no error question.
        Assert.That(Dialogs.Answer(Sub() Click(f.Controls.Find("lnkSubmit", True)(0))).Single(), Does.EndWith(" OK"))
        ' The rejected key part keeps its typed text, and no registration row is written for the
        ' entered first name.
        Assert.That(f.Controls.Find("txtKey3", True)(0).Text, [Is].EqualTo("JKLM"))
        Assert.That(f.DialogResult, [Is].Not.EqualTo(DialogResult.OK))
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from UserRegistrationInfo where FName = 'ASHA'"), [Is].EqualTo("0"))
        f.Dispose()
        ' DoActivation(True) is run after the refusal, and the shared bRegisteredUser flag must
        ' still be False, so the licence stays demo.
        common.GetMethod("DoActivation").Invoke(Nothing, {True})
        Assert.That(common.GetField("bRegisteredUser").GetValue(Nothing), [Is].False)
    End Sub

    ' Whether the updater was started from the program's folder (it runs under mono: its name is on the command line); it is ended here.
    Private Shared Function UpdaterStarted() As Boolean
        ' Scans up to 300 times with 100 ms sleeps, about 30 seconds, for a process whose /proc
        ' command line names the updater.
        For i As Integer = 1 To 300
            For Each p In Process.GetProcesses()
                Try
                    ' A process can end between the listing and the read, so that exception is
                    ' swallowed. Killing the match means a later call can only succeed on a fresh
                    ' start.
                    If IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("eTdsLiveUpdate.exe") Then p.Kill() : Return True
                Catch ex As Exception ' ended meanwhile
                End Try
            Next
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <Test>
    Public Sub LiveUpdateAndServicePackStartTheUpdaterBesideTheProgram()
        Dim updater As String = IO.Path.Combine(Application.StartupPath, "eTdsLiveUpdate.exe")
        ' The updater is copied from the test output folder into Application.StartupPath,
        ' overwriting any older copy, because the program is expected to start it from its own
        ' folder.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "eTdsLiveUpdate.exe"), updater, True)
        Dim mdi = ShownMainWindow()
        Dim pages = CType(mdi.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView)
        ' The service pack question is answered with its OK button.
        Dim ok = Function(d As Form) d.AcceptButton IsNot Nothing AndAlso d.GetType().Name = "CustumMessage" AndAlso d.BeginInvoke(Sub() CType(d.AcceptButton, Button).PerformClick()) IsNot Nothing
        ' Selecting a page of the main page view is the action, and each box shown along the way
        ' is offered to ok.
        Dim open = Function(page As String) Dialogs.Answer(Sub() pages.SelectedPage = CType(mdi.Controls.Find(page, True)(0), Telerik.WinControls.UI.RadPageViewPage), work:=ok)
        ' Opening the live update page must raise no box, while the service pack page raises
        ' exactly one, mentioning "service pack".
        Assert.That(open("PageLive"), [Is].Empty)
        Assert.That(UpdaterStarted(), [Is].True, "live update")
        Assert.That(open("PageServicePack").Single(), Does.Contain("service pack"))
        Assert.That(UpdaterStarted(), [Is].True, "service pack")
        IO.File.Delete(updater)
        mdi.Dispose()
    End Sub

    <Test>
    Public Sub UserInformationShowsTheSavedRegistration()
        ' The table is emptied first, so the form can only read this one registration row.
        ClsDLDataManager.executequery("delete from UserRegistrationInfo", False)
        ' The row holds the name and the mobile number, while the XML below holds the name, the
        ' surname and the city.
        ClsDLDataManager.executequery("insert into UserRegistrationInfo (CDKey, FName, mobphone) values ('--', 'MEERA', '9840000000')", False)
        ' The details the licence's registration leaves in XML\UserInformation.xml.
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "XML"))
        IO.File.WriteAllText(IO.Path.Combine(Application.StartupPath, "XML", "UserInformation.xml"),
            "<UserInformation><UserRegistrationInfo FName=""MEERA"" LName=""IYER"" City=""CHENNAI"" /></UserInformation>")
        Dim f As New QUAMEFEN.FrmUserInfoDetails
        f.Show()
        ' Each check has a single source: the city exists only in the XML and the mobile only in
        ' the database row, so both sources must be read.
        Assert.That(f.Controls.Find("txtFName", True)(0).Text, [Is].EqualTo("MEERA"))
        Assert.That(f.Controls.Find("txtCity", True)(0).Text, [Is].EqualTo("CHENNAI"))
        Assert.That(f.Controls.Find("txtmobph", True)(0).Text, [Is].EqualTo("9840000000"))
        f.Dispose()
        ' The XML file is removed so later tests do not see a saved registration.
        IO.File.Delete(IO.Path.Combine(Application.StartupPath, "XML", "UserInformation.xml"))
    End Sub

    <Test>
    Public Sub ClosingAsksForABackupAndToCloseAndStaysOpenOnNo()
        ' With the reminder on, closing first asks about a backup and then about closing, which
        ' gives the two boxes expected below.
        QUAMEFEN.My.MySettings.Default.GsBackupRem = True
        Dim mdi = ShownMainWindow()
        ' "i" and "I" typed into the first box name none of its buttons: it stays up, and "n" then answers No.
        Dim xplat = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI"), wmChar = [Enum].ToObject(xplat.Assembly.GetType("System.Windows.Forms.Msg"), &H102)
        Dim post = xplat.GetMethod("PostMessage", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(IntPtr), wmChar.GetType(), GetType(IntPtr), GetType(IntPtr)}, Nothing)
        Dim typed As Boolean
        ' Boxes not handled by the work function are answered No. On the first box it posts the
        ' keys and returns True; every later call returns False, so the second box gets the No
        ' answer.
        Dim told = Dialogs.Answer(Sub() mdi.Close(), DialogResult.No, work:=Function(box)
                                                                                 If typed Then Return False
                                                                                 typed = True
                                                                                 For Each c In "iIn"
                                                                                     ' Characters go to the box's focused control, or to
                                                                                     ' the box itself when nothing has focus.
                                                                                     post.Invoke(Nothing, {If(box.ActiveControl, box).Handle, wmChar, New IntPtr(AscW(c)), IntPtr.Zero})
                                                                                 Next
                                                                                 Return True
                                                                             End Function)
        ' The joined box texts are passed as the failure message, and the window must still be
        ' visible after No.
        Assert.That(told.Count, [Is].EqualTo(2), String.Join(" | ", told))
        Assert.That(mdi.Visible, [Is].True)
        ' GsBackupRem persists, so it is set back to False; otherwise later tests that close the
        ' main window would be asked about a backup.
        QUAMEFEN.My.MySettings.Default.GsBackupRem = False
        mdi.Dispose()
    End Sub

    <Test>
    Public Sub ABackupIsWrittenWhereAskedAndRestoringItBringsBackADeletedDeductor()
        Dim org As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'BACKUP TEST', 0)", False)
        ' A fresh temp path with a GUID name keeps runs from colliding, and the backup call must
        ' return exactly the path it was given.
        Dim bak As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".bak")
        Dim mdi = ShownMainWindow()
        Assert.That(mdi.BackupSqlDB(bak), [Is].EqualTo(bak))
        Assert.That(IO.File.Exists(bak), [Is].True)
        ClsDLDataManager.executequery("delete from OrganizationMaster where OrgId = '" & org & "'", False)
        ' The inner assertion needs the restore to report True, and the outer one needs it to
        ' raise no box at all.
        Assert.That(Dialogs.Answer(Sub() Assert.That(New QUAMEFEN.frmBackupRestore().CreateRestoreProcedure(bak), [Is].True)), [Is].Empty)
        ' The deleted row is back with its original name, which proves the restore replaced the
        ' current data.
        Assert.That(ClsDLDataManager.GetScalarValue("select OrgName from OrganizationMaster where OrgId = '" & org & "'"), [Is].EqualTo("BACKUP TEST"))
        IO.File.Delete(bak)
        mdi.Dispose()
    End Sub

    <Test>
    Public Sub AnOrganisationBackupOfTwoDeductorsComesBackIntoTheCleanedDatabase()
        Dim ids As New List(Of String)
        For Each name In {"NARMADA ORG", "KAVERI ORG"}
            ids.Add(Guid.NewGuid.ToString)
            ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & ids.Last & "', '" & name & "', 0)", False)
            ClsDLDataManager.executequery("insert into OrgTDSDetail (OrgId, PAN, TAN) values ('" & ids.Last & "', 'AAAPA1234A', 'PNEN12345A')", False)
        Next
        ' Builds an SQL IN list from the GUIDs, giving ('id1', 'id2') for two deductors.
        Dim inList As String = "('" & String.Join("', '", ids) & "')"
        Dim zip As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".zip")
        ' modCommon.strUser is set to the admin's UserID through reflection before the window
        ' opens, as the sign-in would set it.
        GetType(QUAMEFEN.FrmMDI).Assembly.GetType("QUAMEFEN.modCommon").GetField("strUser").SetValue(Nothing, ClsDLDataManager.GetScalarValue("select UserID from UserMaster where LoginID = 'admin'")) ' as the sign-in sets it
        Dim mdi = ShownMainWindow()
        Dim main = CType(mdi.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView)
        ' Selecting PageBack loads frmBackupRestore inside the main window, where it is then found
        ' by name.
        Dialogs.Answer(Sub() main.SelectedPage = CType(mdi.Controls.Find("PageBack", True)(0), Telerik.WinControls.UI.RadPageViewPage))
        Dim f = CType(mdi.Controls.Find("frmBackupRestore", True)(0), Form)
        Dim pages = CType(f.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView)
        Dim page = Function(name As String) CType(f.Controls.Find(name, True)(0), Telerik.WinControls.UI.RadPageViewPage)
        ' Tool strip items are not controls, so Controls.Find cannot reach them; each is read from
        ' the form's private field named with a leading underscore.
        Dim button = Function(name As String) CType(f.GetType().GetField("_" & name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), ToolStripItem)
        pages.SelectedPage = page("RadPageViewPage2") ' Organisation Backup: the two deductors ticked
        For Each r In CType(f.Controls.Find("DgvBack", True)(0), Telerik.WinControls.UI.RadGridView).Rows
            ' Cells(4) holds the OrgId and Cells(0) is the tick box, so only this test's two
            ' deductors are backed up.
            If ids.Contains(r.Cells(4).Value.ToString()) Then r.Cells(0).Value = True
        Next
        ' The file name answers the save dialog, so the organisation backup is written to the temp
        ' zip.
        Dialogs.Answer(Sub() button("CommandBarButton5").PerformClick(), fileName:=zip)
        ' TDS detail rows are deleted before their master rows, so both tables are empty for these
        ' ids before the restore.
        ClsDLDataManager.executequery("delete from OrgTDSDetail where OrgId in " & inList, False)
        ClsDLDataManager.executequery("delete from OrganizationMaster where OrgId in " & inList, False)
        CType(f.Controls.Find("optRestore", True)(0), RadioButton).Checked = True
        ' Restore must be chosen before the restore page opens, because opening that page asks for
        ' the backup file.
        Dialogs.Answer(Sub() pages.SelectedPage = page("RadPageViewPage3"), fileName:=zip) ' Organisation Restore opens the backup
        Dialogs.Answer(Sub() button("CommandBarButton7").PerformClick())
        ' The inner join counts only deductors that have both a master row and a detail row, so 2
        ' means both tables came back for both ids.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from OrganizationMaster M inner join OrgTDSDetail D on D.OrgId = M.OrgId where M.OrgId in " & inList), [Is].EqualTo("2"))
        mdi.Dispose()
        IO.File.Delete(zip)
    End Sub

    ' An organisation backup saved in a folder whose name holds ".zip", opened on the restore page and left for the
    ' backup page: the working folder is the one named after the file, and the folder that the path without every
    ' ".zip" names, with the user's own file in it, is left alone.
    <Test>
    Public Sub AnOrganisationBackupInAFolderNamedWithZipLeavesOtherFoldersAlone()
        Dim org As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'TAPTI ORG', 0)", False)
        ClsDLDataManager.executequery("insert into OrgTDSDetail (OrgId, PAN, TAN) values ('" & org & "', 'AAAPA1234A', 'PNET12345A')", False)
        Dim root As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        ' The file sits in "mail.zip.saved". Removing every ".zip" from
        ' root/mail.zip.saved/tapti.zip gives root/mail.saved/tapti, which is the folder created
        ' next to hold the user's file.
        Dim zip As String = IO.Path.Combine(root, "mail.zip.saved", "tapti.zip")
        Dim notes As String = IO.Path.Combine(root, "mail.saved", "tapti", "notes.txt")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(zip))
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(notes))
        IO.File.WriteAllText(notes, "kept")
        GetType(QUAMEFEN.FrmMDI).Assembly.GetType("QUAMEFEN.modCommon").GetField("strUser").SetValue(Nothing, ClsDLDataManager.GetScalarValue("select UserID from UserMaster where LoginID = 'admin'")) ' as the sign-in sets it
        Dim mdi = ShownMainWindow()
        Dim main = CType(mdi.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView)
        Dialogs.Answer(Sub() main.SelectedPage = CType(mdi.Controls.Find("PageBack", True)(0), Telerik.WinControls.UI.RadPageViewPage))
        Dim f = CType(mdi.Controls.Find("frmBackupRestore", True)(0), Form)
        Dim pages = CType(f.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView)
        Dim page = Function(name As String) CType(f.Controls.Find(name, True)(0), Telerik.WinControls.UI.RadPageViewPage)
        Dim button = Function(name As String) CType(f.GetType().GetField("_" & name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), ToolStripItem)
        pages.SelectedPage = page("RadPageViewPage2")
        For Each r In CType(f.Controls.Find("DgvBack", True)(0), Telerik.WinControls.UI.RadGridView).Rows
            ' Only this test's deductor is ticked, found by the OrgId in Cells(4).
            If r.Cells(4).Value.ToString() = org Then r.Cells(0).Value = True
        Next
        Dialogs.Answer(Sub() button("CommandBarButton5").PerformClick(), fileName:=zip)
        ' The results are collected and asserted only after cleanup, so the temp folders are
        ' deleted even when a check fails.
        Dim kept As New List(Of Boolean) From {IO.File.Exists(zip), IO.File.Exists(notes)}
        CType(f.Controls.Find("optRestore", True)(0), RadioButton).Checked = True
        Dialogs.Answer(Sub() pages.SelectedPage = page("RadPageViewPage3"), fileName:=zip)
        ' Opening the backup must keep the restore page selected and leave the user's file in
        ' place.
        kept.AddRange({pages.SelectedPage Is page("RadPageViewPage3"), IO.File.Exists(notes)})
        Dialogs.Answer(Sub() pages.SelectedPage = page("RadPageViewPage1"))
        ' After moving to the backup page, the user's file must remain and the working folder
        ' root/mail.zip.saved/tapti must be gone.
        kept.AddRange({IO.File.Exists(notes), IO.Directory.Exists(IO.Path.Combine(root, "mail.zip.saved", "tapti"))})
        mdi.Dispose()
        IO.Directory.Delete(root, True)
        ' In order: zip written, notes kept after the backup, restore page kept, notes kept after
        ' opening, notes kept after leaving, working folder removed.
        Assert.That(kept, [Is].EqualTo({True, True, True, True, True, False}))
    End Sub

    <Test>
    Public Sub UserManagementRefusesUnequalPasswordsThenCreatesAReadOnlyUser()
        Dim f As New QUAMEFEN.frmUserinfo
        f.Show()
        ' Tool strip items are looked up by name in the strip's Items collection, not through
        ' Controls.Find.
        CType(f.Controls.Find("CommandBarStripElement1", True)(0), ToolStrip).Items("ttipCreateuser").PerformClick()
        f.Controls.Find("txtUsername", True)(0).Text = "clerk"
        f.Controls.Find("txtpassword", True)(0).Text = "pass1"
        f.Controls.Find("txtRePassword", True)(0).Text = "pass2"
        ' RadioButton3 is the choice stored as AccessLevel 2.
        CType(f.Controls.Find("RadioButton3", True)(0), RadioButton).Checked = True
        Dim ok = CType(f.Controls.Find("CommandBarStripElement3", True)(0), ToolStrip).Items("ttipOk")
        ' Unequal passwords must raise exactly one box and write no row; level() returns "" when
        ' no row matches, as the check below relies on.
        Assert.That(Dialogs.Answer(Sub() ok.PerformClick()).Count, [Is].EqualTo(1))
        Dim level = Function() ClsDLDataManager.GetScalarValue("select AccessLevel from UserMaster where LoginID = 'clerk'")
        Assert.That(level(), [Is].EqualTo(""))
        f.Controls.Find("txtRePassword", True)(0).Text = "pass1"
        Dialogs.Answer(Sub() ok.PerformClick())
        Assert.That(level(), [Is].EqualTo("2"))
        ' The clerk's row clicked, Delete User > Yes, its password twice, OK: the user goes and the screen says so.
        Dim grid = CType(f.Controls.Find("DataGridView1", True)(0), DataGridView)
        ' Finds the on-screen rectangle of the clerk row's UserName cell, so the simulated click
        ' lands on that row.
        Dim cell = grid.GetCellDisplayRectangle(grid.Columns("UserName").Index, grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("UserName").Value) = "clerk").Index, False)
        For Each m In {"OnMouseDown", "OnMouseUp"}
            ' The protected mouse handlers are raised through reflection at 5 px in and at half
            ' the cell's height. The virtual call reaches the grid's own handlers, which select
            ' the row as a real click would.
            GetType(Control).GetMethod(m, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + cell.Height \ 2, 0)})
        Next
        ' Delete User asks for confirmation, and that box is answered Yes.
        Dialogs.Answer(Sub() CType(f.Controls.Find("CommandBarStripElement1", True)(0), ToolStrip).Items("ToolStripButton3").PerformClick(), DialogResult.Yes)
        ' The deletion needs the user's password in both fields before OK.
        f.Controls.Find("txtpassword", True)(0).Text = "pass1"
        f.Controls.Find("txtRePassword", True)(0).Text = "pass1"
        ' The message box's text, as Mono's message box keeps it.
        Dim told As New List(Of String)
        ' The work function only records each box's text and returns False, so every box is still
        ' answered as usual.
        Dialogs.Answer(Sub() ok.PerformClick(), work:=Function(d As Form)
                                                          told.Add(CStr(d.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(d)))
                                                          Return False
                                                      End Function)
        Assert.That(told, Has.Some.Contains("Record has been successfully deleted"), String.Join(" | ", told))
        ' After the delete, the clerk's row is gone, so level() is back to "".
        Assert.That(level(), [Is].EqualTo(""))
        f.Dispose()
    End Sub

    <Test>
    Public Sub GeneralSettingsAreSaved()
        Dim f As New QUAMEFEN.FrmGenSetting
        f.Show()
        ' The checkbox is held as Object, so Checked is resolved late and works whatever the
        ' control's class.
        Dim remind = CType(f.Controls.Find("ChkBackupRem", True)(0), Object)
        ' Setting the box to the opposite of the saved value means the save can only pass if it
        ' actually writes the setting.
        remind.Checked = Not QUAMEFEN.My.MySettings.Default.GsBackupRem
        Dim wanted As Boolean = remind.Checked
        Dialogs.Answer(Sub() CType(f.Controls.Find("RadButton1", True)(0), Button).PerformClick())
        Assert.That(QUAMEFEN.My.MySettings.Default.GsBackupRem, [Is].EqualTo(wanted))
        ' The reminder is set back to False so that later closings of the main window do not ask
        ' about a backup.
        QUAMEFEN.My.MySettings.Default.GsBackupRem = False
        f.Dispose()
    End Sub
    <Test>
    Public Sub TheSplashRecordsThisVersionInADatabaseOfAnOlderOne()
        ' The database is marked as last updated with an older number than the one the splash is
        ' expected to record.
        ClsDLDataManager.executequery("update etdsLiveUpdate set LiveUpdateNo = 2600", False)
        ' modCommon.connstr is pointed at the data layer's file path, so the splash works on the
        ' same database these tests query.
        GetType(QUAMEFEN.FrmMDI).Assembly.GetType("QUAMEFEN.modCommon").GetField("connstr").SetValue(Nothing, ClsDLDataManager.filepath) ' as the start sets it
        Dim f As New QUAMEFEN.frmGuruji
        f.ShowDialog() ' it closes itself once its work is done
        ' Exactly one row must carry the new number after the splash has run.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from etdsLiveUpdate where LiveUpdateNo = 2700"), [Is].EqualTo("1"))
    End Sub

    <Test>
    Public Sub TheSplashUpgradesADatabaseLastUpdatedIn2013()
        ClsDLDataManager.executequery("update etdsLiveUpdate set LiveUpdateNo = 2013", False)
        ' Both the database row and the persisted current version start at 2013, and the splash
        ' must lift the setting to 2700.
        QUAMEFEN.My.MySettings.Default.GsCurrentVersion = 2013
        GetType(QUAMEFEN.FrmMDI).Assembly.GetType("QUAMEFEN.modCommon").GetField("connstr").SetValue(Nothing, ClsDLDataManager.filepath) ' as the start sets it
        Dim f As New QUAMEFEN.frmGuruji
        f.ShowDialog() ' it closes itself once its work is done
        ' the version the splash records is taken as the program's
        Assert.That(QUAMEFEN.My.MySettings.Default.GsCurrentVersion, [Is].EqualTo(2700))
    End Sub

    <Test>
    Public Sub TheRateChartIsADemoLimitAndShowsTheDemoNotice()
        Dim mdi = ShownMainWindow()
        Dim tree = CType(mdi.Controls.Find("RadTreeView3", True)(0), Telerik.WinControls.UI.RadTreeView)
        Dim node = CType(CType(tree, TreeView).Nodes.Find("NodeTdsRate", True)(0), Telerik.WinControls.UI.RadTreeNode)
        ' The public node click handler is called directly with a mouse action, and it must show
        ' exactly one box mentioning the demo version.
        Dim told = Dialogs.Answer(Sub() mdi.RadTreeView3_NodeMouseClick(tree, New Telerik.WinControls.UI.RadTreeViewEventArgs(node, TreeViewAction.ByMouse)))
        Assert.That(told.Single(), Does.Contain("demo version"))
        mdi.Dispose()
    End Sub
    <Test>
    Public Sub CleaningTheDatabaseTakesABackupAndEmptiesTheDeductors()
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & Guid.NewGuid.ToString & "', 'CLEAN TEST', 0)", False)
        Dim mdi = ShownMainWindow()
        Dim tree = CType(mdi.Controls.Find("RadTreeView2", True)(0), TreeView)
        Dim click = New TreeNodeMouseClickEventArgs(tree.Nodes.Find("NodeCleanDB", True)(0), MouseButtons.Left, 1, 0, 0)
        ' The protected OnNodeMouseClick is raised through reflection, so the tree's node click
        ' handling runs; every box is answered Yes.
        Dim told = Dialogs.Answer(Sub() tree.GetType().GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {click}), DialogResult.Yes)
        Assert.That(told.Count, [Is].EqualTo(2)) ' are you sure, then where the backup is
        ' Cleaning must leave no deductor rows at all, including the one inserted above.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from OrganizationMaster"), [Is].EqualTo("0"))
        ' The backup goes to <drive>\eTDS2021Backup, here the first two characters of the runner's folder.
        Dim drive As String = Application.StartupPath.Substring(0, 2)
        ' The backup folder is checked and then deleted with everything in it.
        Assert.That(IO.Directory.Exists(drive & "/eTDS2021Backup"), [Is].True)
        IO.Directory.Delete(drive & "/eTDS2021Backup", True)
        If Not IO.Directory.EnumerateFileSystemEntries(drive).Any() Then IO.Directory.Delete(drive)
        mdi.Dispose()
    End Sub
End Class
