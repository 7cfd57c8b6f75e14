' Drives the program's report, certificate and receipt-number screens through their own controls
' and checks grids, database rows and files they produce. Friend types and members are reached by
' reflection on the program's assembly. Most tests first call OpenOrganisation, which inserts a
' fresh organisation with a signatory, a challan and two deductions through ClsDLDataManager, then
' makes it current in the settings and module fields the screens read. Forms come from the
' program's default-instance collection, and controls are found through their underscore-prefixed
' backing fields. Blocking dialogs are handled either by Dialogs.Answer or by SaveAs, whose timer
' fills file dialogs and closes other modal forms while the clicked action runs.
Imports NUnit.Framework
Imports DataAccessLayer
Imports System.Reflection

' Reports and certificates, through the report screens the return workspace opens.
' The program's module, settings and default form instances are Friend, so they are reached by
' reflection.
<TestFixture>
Public Class ReportTests
    ''' <summary>
    ''' Instance and static, public and non-public together, so one set of flags finds shared module
    ''' fields, shared properties and the private underscore fields that Member reads.
    ''' </summary>
    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    ''' <summary>
    ''' Every type lookup by name in the fixture goes through this assembly, taken from a public
    ''' form type the test project can name directly.
    ''' </summary>
    Private ReadOnly Program As Assembly = GetType(QUAMEFEN.FrmPivot).Assembly

    <SetUp>
    Public Sub DatesAsTheProgramSetsThem()
        ' A culture made by the constructor is writable, so its pattern can be changed on the next
        ' line; a cached culture from GetCultureInfo is read-only and would throw there. Passing
        ' False keeps the machine's user overrides out of the culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False)
        ' Day-first short dates for every test, set anew before each one because SetUp runs per
        ' test.
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
    End Sub

    Private Function DefaultForm(name As String) As Form
        ' My.MyProject.Forms is read as a shared property; its per-form properties create a
        ' default instance on demand, so the same name returns the same form until that form is
        ' disposed, and a fresh one afterwards.
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name, BF).GetValue(forms), Form)
    End Function

    Private Function Member(o As Object, name As String) As Object
        ' If no field "_" & name exists, GetField returns Nothing and GetValue throws a
        ' NullReferenceException, so a misspelt control name fails the test at this line.
        Return o.GetType().GetField("_" & name, BF).GetValue(o)
    End Function

    Private Sub SetGlobal(name As String, value As Object)
        ' FieldInfo.SetValue does not convert types, so the value must already be of the field's
        ' type, for example a boxed Integer for the year and quarter; a mismatch throws
        ' ArgumentException.
        Program.GetType("QUAMEFEN.modCommon").GetField(name, BF).SetValue(Nothing, value)
    End Sub

    ''' <summary>An organisation with a signatory, one 26Q challan of the first quarter and two deductions under it, made current as the workspace does.</summary>
    Private Function OpenOrganisation(name As String) As String
        ' New GUIDs for the organisation and challan keep each call's rows apart from those of
        ' earlier tests in the same database; later queries filter on this organisation id.
        Dim org As String = Guid.NewGuid.ToString, challan As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', '" & name & "', 0)", False)
        ClsDLDataManager.executequery("insert into OrgAuthorisedPersons (PRID, OrgId, NameSignatory, ResponPerson, PRFatherName, PRCity) values ('" & Guid.NewGuid.ToString & "', '" & org & "', 'ANIL SHARMA', 'ANIL SHARMA', 'R SHARMA', 'PUNE')", False)
        ' One 26Q challan in quarter 1 of the financial year set below, numbered 00077, which the
        ' challan-report test selects by that number.
        ClsDLDataManager.executequery("insert into HeadentryTaxdeposit2013 (OrgId, ChallanId, FinYear, FormCode, CH_Qtr, ChallanNo, ChallanMonth) values ('" & org & "', '" & challan & "', 2026, '26Q', 1, '00077', 5)", False)
        ' Each array holds name, amount and deductee code; the code goes in unquoted as a number,
        ' and the amount fills both TdsAmtUser and TotalTaxdeposited. The two amounts, 1500 and
        ' 2500, total 4000, the figure the pivot export is checked for.
        For Each d In {({"RAVI VERMA", "1500", "1"}), ({"ASHA RAO", "2500", "2"})}
            Dim ded As String = Guid.NewGuid.ToString
            ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, DeducteeType, FirstName, PAN) values ('" & org & "', '" & ded & "', " & d(2) & ", 1, '" & d(0) & "', 'PANNOTAVBL')", False)
            ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, DeducteeId, ChallanId, Finyear, FormCode, SectionCode, DateAmountPaid, TdsAmtUser, TotalTaxdeposited) values ('" &
                                          org & "', '" & Guid.NewGuid.ToString & "', '" & ded & "', '" & challan & "', 2026, '26Q', '94C', '2026-05-10', " & d(1) & ", " & d(1) & ")", False)
        Next
        ' The current organisation lives in My.Settings.Default, which is reached through its
        ' shared Default property.
        Dim settings As Object = Program.GetType("QUAMEFEN.My.MySettings").GetProperty("Default", BF).GetValue(Nothing)
        settings.GetType().GetProperty("gCurrentOrgID").SetValue(settings, org)
        ' The data layer keeps its own year field apart from modCommon's, so the year is written
        ' to both.
        ClsDLDataManager.gCurrentFinyear = 2026
        SetGlobal("gCurrentFinyear", 2026)
        SetGlobal("gCurrentQuarter", 1)
        SetGlobal("gCurrentOrgName", name)
        Return org
    End Function

    <Test>
    Public Sub ReportDialogsStopAtTheDemoNoticeBeforeBuildingAnything()
        ' Quarterly statement, Form 16, monthly schedule and 16A/27D all end in
        ' frmAuthorisedReportInfo's OK; the 10B audit report in frm10BReportInfo's OK.
        Dim org As String = OpenOrganisation("Demo Reports Co")
        ' Points the report dialogs at the same form code as the seeded challan.
        SetGlobal("gCurrentFormCode", "26Q")
        For Each name In {"frmAuthorisedReportInfo", "frm10BReportInfo"}
            Dim f As Form = DefaultForm(name)
            ' An empty result means showing the dialog raised no message.
            Assert.That(Dialogs.Answer(Sub() f.Show()), [Is].Empty, name)
            Dim signatories = CType(Member(f, "dgvAuthorised"), Telerik.WinControls.UI.RadGridView)
            ' Exactly the one signatory row that OpenOrganisation inserted is listed.
            Assert.That(signatories.RowCount, [Is].EqualTo(1), name)
            ' OK must raise exactly one message, the demo notice, and nothing else.
            Dim told = Dialogs.Answer(Sub() CType(Member(f, "btnAuthorisedReportInfoOk"), Button).PerformClick())
            Assert.That(told.Count, [Is].EqualTo(1), name)
            Assert.That(told(0), Does.Contain("demo version"), name)
            f.Close()
        Next
        ' The report's scratch table stays without rows for this organisation, showing the notice
        ' stops the flow before data is gathered; GetScalarValue's result is compared as text.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from DDTransactionTempReport2013 where Orgid = '" & org & "'"), [Is].EqualTo("0"))
    End Sub

    <Test>
    Public Sub Form27DListKeepsTheFirstQuarterOfTheDemo()
        OpenOrganisation("Quarter TCS Co")
        Dim workspace As Form = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        ' The workspace's menu Form 27EQ > Report Form 27D lists the collectees of the quarter on its combo, Quarter-1.
        Dialogs.Answer(Sub() CType(Member(workspace, "RadMenuItem30"), Telerik.WinControls.UI.RadMenuItem).PerformClick())
        ' Read straight from the module field, to show the menu left the current quarter at 1.
        Dim quarter As Integer = CInt(Program.GetType("QUAMEFEN.modCommon").GetField("gCurrentQuarter", BF).GetValue(Nothing))
        Dim shown As String = CType(Member(workspace, "lblQuarter"), ToolStripItem).Text
        Dialogs.Answer(Sub() workspace.Dispose())
        ' Both values are compared in one array so a failure prints the status label and the field
        ' together.
        Assert.That({shown, CStr(quarter)}, [Is].EqualTo({"Quarter 1", "1"}))
    End Sub

    <Test>
    Public Sub QuarterTwoChosenFromTheForm27DListBringsTheDemoNotice()
        OpenOrganisation("Quarter Pick Co")
        Dim workspace As Form = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        Dialogs.Answer(Sub() CType(Member(workspace, "RadMenuItem30"), Telerik.WinControls.UI.RadMenuItem).PerformClick())
        Dim f As Form = DefaultForm("frmAnnualQuarterReturns")
        Dim quarter = CType(Member(f, "TlsCmbQuarter"), Telerik.WinControls.UI.CommandBarDropDownList).List
        ' The section list has the focus; the quarter list opened and Quarter-2 clicked: Mono's list moves the box
        ' before it tells of it.
        CType(Member(f, "tlscmbAnnualOtherSection"), Telerik.WinControls.UI.CommandBarDropDownList).List.Focus()
        quarter.DroppedDown = True
        ' FindStringExact gives -1 if the text is absent, and setting SelectedIndex to -1 clears
        ' the selection instead of picking a quarter.
        Dim told = Dialogs.Answer(Sub() CType(quarter, ComboBox).SelectedIndex = quarter.FindStringExact("Quarter-2"))
        Dim shown As String = quarter.Text
        Dialogs.Answer(Sub() workspace.Dispose())
        ' Exactly one of the messages carries the demo notice, and the list then falls back to the
        ' first quarter.
        Assert.That(told, Has.Exactly(1).Contains("demo version"))
        Assert.That(shown, [Is].EqualTo("Quarter-1"))
    End Sub

    <Test>
    Public Sub AcknowledgementNumbersAreSavedForTheReturn()
        Dim org As String = OpenOrganisation("Token Co")
        Dim workspace As Form = DefaultForm("FrmRegular")
        ' Report -> Form 16A of the 26Q tree.
        Dialogs.Answer(Sub() workspace.Show())
        ' Invoked with BF because the method need not be public; the argument picks the 26Q tree.
        Dialogs.Answer(Sub() workspace.GetType().GetMethod("OpenForthLink", BF).Invoke(workspace, {"26Q"}))
        Dim f As Form = DefaultForm("frmAnnualQuarterReturns")
        Dialogs.Answer(Sub() CType(Member(f, "tlsBtnAcknowledgment"), ToolStripItem).PerformClick())
        Dim boxes = {"txtFirstQ", "txtSecondQ", "txtThirdQ", "txtFourthQ"}.Select(Function(n) CType(Member(f, n), Control)).ToArray
        ' Checks the panel is visible and every box and caption lies inside it before any text is
        ' typed.
        AssertWithinPanel(f, boxes)
        ' No fourth statement yet: the box says so until a number is given.
        Assert.That(boxes(3).Text, Does.StartWith("Not available"))
        ' The fourth box is emptied so its placeholder text is not saved as a number.
        boxes(0).Text = "QRSTUV12" : boxes(1).Text = "QRSTUV34" : boxes(3).Text = ""
        Dialogs.Answer(Sub() CType(Member(f, "butOk"), Button).PerformClick())
        ' The second quarter's number is stored in the Acknowledgement2 column of the row for this
        ' organisation, form code and year.
        Assert.That(ClsDLDataManager.GetScalarValue("select Acknowledgement2 from AcknowledgementMaster where OrgId = '" & org & "' and FormCode = '26Q' and Finyear = 2026"), [Is].EqualTo("QRSTUV34"))
        ' Shown again from the table when the panel is reopened.
        boxes(0).Text = ""
        Dialogs.Answer(Sub() CType(Member(f, "tlsBtnAcknowledgment"), ToolStripItem).PerformClick())
        ' Only the first box was cleared, so its reappearing shows the reopened panel reloaded the
        ' saved numbers.
        Assert.That(boxes(0).Text, [Is].EqualTo("QRSTUV12"))
        f.Close()
    End Sub

    ' The receipt-number panel is shown uncovered, and its four boxes and their captions lie inside it.
    Private Sub AssertWithinPanel(f As Form, boxes As Control())
        Dim panel = CType(Member(f, "pnlAcknowledgement"), Control)
        ' A point centred across the panel and 5 pixels above its bottom edge, taken to screen
        ' coordinates and back into the form's client coordinates.
        Dim centre As Point = f.PointToClient(panel.PointToScreen(New Point(panel.Width \ 2, panel.Height - 5)))
        ' GetChildAtPoint returns the form's own child under that point, so the panel or its
        ' container must be what lies on top there, not another control covering it.
        Assert.That(f.GetChildAtPoint(centre), [Is].SameAs(panel).Or.SameAs(panel.Parent))
        For Each c In boxes.Concat({"lblFirst", "lblSecond", "Label3", "Label4"}.Select(Function(n) CType(Member(f, n), Control)))
            ' Each control's bounds are taken from its parent's coordinates to the panel's client
            ' area; Contains needs the whole rectangle inside. In a 300-pixel-wide panel, a box at
            ' x 250 with width 100 reaches 350 and fails.
            Assert.That(panel.ClientRectangle.Contains(panel.RectangleToClient(c.Parent.RectangleToScreen(c.Bounds))), [Is].True, c.Name)
            ' A caption still showing its own control name counts as unset text.
            Assert.That(c.Text, [Is].Not.EqualTo(c.Name))
        Next
    End Sub

    <Test>
    Public Sub Form16ReceiptNumbersAreTypedSavedAndShownAgain()
        OpenOrganisation("Form 16 Token Co")
        Dim workspace As Form = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        ' Without binding flags GetMethod finds only public instance methods, so
        ' ShowSelectedListType is public; the empty argument opens the salary list.
        Dialogs.Answer(Sub() workspace.GetType().GetMethod("ShowSelectedListType").Invoke(workspace, {""}))
        Dim f As Form = DefaultForm("FrmEditSalary")
        Dialogs.Answer(Sub() CType(Member(f, "tlsBtnAcknowledgment"), ToolStripItem).PerformClick())
        Dim boxes = {"txtFirstQ", "txtSecondQ", "txtThirdQ", "txtFourthQ"}.Select(Function(n) CType(Member(f, n), Control)).ToArray
        AssertWithinPanel(f, boxes)
        boxes(0).Text = "RECEIPT24Q1" : boxes(1).Text = "RECEIPT24Q2"
        Dialogs.Answer(Sub() CType(Member(f, "butOk"), Button).PerformClick())
        ' Clearing the second box and reopening the panel must bring back both saved numbers.
        boxes(1).Text = ""
        Dialogs.Answer(Sub() CType(Member(f, "tlsBtnAcknowledgment"), ToolStripItem).PerformClick())
        Assert.That({boxes(0).Text, boxes(1).Text}, [Is].EqualTo({"RECEIPT24Q1", "RECEIPT24Q2"}))
    End Sub

    <Test>
    Public Sub PayeesWithoutPanAreCopiedForTheirReport()
        Dim org As String = OpenOrganisation("No PAN Co")
        ' The report tree refreshes EmployeeMaster, the table frmpannumber.rpt lists, before any node.
        Dim workspace As Form = DefaultForm("FrmRegular")
        ' Called without showing the workspace; both seeded deductees carry the PAN placeholder,
        ' so two EmployeeMaster rows are expected.
        workspace.GetType().GetMethod("UpdateEmployeeMaster").Invoke(workspace, Nothing)
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from EmployeeMaster where OrgId = '" & org & "' and PAN = 'PANNOTAVBL'"), [Is].EqualTo("2"))
    End Sub

    <Test>
    Public Sub EveryBlankFormListedShipsWithTheProgram()
        Dim f As Form = DefaultForm("FrmBlankForms")
        Dialogs.Answer(Sub() f.Show())
        Dim grid = CType(Member(f, "Dgv"), Telerik.WinControls.UI.RadGridView)
        ' The blank-forms list has exactly 16 entries.
        Assert.That(grid.Rows.Count, [Is].EqualTo(16))
        For Each r As Telerik.WinControls.UI.GridViewRowInfo In grid.Rows
            ' Each row's Headings value names a PDF in the BlankForms folder beside the test
            ' binaries.
            Dim file As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BlankForms", r.Cells("Headings").Value.ToString & ".pdf")
            ' A missing file throws FileNotFoundException, failing the test; a present one must
            ' begin with the PDF signature.
            Assert.That(IO.File.ReadAllText(file), Does.StartWith("%PDF"), file)
        Next
        f.Close()
    End Sub

    <Test>
    Public Sub DepositsReportOffersTheOrganisationsPayees()
        OpenOrganisation("Deposits Co")
        Dim f As Form = DefaultForm("frmEntryTaxReport")
        Dialogs.Answer(Sub() f.Show())
        Dim payees = CType(Member(f, "tlscmbEmployeeWiseName"), Telerik.WinControls.UI.CommandBarDropDownList)
        ' Names are read from the DataTable behind the list, through the column named by
        ' DisplayMember.
        Dim names = CType(payees.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r(payees.DisplayMember).ToString)
        ' EquivalentTo ignores order: the All entry plus the two seeded deductee names and nothing
        ' more.
        Assert.That(names, [Is].EquivalentTo({"All", "RAVI VERMA", "ASHA RAO"}))
        f.Close()
    End Sub

    <Test>
    Public Sub WithChallanReportNarrowsToTheChosenChallan()
        OpenOrganisation("Challan Report Co")
        ' The report layouts lie beside the program; the tests run from the runner's folder.
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "reports"))
        For Each rpt In {"frmTaxDepositReport2013.rpt", "frmTaxChallanDepositReport2013.rpt"}
            ' Overwrite is on so a copy left by an earlier run does not make File.Copy throw.
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(Program.Location), "reports", rpt), IO.Path.Combine(Application.StartupPath, "reports", rpt), True)
        Next
        Dim f As Form = DefaultForm("frmEntryTaxReport")
        Dialogs.Answer(Sub() f.Show())
        ' Picks an entry in one of the form's lists, then returns the selection formula of the
        ' report the viewer now shows.
        Dim pick = Function(box As String, text As String) As String
                       Dim l = CType(Member(f, box), Telerik.WinControls.UI.CommandBarDropDownList).List
                       Dialogs.Answer(Sub() l.SelectedIndex = l.FindStringExact(text))
                       ' GetValue returns Object, so ReportSource and RecordSelectionFormula are
                       ' resolved late-bound at run time.
                       Return f.GetType().GetField("crTaxReportViewer", BF).GetValue(f).ReportSource.RecordSelectionFormula
                   End Function
        ' The challan list opens on All, so the layout's first report takes every challan.
        Assert.That(pick("tlscmbChallan", "With Challan"), Does.Not.Contain("Challanno"))
        ' Picking the challan number inserted by OpenOrganisation narrows the formula to that
        ' challan.
        Assert.That(pick("tlscmbChallanNo", "00077"), Does.Contain("Challanno})='00077'"))
        f.Close()
    End Sub

    ' A layout whose report file is missing brings its error; the layout chosen next still gets its report.
    <Test>
    Public Sub ReportOfTheNextLayoutIsBuiltAfterALayoutWithoutItsFile()
        Dim org As String = OpenOrganisation("Missing Layout Co")
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "reports"))
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(Program.Location), "reports", "frmTaxDepositReport2013.rpt"), IO.Path.Combine(Application.StartupPath, "reports", "frmTaxDepositReport2013.rpt"), True)
        ' File.Delete does nothing when the file is absent, so this only makes sure the layout's
        ' file is missing.
        IO.File.Delete(IO.Path.Combine(Application.StartupPath, "reports", "frmtaxchallandepositreport2016.rpt"))
        Dim f As Form = DefaultForm("frmEntryTaxReport")
        Dialogs.Answer(Sub() f.Show())
        Dim layout = CType(Member(f, "tlscmbChallan"), Telerik.WinControls.UI.CommandBarDropDownList).List
        ' The layout without its file must raise at least one message.
        Dim told = Dialogs.Answer(Sub() layout.SelectedIndex = layout.FindStringExact("With Deductee"))
        Dialogs.Answer(Sub() layout.SelectedIndex = layout.FindStringExact("All"))
        ' Read after switching back to All, so it is the report built for the next layout.
        Dim shown = f.GetType().GetField("crTaxReportViewer", BF).GetValue(f).ReportSource
        f.Close()
        Assert.That(told, [Is].Not.Empty)
        Assert.That(shown, [Is].Not.Null)
        ' The rebuilt report is filtered on this test's organisation id.
        Assert.That(shown.RecordSelectionFormula, Does.Contain(org))
    End Sub

    <Test>
    Public Sub PivotReportIsExportedToExcel()
        OpenOrganisation("Pivot Co")
        ' A new instance, not the default one, so no earlier test's pivot state carries over.
        Dim f As New QUAMEFEN.FrmPivot
        f.Show()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "Pivot52.xls")
        ' Removed first so a file from an earlier run cannot satisfy the check below.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        SaveAs(Sub() CType(Member(f, "TlsExport"), ToolStripItem).PerformClick(), file)
        ' Both seeded payee names and their combined tax of 4000 appear in the exported file.
        Assert.That(IO.File.ReadAllText(file), Does.Contain("RAVI VERMA").And.Contain("ASHA RAO").And.Contain("4000"))
        f.Close()
    End Sub

    <Test>
    Public Sub TracesCertificatesAreMatchedToPayeesAndMailed()
        Dim org As String = OpenOrganisation("Traces Mail Co")
        ' Two deductees with PAN and e-mail address, under codes 7 and 8, so three deductees exist
        ' for the organisation.
        For Each d In {({"7", "MEERA NAIR", "ABCPN1234M", "meera@example.in"}), ({"8", "ZUBIN ZAVERI", "ABCPZ9999Z", "zubin@example.in"})}
            ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, DeducteeType, FirstName, PAN, EmailID) values ('" & org & "', '" & Guid.NewGuid.ToString & "', " & d(0) & ", 1, '" & d(1) & "', '" & d(2) & "', '" & d(3) & "')", False)
        Next
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "Traces45")
        ' The folder is emptied and made again so only this test's files are present.
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        ' The TRACES download: one PDF per PAN and the text file that lists them.
        For Each pan In {"ABCPN1234M", "ABCPZ9999Z", "ABCPK4444K"}
            IO.File.WriteAllText(IO.Path.Combine(folder, pan & "_Q1_2026-27.pdf"), "%PDF-1.4 " & pan)
        Next
        ' Builds one caret-separated record of n fields, filling the given indexes and leaving the
        ' rest empty; for example rec(3, {0: "A", 2: "C"}) gives "A^^C".
        Dim rec = Function(n As Integer, vals As Dictionary(Of Integer, String)) String.Join("^", Enumerable.Range(0, n).Select(Function(i) If(vals.ContainsKey(i), vals(i), "")))
        Dim textFile As String = IO.Path.Combine(folder, "TRACES16A.txt")
        ' A 30-field record tagged FH, then four 31-field records tagged SP with PAN at index 1,
        ' name at 2, address at 3 and a reference at 30.
        IO.File.WriteAllLines(textFile, {
            rec(30, New Dictionary(Of Integer, String) From {{0, "FH"}, {2, "16A"}, {15, "2026"}, {26, "20260531"}}),
            rec(31, New Dictionary(Of Integer, String) From {{0, "SP"}, {1, "ABCPN1234M"}, {2, "MEERA NAIR"}, {3, "12 MG ROAD"}, {30, "REF001"}}),
            rec(31, New Dictionary(Of Integer, String) From {{0, "SP"}, {1, "ABCPZ9999Z"}, {2, "ZUBIN ZAVERI"}, {3, "4 LINK ROAD"}, {30, "REF002"}}),
            rec(31, New Dictionary(Of Integer, String) From {{0, "SP"}, {1, "ABCPQ5555Q"}, {2, "QADIR KHAN"}, {3, "9 FORT"}, {30, "REF003"}}),
            rec(31, New Dictionary(Of Integer, String) From {{0, "SP"}, {1, "ABCPK4444K"}, {2, "KIRAN KAPOOR"}, {3, "2 HILL ROAD"}, {30, "REF004"}})})
        Dim f As New QUAMEFEN.FrmNsdlPdfFiles
        Dialogs.Answer(Sub() f.Show())
        CType(Member(f, "txtFolder"), Control).Text = folder
        CType(Member(f, "txtTextFile"), Control).Text = textFile
        Dim told = Dialogs.Answer(Sub() CType(Member(f, "Button1"), Button).PerformClick())
        Dim grid = CType(Member(f, "DGV"), DataGridView)
        ' The PANs with a certificate in the folder are listed (QADIR has none); the grid draws its rows.
        Assert.That(grid.RowCount, [Is].EqualTo(3))
        ' Column 4 holds the payee name, padded, hence the Trim.
        Assert.That(grid.Item(4, 0).Value.ToString.Trim, [Is].EqualTo("MEERA NAIR"))
        Using bmp As New Bitmap(grid.Width, grid.Height)
            ' Drawing forces the grid to paint every visible cell, so an exception in its painting
            ' or formatting code fails the test here.
            grid.DrawToBitmap(bmp, New Rectangle(Point.Empty, grid.Size))
        End Using
        ' Column 0 is the tick box; all three listed payees are ticked.
        grid.Item(0, 0).Value = True : grid.Item(0, 1).Value = True : grid.Item(0, 2).Value = True
        ' If() returns the app setting when present and otherwise the Outbox folder beside the
        ' test binaries.
        Dim outbox As String = If(Configuration.ConfigurationManager.AppSettings("MailOutFolder"), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Outbox"))
        ' Folders already in the outbox are remembered so only those made by this test are
        ' counted.
        Dim before As String() = If(IO.Directory.Exists(outbox), IO.Directory.GetDirectories(outbox), New String() {})
        ' Print, then E-Mail, answered Yes, on the shown window.
        told.AddRange(Dialogs.Answer(Sub() CType(Member(f, "Button3"), Button).PerformClick(), DialogResult.Yes))
        told.AddRange(Dialogs.Answer(Sub() CType(Member(f, "Button6"), Button).PerformClick(), DialogResult.Yes))
        Assert.That(told, Has.None.Contains("Close the Application"))
        ' Every ticked payee found in the deductee master, with an e-mail address, is mailed (KIRAN is not in it).
        Dim sent = IO.Directory.GetDirectories(outbox).Except(before).OrderBy(Function(d) IO.Directory.GetFiles(d, "*.pdf")(0)).ToList
        ' Two folders: the third ticked payee has no deductee row and so no address.
        Assert.That(sent.Count, [Is].EqualTo(2))
        Assert.That(IO.File.ReadAllText(IO.Path.Combine(sent(0), "message.txt")), Does.Contain("To: meera@example.in"))
        ' The first folder holds the certificate for its payee's PAN, copied under its original
        ' file name.
        Assert.That(IO.File.Exists(IO.Path.Combine(sent(0), "ABCPN1234M_Q1_2026-27.pdf")), [Is].True)
        Assert.That(IO.File.ReadAllText(IO.Path.Combine(sent(1), "message.txt")), Does.Contain("To: zubin@example.in"))
        f.Close()
    End Sub

    <Test>
    Public Sub PartsAAndBOfEachEmployeeAreMerged()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "Merge47")
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        ' Certificates as the report export writes them: one page each.
        Dim files As New List(Of String)
        For Each pan In {"ABCPN1234M", "ABCPR5678K"}
            For Each part In {"PartA", "PartB"}
                ' A one-row table named after the part, carrying only the PAN, as data for the
                ' layout.
                Dim t As New DataTable(part) : t.Columns.Add("PAN") : t.Rows.Add(pan)
                Dim r As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                ' The layout is loaded by a relative name, so it is found from the current
                ' directory.
                r.Load("Form16" & part & ".rpt") : r.SetDataSource(t)
                files.Add(IO.Path.Combine(folder, pan & "_" & part & ".pdf"))
                r.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, files.Last)
            Next
        Next
        ' Part B of the second employee is missing: only the first is merged.
        IO.File.Delete(files.Last)
        Dim f As New QUAMEFEN.frmMergeForm16
        Dialogs.Answer(Sub() f.Show())
        ' The open dialog receives the three remaining paths, each quoted and separated by spaces,
        ' as one multi-select entry; Take(3) leaves out the deleted path still in the list.
        SaveAs(Sub() CType(Member(f, "btnLocation"), Button).PerformClick(), String.Join(" ", files.Take(3).Select(Function(x) """" & x & """")))
        Dim list = CType(Member(f, "DgvPanList"), Telerik.WinControls.UI.RadGridView)
        ' One row per PAN, both PANs present even though one lacks a part.
        Assert.That(list.Rows.Count, [Is].EqualTo(2))
        CType(Member(f, "btnMerge"), Button).PerformClick()
        Dim merged As New iTextSharp.text.pdf.PdfReader(IO.Path.Combine(folder, "ABCPN1234M_Merged.pdf"))
        ' One page of Part A plus one of Part B.
        Assert.That(merged.NumberOfPages, [Is].EqualTo(2))
        merged.Close()
        ' With Part B missing, no merged file is written for the second PAN.
        Assert.That(IO.File.Exists(IO.Path.Combine(folder, "ABCPR5678K_Merged.pdf")), [Is].False)
        f.Close()
    End Sub

    <Test>
    Public Sub TracesConverterIsUnpackedAndStarted()
        OpenOrganisation("Converter Co")
        ' The program is started from its own folder, where java.exe is found.
        Dim cwd As String = Environment.CurrentDirectory
        ' Switched and restored below so the click looks for files from the binaries' folder, then
        ' the runner's directory returns for later tests.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim folder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TRACESPDFUtility-Releasev22")
        ' Removing the unpacked folder first proves the click unpacks it again.
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        Dim workspace As Form = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        Dialogs.Answer(Sub() workspace.GetType().GetMethod("OpenForthLink", BF).Invoke(workspace, {"26Q"}))
        Dim f As Form = DefaultForm("frmAnnualQuarterReturns")
        Dim told = Dialogs.Answer(Sub() CType(Member(f, "ToolStripButton3"), ToolStripItem).PerformClick())
        Environment.CurrentDirectory = cwd
        ' An empty result means the click raised no message.
        Assert.That(told, [Is].Empty)
        Assert.That(IO.File.Exists(IO.Path.Combine(folder, "pdf_generation_utility.exe")), [Is].True)
        ' The utility runs in its own process: end it.
        Dim started As New List(Of Integer)
        ' Up to 50 polls 100 ms apart, about five seconds, for the started process to appear.
        For wait As Integer = 1 To 50
            ' Numeric folders under /proc are running processes on Linux.
            For Each d In IO.Directory.GetDirectories("/proc").Where(Function(x) IO.Path.GetFileName(x).All(AddressOf Char.IsDigit))
                Try
                    ' Backslashes become slashes so a Windows-style path in the command line still
                    ' matches; IOException is ignored because a process can end between listing
                    ' and reading.
                    If IO.File.ReadAllText(d & "/cmdline").Replace("\"c, "/"c).Contains(folder & "/pdf_generation_utility.exe") Then started.Add(CInt(IO.Path.GetFileName(d)))
                Catch ex As IO.IOException
                End Try
            Next
            If started.Count > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.That(started, [Is].Not.Empty)
        For Each id In started
            ' Every matching process is killed so the utility does not outlive the test.
            Process.GetProcessById(id).Kill()
        Next
    End Sub

    <Test>
    Public Sub CertificatesAreSignedWithTheChosenCertificateFile()
        ' Signing from the merge screen (the Form 16 print dialog is stopped by demo mode first):
        ' frmDigitalSignature takes a certificate file, which stands for the signing token.
        Dim files As List(Of String) = Form16Pdfs("Sign41", {"ABCPN1234M", "ABCPR5678K"})
        Dim folder As String = IO.Path.GetDirectoryName(files(0))
        Dim f As New QUAMEFEN.frmMergeForm16
        Dialogs.Answer(Sub() f.Show())
        Dim password As String = "wrong"
        ' The lambda captures the password variable itself, so changing it below changes what the
        ' same answer function supplies on the next run.
        Dim signWith = CertificateAnswer(Function() password)
        Dim pick As String = String.Join(" ", files.Select(Function(x) """" & x & """"))
        ' A wrong password is refused and nothing is signed.
        SaveAs(Sub() CType(Member(f, "btnPanvarify"), Button).PerformClick(), pick, signWith)
        ' After the refused password no file ending in _Signed.pdf exists.
        Assert.That(IO.Directory.GetFiles(folder, "*_Signed.pdf"), [Is].Empty)
        password = "signer123"
        SaveAs(Sub() CType(Member(f, "btnPanvarify"), Button).PerformClick(), pick, signWith)
        For Each pan In {"ABCPN1234M", "ABCPR5678K"}
            Dim signed As New iTextSharp.text.pdf.PdfReader(IO.Path.Combine(folder, pan & "_Signed.pdf"))
            Dim fields = signed.AcroFields
            ' Each signed copy carries exactly one signature, and iTextSharp's check of it passes.
            Assert.That(fields.GetSignatureNames().Count, [Is].EqualTo(1), pan)
            Assert.That(fields.VerifySignature(fields.GetSignatureNames()(0)).Verify(), [Is].True, pan)
            signed.Close()
        Next
        f.Close()
    End Sub

    <Test>
    Public Sub FilesInASignedFolderAreSignedWhateverTheirNames()
        ' A folder named "Signed..." and a copy's name with brackets: each file still gets its own signed copy,
        ' and Merge pressed after signing finds no Part A/B rows and does nothing.
        Dim files As List(Of String) = Form16Pdfs("Signed47", {"ABCPN1234M (1)", "ABCPR5678K"})
        Dim folder As String = IO.Path.GetDirectoryName(files(0))
        Dim f As New QUAMEFEN.frmMergeForm16
        Dialogs.Answer(Sub() f.Show())
        ' Both files are signed in one pass with the correct password.
        SaveAs(Sub() CType(Member(f, "btnPanvarify"), Button).PerformClick(), String.Join(" ", files.Select(Function(x) """" & x & """")), CertificateAnswer(Function() "signer123"))
        ' The brackets are dropped from the copy's name, giving "ABCPN1234M 1_Signed.pdf", and the
        ' other file keeps its name.
        Assert.That(IO.Directory.GetFiles(folder, "*_Signed.pdf").Select(Function(x) IO.Path.GetFileName(x)), [Is].EquivalentTo({"ABCPN1234M 1_Signed.pdf", "ABCPR5678K_Signed.pdf"}))
        ' Throws.Nothing runs the click and passes only if no exception escapes.
        Assert.That(Sub() CType(Member(f, "btnMerge"), Button).PerformClick(), Throws.Nothing)
        f.Close()
    End Sub

    ' A fresh folder in the temporary folder holding one Form 16 PDF a name (the PAN is the name's first ten letters).
    Private Function Form16Pdfs(folderName As String, names As String()) As List(Of String)
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), folderName)
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        Dim files As New List(Of String)
        For Each name In names
            ' Substring(0, 10) needs every name to be at least ten characters, else
            ' ArgumentOutOfRangeException.
            Dim t As New DataTable("Form16") : t.Columns.Add("PAN") : t.Rows.Add(name.Substring(0, 10))
            Dim r As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' Loaded by a relative name, so the layout is found from the current directory.
            r.Load("NewForm16All2023.rpt") : r.SetDataSource(t)
            files.Add(IO.Path.Combine(folder, name & ".pdf"))
            r.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, files.Last)
        Next
        Return files
    End Function

    ' Answers the signature screen with the test certificate file and the password that password gives at the time.
    Private Function CertificateAnswer(password As Func(Of String)) As Func(Of Form, Boolean)
        ' Fills the signature screen only; returning False lets SaveAs set DialogResult OK on
        ' every modal form, the signature screen included.
        Return Function(d As Form)
                   If d.GetType().Name = "frmDigitalSignature" Then
                       ' The certificate file ships in the Data folder beside the test binaries.
                       CType(Member(d, "certTextBox"), Control).Text = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "TestSigner.pfx")
                       ' The password is fetched at each call, not when the answer was made.
                       CType(Member(d, "passwordBox"), Control).Text = password()
                   End If
                   Return False
               End Function
    End Function

    <Test>
    Public Sub Form16IsAskedForTheTickedEmployees()
        Dim org As String = OpenOrganisation("Salary Report Co")
        For Each emp In {({"KAVITA IYER", "900000"}), ({"SURESH PATIL", "650000"})}
            Dim id As String = Guid.NewGuid.ToString
            ' Both employees share one PAN and deductee code; only the id and name tell them
            ' apart.
            ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, DeducteeType, FirstName, PAN) values ('" & org & "', '" & id & "', 3, 2, '" & emp(0) & "', 'ABCPI4321K')", False)
            ClsDLDataManager.executequery("insert into EmployeesalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a) values ('" & Guid.NewGuid.ToString & "', '" & org & "', '" & id & "', 2026, " & emp(1) & ")", False)
        Next
        Dim workspace As Form = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        ' Report Form 16 node: the salary list in report mode (the monthly schedule takes the same path).
        Dialogs.Answer(Sub() workspace.GetType().GetMethod("ShowSelectedListType").Invoke(workspace, {""}))
        Dim salary As Form = DefaultForm("FrmEditSalary")
        ' -1 marks that the employee list has not been seen yet.
        Dim listed As Integer = -1, asked As String = Nothing
        Dim answer = Function(d As Form)
                         If d.GetType().Name = "frmSelectEmployee" Then
                             ' Once counted, True keeps SaveAs from pressing OK on the list while
                             ' the report flow is still running from it.
                             If listed >= 0 Then Return True
                             Dim list = CType(Member(d, "lstview"), Telerik.WinControls.UI.RadGridView)
                             listed = list.RowCount
                             ' Ticks the second row, whose employee the final check expects.
                             list.ChildRows(1).Cells(0).Value = True
                             ' Print opens the report dialog modally: clicked once this tick is over.
                             d.BeginInvoke(Sub() CType(Member(d, "tlsbutPrint"), ToolStripItem).PerformClick())
                             Return True
                         ElseIf d.GetType().Name = "frmAuthorisedReportInfo" Then
                             ' The dialog's empid field holds the ids it was asked for.
                             asked = CStr(d.GetType().GetField("empid").GetValue(d))
                         End If
                         Return False
                     End Function
        ' No file dialog is expected, so the file name is empty.
        SaveAs(Sub() CType(Member(salary, "ForSelectedEmployeesToolStripMenuItem"), ToolStripItem).PerformClick(), "", answer)
        Assert.That(listed, [Is].EqualTo(2))
        ' The id handed to the report dialog belongs to the ticked employee.
        Assert.That(ClsDLDataManager.GetScalarValue("select FirstName from DeducteeMaster where DeducteeID = '" & asked & "'"), [Is].EqualTo("SURESH PATIL"))
    End Sub

    <Test>
    Public Sub Form16ForAllEmployeesReturnsToAUsableWorkspace()
        Dim org As String = OpenOrganisation("Salary All Co")
        Dim ids As New List(Of String)
        For Each emp In {"LEELA MENON", "RAJ KAPUR"}
            ids.Add(Guid.NewGuid.ToString)
            ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, DeducteeType, FirstName, PAN) values ('" & org & "', '" & ids.Last & "', 3, 2, '" & emp & "', 'ABCPM4321K')", False)
            ClsDLDataManager.executequery("insert into EmployeesalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a) values ('" & Guid.NewGuid.ToString & "', '" & org & "', '" & ids.Last & "', 2026, 500000)", False)
        Next
        Dim workspace As Form = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        Dialogs.Answer(Sub() workspace.GetType().GetMethod("ShowSelectedListType").Invoke(workspace, {""}))
        Dim salary As Form = DefaultForm("FrmEditSalary")
        Dim asked As String = Nothing
        Dim answer = Function(d As Form)
                         If d.GetType().Name = "frmAuthorisedReportInfo" Then asked = CStr(d.GetType().GetField("empid").GetValue(d))
                         Return False
                     End Function
        ' The employee list is skipped: every employee is sent to the report dialog.
        SaveAs(Sub() CType(Member(salary, "ForAllEmployeesToolStripMenuItem"), ToolStripItem).PerformClick(), "", answer)
        ' Split on semicolons the ids must be exactly the two employees', in any order.
        Assert.That(asked.Split(";"c), [Is].EquivalentTo(ids))
        ' Pending messages are handled first so re-enabling that is posted has taken effect.
        Application.DoEvents()
        Assert.That(salary.Enabled AndAlso workspace.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub PanLetterIsAskedForTheTickedPayeesAndStopsAtTheDemoNotice()
        Dim org As String = OpenOrganisation("PAN Letter Co")
        Dim workspace As Form = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        ' Invoked with BF because the method need not be public.
        Dialogs.Answer(Sub() workspace.GetType().GetMethod("LetterToPayeePan", BF).Invoke(workspace, Nothing))
        Dim f As Form = DefaultForm("frmLetterToPayeePan")
        ' Both seeded payees lack a PAN and both are listed.
        Assert.That(CType(Member(f, "DataGridView1"), Telerik.WinControls.UI.RadGridView).RowCount, [Is].EqualTo(2))
        Dialogs.Answer(Sub() CType(Member(f, "PrintForSelectedEmployeeToolStripMenuItem"), ToolStripItem).PerformClick())
        Dim payees = CType(Member(f, "lstview"), ListView)
        Assert.That(payees.Items.Count, [Is].EqualTo(2))
        payees.Items(0).Checked = True
        Dim asked As String = Nothing, shown As New List(Of String)
        Dim answer = Function(d As Form)
                         shown.Add(d.GetType().Name)
                         ' Only the first report dialog is handled here; later ones fall through
                         ' to OK.
                         If d.GetType().Name = "frmAuthorisedReportInfo" AndAlso asked Is Nothing Then
                             asked = CStr(d.GetType().GetField("empid").GetValue(d))
                             ' Deferred like the print click above, so the tick returns before OK
                             ' opens the demo flow.
                             d.BeginInvoke(Sub() CType(Member(d, "btnAuthorisedReportInfoOk"), Button).PerformClick())
                             Return True
                         End If
                         Return False
                     End Function
        SaveAs(Sub() CType(Member(f, "tstipPrint"), ToolStripItem).PerformClick(), "", answer)
        ' The id comes from the ticked item's second column, wrapped in single quotes.
        Assert.That(asked, [Is].EqualTo("'" & payees.Items(0).SubItems(1).Text & "'"))
        ' The demo form was among the modal forms that appeared.
        Assert.That(shown, Does.Contain("frmDemo"))
        f.Close()
    End Sub

    ''' <summary>Runs action, typing fileName into the file dialog it opens and pressing its Save/Open button; other dialogs go to other, then get OK unless other answered them.</summary>
    Private Function SaveAs(action As Action, fileName As String, Optional other As Func(Of Form, Boolean) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread, and a modal dialog's message loop still
        ' delivers its ticks, so it can answer dialogs opened while action is blocked.
        Dim watcher As New Timer With {.Interval = 100}
        AddHandler watcher.Tick,
            Sub()
                ' A copy is walked because closing forms changes OpenForms, and changing a
                ' collection during For Each throws.
                For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not d.Visible Then Continue For
                    Dim all = Descendants(d)
                    ' A file dialog is recognised by an editable combo together with a Save or
                    ' Open button; the ampersand is stripped so "&Save" matches.
                    Dim box = all.OfType(Of ComboBox)().FirstOrDefault(Function(b) b.DropDownStyle = ComboBoxStyle.DropDown)
                    Dim accept = all.OfType(Of Button)().FirstOrDefault(Function(b) {"Save", "Open"}.Contains(b.Text.Replace("&", "")))
                    If box IsNot Nothing AndAlso accept IsNot Nothing Then
                        seen.Add(d.Text) : box.Text = fileName : accept.PerformClick()
                    ElseIf d.Modal Then
                        seen.Add(d.Text)
                        ' A form that other answers True for stays open and is visited again on
                        ' each tick until it closes.
                        If other Is Nothing OrElse Not other(d) Then d.DialogResult = DialogResult.OK
                    End If
                Next
            End Sub
        watcher.Start()
        Try
            action()
        Finally
            ' Stopped even when action throws, so the timer cannot keep answering dialogs in later
            ' tests.
            watcher.Stop() : watcher.Dispose()
        End Try
        ' Titles of every form handled, repeated if a form was met on several ticks.
        Return seen
    End Function

    Private Function Descendants(c As Control) As List(Of Control)
        ' Depth-first, each control before its own children, so nested controls in any panel are
        ' found.
        Dim all As New List(Of Control)
        For Each child As Control In c.Controls
            all.Add(child) : all.AddRange(Descendants(child))
        Next
        Return all
    End Function

End Class
