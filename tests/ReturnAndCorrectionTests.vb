Imports NUnit.Framework
Imports DataAccessLayer
Imports System.Reflection

' Return generation and filing and correction statements, through the
' program's own screens. The program's module, default forms and controls are Friend, so they are
' reached by reflection.
<TestFixture>
Public Class ReturnAndCorrectionTests
    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    Private ReadOnly Program As Assembly = GetType(QUAMEFEN.frmRevisedM).Assembly

    <SetUp>
    Public Sub DatesAsTheProgramSetsThem()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False)
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
    End Sub

    Private Sub SetGlobal(name As String, value As Object)
        Program.GetType("QUAMEFEN.modCommon").GetField(name, BF).SetValue(Nothing, value)
    End Sub

    ' The form's default instance, as the program's own code names it (My.Forms).
    Private Function DefaultForm(name As String) As Form
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name, BF).GetValue(forms), Form)
    End Function

    Private Function Member(o As Object, name As String) As Object
        Dim f As FieldInfo = o.GetType().GetField(name, BF)
        If f IsNot Nothing Then Return f.GetValue(o)
        Return o.GetType().GetProperty(name, BF).GetValue(o)
    End Function

    ' An organisation of the year 2026 opened on its 26Q (form 140) return for quarter 1, as
    ' ReturnType leaves the settings.
    Private Function OpenOrganisation(name As String, tan As String) As String
        Dim org As New ClsDLOrganization("")
        org.Oname = name
        Assert.That(org.save1(), [Is].True)
        Dim id As String = ClsDLOrganization.NeworgID.ToString
        ClsDLDataManager.executequery("insert into OrgTDSDetail (OrgId, PAN, TAN) values ('" & id & "', 'AAACS1234B', '" & tan & "')", False)
        Dim settings As Object = Program.GetType("QUAMEFEN.My.MySettings").GetProperty("Default", BF).GetValue(Nothing)
        settings.GetType().GetProperty("gCurrentOrgID").SetValue(settings, id)
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1) : SetGlobal("gCurrentFormCode", "140")
        Return id
    End Function

    <Test>
    Public Sub DemoModeRefusesTheReturnBeforeAnyFileIsWritten()
        Dim org As String = OpenOrganisation("Filing Demo Co", "PNEF11111A")
        Dim filing As Form = DefaultForm("Frmfiling")
        filing.Show()
        Dim seen = Dialogs.Answer(Sub() filing.GetType().GetMethod("ToolStripButton2_Click", BF).Invoke(filing, New Object() {Nothing, EventArgs.Empty}))
        filing.Close()
        Assert.That(seen.Count, [Is].EqualTo(1))
        Assert.That(seen(0), [Does].Contain("demo version"))
    End Sub

    <Test>
    Public Sub CsiDownloadNeedsTheInternet()
        OpenOrganisation("Csi Co", "PNEF57575A")
        Dim filing As Form = DefaultForm("Frmfiling")
        filing.Show()
        Dim seen = Dialogs.Answer(Sub() filing.GetType().GetMethod("TlsBtnGetLink_Click", BF).Invoke(filing, New Object() {Nothing, EventArgs.Empty}))
        filing.Close()
        ' No connection here: the program says so and keeps no .csi file.
        Assert.That(seen.Count, [Is].EqualTo(1))
        Assert.That(IO.File.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(Program.Location), "PNEF57575A.csi")), [Is].False)
    End Sub

    ' As demo mode lets it run, the correction's generation asks for the CSI file (the regular return's stops at the licence).
    <Test>
    Public Sub ChosenCsiFileMustBeACsiFile()
        Dim revised As Form = OpenCorrection("PNEC57571A", "CSI CHOICE CO")
        CorrectDeductorEmail(revised, "tds@csi.in")
        Dialogs.Answer(Sub() CType(Member(revised, "RadToggleButton6"), Object).ToggleState = Telerik.WinControls.Enumerations.ToggleState.On)
        Dim summary As Form = DefaultForm("FrmCurrectionSummary")
        Dim wrong As String = IO.Path.Combine(IO.Path.GetTempPath(), "PNEC57571A.txt")
        IO.File.WriteAllText(wrong, "not a CSI file")
        ' The program is started from its own folder, where java.exe is found.
        Dim cwd As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        ' Acknowledgement numbers, "choose CSI file?" Yes, the file chosen, "Wrong file selected".
        Dim seen = Dialogs.Answer(Sub() CType(Member(summary, "btnOK"), Object).PerformClick(), DialogResult.Yes, wrong)
        Environment.CurrentDirectory = cwd
        Dialogs.Answer(Sub() revised.Close())
        Assert.That(seen.Count, [Is].EqualTo(4))
        Dim quarter As String = Application.StartupPath.Substring(0, 1) & ":\Return\Revised\2026\Q1"
        Assert.That(IO.Directory.Exists(quarter) AndAlso IO.Directory.GetDirectories(quarter, "*PNEC57571A").Length > 0, [Is].False)
    End Sub

    ' A 26Q challan of quarter 1 deposited on depositDate, with one deduction of 10 May 2026 for each (name, PAN).
    Private Sub ChallanWithDeductions(org As String, depositDate As String, ParamArray deductees As String()())
        Dim challan As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, SectionCode, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit, challan_status_indic) values ('" & org & "', '" & challan & "', 2026, 7, '26Q', 1, 0, '1027', 2000, 2000, '00021', '0510001', '" & depositDate & "', '1')", False)
        ClsDLDataManager.executequery("insert into ChallanSerial (ChallnID, SerialNumber) values ('" & challan & "', 1)", False)
        For i As Integer = 0 To deductees.Length - 1
            Dim ded As String = Guid.NewGuid.ToString, tran As String = Guid.NewGuid.ToString
            ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, DeducteeType, FirstName, PAN) values ('" & org & "', '" & ded & "', " & (i + 1) & ", 1, '" & deductees(i)(0) & "', '" & deductees(i)(1) & "')", False)
            ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, Challanid, DeducteeId, SectionCode, Finyear, FormCode, DDqtr, PaymentAmount, TDSAmtUser, TotalAmtUser, TotalTaxDeductedorCollected, TotalTaxdeposited, DateAmountPaid, DateTaxDeducted) values ('" & org & "', '" & tran & "', '" & challan & "', '" & ded & "', '1027', 2026, '26Q', 1, 10000, 1000, 1000, 1000, 1000, '2026-05-10', '2026-05-10')", False)
            ClsDLDataManager.executequery("insert into ChallanTranSerial (ChallanID, ChallanSerial, TransactionID) values ('" & challan & "', " & (i + 1) & ", '" & tran & "')", False)
        Next
    End Sub

    <Test>
    Public Sub ReviewCountsTheMissingPanAndTheLateDepositAndExportsTheList()
        Dim org As String = OpenOrganisation("Review Co", "PNER55555A")
        ' Deducted on 10 May, deposited on 15 July (due 7 June); one deductee without a PAN.
        ChallanWithDeductions(org, "2026-07-15", {"RAVI KUMAR", "ABCPK1234F"}, {"LATA SINGH", "PANNOTAVBL"})
        Dim filing As Form = DefaultForm("Frmfiling")
        filing.Show()
        Dialogs.Answer(Sub() CType(Member(filing, "ToolStripDPN"), Telerik.WinControls.UI.CommandBarButton).PerformClick())
        Dim review As DataGridView = CType(Member(filing, "DGV"), DataGridView)
        ' Valid PANs, PANNOTAVBL; interest on late deposit: 1.5% a month for 3 months on 2 x 1000.
        Assert.That({review.Item(0, 2).Value, review.Item(2, 2).Value, review.Item(0, 6).Value}, [Is].EqualTo({1, 1, 90}))
        Assert.That(CType(Member(filing, "sExportDefault"), ArrayList).ToArray(), [Is].EqualTo({"Late Payment"}))
        Dim list As String = IO.Path.Combine(Application.StartupPath, "DefaultList.xls")
        If IO.File.Exists(list) Then IO.File.Delete(list)
        ' The review's Export button, uncovered on the review page; saved, then handed to the system to open: nothing
        ' here opens an .xls, and the program says so.
        Dim export = CType(Member(filing, "btnExport"), Control)
        Dim tc = CType(Member(filing, "TabControl1"), Telerik.WinControls.UI.RadPageView)
        tc.SelectedPage = CType(Member(filing, "TbPageReview"), Telerik.WinControls.UI.RadPageViewPage)
        Assert.That(tc.TabPages.Cast(Of TabPage).Where(Function(p) p.Visible).Select(Function(p) p.Text), [Is].EqualTo({"Review"}), "only the review page is shown")
        Assert.That(export.Parent.GetChildAtPoint(New Point(export.Left + export.Width \ 2, export.Top + export.Height \ 2)), [Is].SameAs(export))
        Dialogs.Answer(Sub() CType(export, Button).PerformClick())
        filing.Close()
        Assert.That(IO.File.Exists(list), [Is].True)
        IO.File.Delete(list)
    End Sub

    <Test>
    Public Sub GridsAreExportedToOneWorkbook()
        Dim org As String = OpenOrganisation("Export Grid Co", "PNEX56565A")
        ChallanWithDeductions(org, "2026-06-05", {"RAVI KUMAR", "ABCPK1234F"}, {"LATA SINGH", "ABCPL5678G"})
        Dim filing As Form = DefaultForm("Frmfiling")
        filing.Show()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "FilingGrids.xls")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        ' The save dialog; Yes: all grids (challans, deductees), each on its own sheet; then "File Saved".
        Dim seen = Dialogs.Answer(Sub() filing.GetType().GetMethod("TlExportExcel_Click", BF).Invoke(filing, New Object() {Nothing, EventArgs.Empty}), DialogResult.Yes, file)
        filing.Close()
        Assert.That(seen.Count, [Is].EqualTo(3))
        Dim book As String = IO.File.ReadAllText(file, Text.Encoding.GetEncoding("iso-8859-1"))
        Assert.That(book.Contains("RAVI KUMAR") AndAlso book.Contains("LATA SINGH"), [Is].True)
    End Sub

    ' A consolidated statement of tax year 2026, quarter 1, form 140 (26Q) or 138 (24Q), as TRACES gives it. Its
    ' deductee records carry the date of deposit (field 25), which the 24Q import reads: without it the import stops.
    Private Function ConsoFile(tan As String, name As String, Optional form As String = "140", Optional section As String = "1024") As String
        Dim rec = Function(n As Integer, vals As Dictionary(Of Integer, String)) String.Join("^", Enumerable.Range(0, n).Select(Function(i) If(vals.ContainsKey(i), vals(i), "")))
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), tan & ".tds")
        IO.File.WriteAllLines(file, {
            rec(18, New Dictionary(Of Integer, String) From {{0, "1"}, {1, "FH"}, {2, "NS1"}, {3, "R"}, {4, "15072026"}, {5, "1"}, {6, "D"}, {7, tan}, {8, "1"}}),
            rec(72, New Dictionary(Of Integer, String) From {{0, "2"}, {1, "BH"}, {2, "1"}, {3, "1"}, {4, form}, {7, "123456789012345"}, {8, "123456789012345"}, {12, tan}, {14, "AAACT4321B"}, {15, "202728"}, {16, "202627"}, {17, "Q1"}, {18, name}, {19, "INDIA"}, {20, "12"}, {21, "MG ROAD"}, {23, "CP"}, {24, "NEW DELHI"}, {25, "9"}, {26, "110001"}, {27, "a@b.com"}, {28, "11"}, {29, "23456789"}, {31, "K"},
                {32, "ANIL SHARMA"}, {33, "DIRECTOR"}, {34, "12"}, {35, "MG ROAD"}, {37, "CP"}, {38, "NEW DELHI"}, {39, "9"}, {40, "110001"}, {41, "a@b.com"}, {42, "INDIA"}, {43, "91"}, {44, "9876543210"}, {58, "ABCPS1234A"}}),
            rec(45, New Dictionary(Of Integer, String) From {{0, "3"}, {1, "CD"}, {2, "1"}, {3, "1"}, {4, "2"}, {11, "00001"}, {15, "0510001"}, {17, "07052026"}, {21, "1500"}, {26, "1500"}}),
            rec(50, New Dictionary(Of Integer, String) From {{0, "4"}, {1, "DD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "O"}, {7, "1"}, {9, "ABCPK1234F"}, {12, "RAMESH KUMAR"}, {13, "1000"}, {16, "1000"}, {18, "1000"}, {21, "10000"}, {22, "30042026"}, {23, "30042026"}, {24, "07052026"}, {33, section}}),
            rec(50, New Dictionary(Of Integer, String) From {{0, "5"}, {1, "DD"}, {2, "1"}, {3, "1"}, {4, "2"}, {5, "O"}, {7, "1"}, {9, "ABCPL5678G"}, {12, "LATA SINGH"}, {13, "500"}, {16, "500"}, {18, "500"}, {21, "5000"}, {22, "30042026"}, {23, "30042026"}, {24, "07052026"}, {33, section}})})
        Return file
    End Function

    ' As the user runs them, the consolidated file is imported (import manager), then
    ' ReturnType's correction branch has Dialog2 check the chosen file against it and opens frmRevisedM.
    Private Function OpenCorrection(tan As String, name As String, Optional form As String = "26Q") As Form
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1) : SetGlobal("gCurrentFormCode", form)
        ClsDLDataManager.gCurrentFinyear = 2026 ' as FrmMDI sets it with the year, and ReturnType's OK the version
        Program.GetType("QUAMEFEN.GlobalRevisedFunction").GetField("VersionRevised", BF).SetValue(Nothing, "3.4")
        Dim file As String = If(form = "24Q", ConsoFile(tan, name, "138", "92B"), ConsoFile(tan, name))
        Dim import As Form = DefaultForm("FrmFVUImport")
        Dialogs.Answer(Sub()
                           CType(Member(import, "TextBox1"), Control).Text = file
                           import.GetType().GetMethod("BtnFileBrowseImportProcess").Invoke(import, New Object() {file})
                           import.GetType().GetMethod("Button1_Click").Invoke(import, New Object() {Nothing, EventArgs.Empty})
                       End Sub, DialogResult.Yes)
        DefaultForm("ReturnType")
        Dim dialog As Form = DefaultForm("Dialog2")
        Dim mismatch As Boolean = True
        Dialogs.Answer(Sub()
                           Program.GetType("QUAMEFEN.modCommon").GetMethod("RETURNACKNOWLEDGEMENTNO", BF).Invoke(Nothing, New Object() {file, True})
                           mismatch = CBool(dialog.GetType().GetMethod("CheckCompareImportsFileExits", BF).Invoke(dialog, New Object() {file}))
                       End Sub, DialogResult.Yes)
        Assert.That(mismatch, [Is].False)
        Dim revised As Form = DefaultForm("frmRevisedM")
        revised.GetType().GetField("fTab").SetValue(revised, DefaultForm("FrmMDI"))
        revised.Show()
        Return revised
    End Function

    <Test>
    Public Sub CorrectionOpensOnTheImportedConsolidatedFile()
        Dim revised As Form = OpenCorrection("PNEC59591A", "CONSO TRADERS")
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = 'PNEC59591A'")
        Assert.That(org, [Is].Not.Empty)
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeTransactionsRevised where OrgId = '" & org & "'"), [Is].EqualTo("2"))
        ' The workspace opens on the conso's organisation, year and quarter.
        Assert.That(revised.Visible, [Is].True)
        Assert.That(CType(Member(revised, "ToolStripStatusLabel4"), Object).Text, [Does].Contain("CONSO TRADERS"))
        Assert.That(Dialogs.Answer(Sub() revised.Close()), [Is].Empty)
        ' The deductor screen opens on the imported organisation, whose OrgTDSDetail.Status the import leaves NULL.
        Dim settings As Object = Program.GetType("QUAMEFEN.My.MySettings").GetProperty("Default", BF).GetValue(Nothing)
        settings.GetType().GetProperty("gCurrentOrgID").SetValue(settings, org)
        Dim deductor As New QUAMEFEN.frmOrganizationInfo
        Assert.That(Dialogs.Answer(Sub() deductor.Show()), [Is].Empty)
        Assert.That(CType(Member(deductor, "cmbState"), Control).Text, [Is].EqualTo("DELHI"))
        Dialogs.Answer(Sub() deductor.Close(), DialogResult.Yes)
    End Sub

    ' From the main window, the correction workspace opened through ReturnType (Correction, 140/26Q)
    ' and Dialog2 (the consolidated file chosen in its file dialog), then left with its Exit page, gives the main
    ' window back enabled.
    <Test>
    Public Sub CorrectionWorkspaceLeftWithExitGivesTheMainWindowBack()
        Dim file As String = ConsoFile("PNEC59592A", "EXIT CO")
        Dim import As Form = DefaultForm("FrmFVUImport")
        Dialogs.Answer(Sub()
                           CType(Member(import, "TextBox1"), Control).Text = file
                           import.GetType().GetMethod("BtnFileBrowseImportProcess").Invoke(import, New Object() {file})
                           import.GetType().GetMethod("Button1_Click").Invoke(import, New Object() {Nothing, EventArgs.Empty})
                       End Sub, DialogResult.Yes)
        QUAMEFEN.My.MySettings.Default.App_Single_User = True
        Dim mdi As New QUAMEFEN.FrmMDI
        Dialogs.Answer(Sub() mdi.Show())
        Dim grid = CType(mdi.Controls.Find("DgvOrg", True)(0), Telerik.WinControls.UI.RadGridView)
        grid.CurrentRow = grid.Rows.First(Function(r) r.Cells(0).Value.ToString = "EXIT CO")
        Dim pick As New Timer With {.Interval = 200}
        AddHandler pick.Tick, Sub()
                                  Dim rt = Application.OpenForms.OfType(Of QUAMEFEN.ReturnType)().FirstOrDefault(Function(x) x.Visible)
                                  If rt Is Nothing Then Return
                                  pick.Stop()
                                  CType(rt.Controls.Find("rdbRevised", True)(0), RadioButton).Checked = True
                                  CType(rt.Controls.Find("RadioButtonForm26Q", True)(0), RadioButton).Checked = True
                                  Dialogs.Answer(Sub() CType(rt.Controls.Find("btnOK", True)(0), Button).PerformClick(), fileName:=file,
                                                 work:=Function(f As Form)
                                                           If f.Name <> "Dialog2" Then Return False
                                                           f.BeginInvoke(New MethodInvoker(Sub() CType(Member(f, "OK_Button"), Object).PerformClick()))
                                                           Return True
                                                       End Function)
                              End Sub
        pick.Start()
        Dim pages = CType(mdi.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView)
        pages.SelectedPage = CType(mdi.Controls.Find("PageOpn", True)(0), Telerik.WinControls.UI.RadPageViewPage)
        pick.Dispose()
        Dim revised As Form = DefaultForm("frmRevisedM")
        Assert.That(revised.Visible AndAlso Not mdi.Visible, [Is].True)
        Dim left = CType(Member(revised, "RadPageView2"), Telerik.WinControls.UI.RadPageView)
        Dialogs.Answer(Sub() left.SelectedPage = CType(Member(revised, "PageExit"), Telerik.WinControls.UI.RadPageViewPage))
        Assert.That(mdi.Visible AndAlso mdi.Enabled, [Is].True)
        mdi.Dispose()
    End Sub

    ' Like Dialogs.Answer, but a modal form named in press has that button clicked instead.
    Private Function Answer(action As Action, press As Dictionary(Of String, String), Optional reply As DialogResult = DialogResult.OK) As List(Of String)
        Dim handled As New HashSet(Of Form)
        Dim seen As New List(Of String)
        Dim watcher As New Timer With {.Interval = 150}
        AddHandler watcher.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         If Not (f.Modal AndAlso f.Visible) OrElse handled.Contains(f) Then Continue For
                                         handled.Add(f) : seen.Add(f.Name & ":" & f.Text)
                                         If press.ContainsKey(f.Name) Then
                                             CType(Member(f, press(f.Name)), Object).PerformClick()
                                         Else
                                             f.DialogResult = reply
                                         End If
                                     Next
                                 End Sub
        watcher.Start()
        Try
            action()
        Finally
            watcher.Stop()
        End Try
        Return seen
    End Function

    ' C1: the deductor's e-mail (and state, by name) is corrected in frmOrgInfo and saved as the 'U' copy.
    Private Sub CorrectDeductorEmail(revised As Form, email As String, Optional state As String = Nothing)
        CType(Member(revised, "RadToggleButton1"), Object).ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
        Dim org As Form = DefaultForm("frmOrgInfo")
        CType(Member(org, "btnModify"), Object).PerformClick()
        Dim view As DataTable = CType(CType(Member(org, "DGOrgInfo"), Object).DataSource, DataTable)
        view.Select("Field = 'EmailId'")(0)("Value") = email
        If state IsNot Nothing Then view.Select("Field = 'State'")(0)("Value") = state
        Dialogs.Answer(Sub() CType(Member(org, "btnSave"), Object).PerformClick())
    End Sub

    <Test>
    Public Sub DeductorCorrectionIsSavedBesideTheOriginal()
        Dim revised As Form = OpenCorrection("PNEC60601A", "DEDUCTOR CO")
        CorrectDeductorEmail(revised, "tds@deductor.in")
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = 'PNEC60601A'")
        Assert.That(ClsDLDataManager.GetScalarValue("select EmailId from OrganizationMasterRevised where OrgId = '" & org & "' and RecordFlag = 'U'"), [Is].EqualTo("tds@deductor.in"))
        Assert.That(ClsDLDataManager.GetScalarValue("select EmailId from OrganizationMasterRevised where OrgId = '" & org & "' and RecordFlag = 'O'"), [Is].EqualTo("a@b.com"))
        ' The conso's state code 9 is shown by name.
        Assert.That(CType(CType(Member(DefaultForm("frmOrgInfo"), "DGOrgInfo"), Object).DataSource, DataTable).Select("Field = 'State'")(0)("Value"), [Is].EqualTo("DELHI"))
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    <TestCase("C2", "PNEC66661A")>
    <TestCase("C5", "PNEC66662A")>
    <TestCase("C3", "PNEC66663A")>
    <TestCase("C9", "PNEC66664A")>
    Public Sub GenerationSummarisesTheCorrections(batch As String, tan As String)
        Dim revised As Form = OpenCorrection(tan, "CORRECTION " & batch & " CO")
        Dim generate = Sub() CType(Member(revised, "RadToggleButton6"), Object).ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
        ' Nothing corrected yet: the program says there is no correction data.
        Assert.That(Dialogs.Answer(generate).Count, [Is].EqualTo(1))
        CorrectDeductorEmail(revised, "tds@correction.in", "TELANGANA")
        If batch = "C2" Then
            ' C2: the challan's interest corrected (Enter on the list, Modify, Save).
            OpenStep(revised, "RadToggleButton2")
            Dim c2 As Form = DefaultForm("frmChallaninfo")
            c2.GetType().GetMethod("ModifyChallan", BF).Invoke(c2, Nothing)
            CType(Member(c2, "btnModify"), Object).PerformClick()
            CType(Member(c2, "txtInstrest"), Control).Text = "10"
            Dialogs.Answer(Sub() CType(Member(c2, "btnSave"), Object).PerformClick())
        End If
        ' Generated with C5 open on its second deductee: the PAN screen closes first.
        OpenStep(revised, "RadToggleButton5")
        Dim c5 As Form = DefaultForm("frmPaninfo")
        Dim pans = CType(Member(c5, "DGDeducteePan"), Telerik.WinControls.UI.RadGridView)
        pans.CurrentRow = pans.Rows(1)
        If batch = "C5" Then
            ' C5: its PAN updated (Modify, the new PAN typed and Enter, Save).
            CType(Member(c5, "btnModify"), Object).PerformClick()
            CType(Member(c5, "TextBox4"), Control).Text = "ABCPL5679G"
            GetType(Control).GetMethod("OnKeyPress", BF).Invoke(Member(c5, "TextBox4"), New Object() {New KeyPressEventArgs(ChrW(13))})
            Dialogs.Answer(Sub() CType(Member(c5, "btnSave"), Object).PerformClick())
        ElseIf batch <> "C2" Then
            ' C3: a deduction corrected, with no STD code stored for the deductor or the responsible person.
            ' C9: the challan added, one deduction added under it and the other deleted.
            Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = '" & tan & "'")
            For Each q In If(batch = "C3", {"OrgTDSDetailRevised set STDCode = NULL where", "OrgAuthorisedPersonsRevised set PRStdCOde = NULL where", "DeducteeTransactionsRevised set RecordFlag = 'U' where PaymentAmount = 10000 and"},
                                           {"HeadEntryTaxDepositRevised set RecordFlag = 'A' where", "DeducteeTransactionsRevised set RecordFlag = 'A' where PaymentAmount = 10000 and", "DeducteeTransactionsRevised set RecordFlag = 'D' where PaymentAmount = 5000 and"})
                ClsDLDataManager.executequery("update " & q & " OrgId = '" & org & "'", False)
            Next
        End If
        Assert.That(Dialogs.Answer(generate), [Is].Empty)
        Dim summary As Form = DefaultForm("FrmCurrectionSummary")
        Assert.That(summary.Visible, [Is].True)
        Assert.That(Convert.ToString(CType(Member(summary, "DGV"), DataGridView).Item(3, 6).Value), [Is].EqualTo("Yes"))
        ' OK: the acknowledgement dialog shows the file's receipt numbers; the consolidated file is put in its
        ' box (Dialog2's OK, which OpenCorrection skips, fills it) and OK pressed, no CSI file is chosen, and
        ' the file is written and checked by the FVU stand-in.
        Dim cwd As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim seen = Dialogs.Answer(Sub() CType(Member(summary, "btnOK"), Object).PerformClick(), DialogResult.No,
                                  work:=Function(f As Form)
                                            If f.Name <> "FrmAcknowledgementNo" Then Return False
                                            f.Controls.Find("txtFilePath", True)(0).Text = IO.Path.Combine(IO.Path.GetTempPath(), tan & ".tds")
                                            ' Clicked after this tick, so that the watcher answers the dialogs it opens.
                                            f.BeginInvoke(New MethodInvoker(Sub() CType(Member(f, "Button1"), Object).PerformClick()))
                                            Return True
                                        End Function)
        Environment.CurrentDirectory = cwd
        Dim shown As Form = DefaultForm("FrmFileShow")
        Assert.That(shown.Visible, [Is].True, String.Join(" | ", seen))
        Assert.That(CType(Member(shown, "LblValidIndicator"), Control).Text, [Is].EqualTo("Valid File Generated"))
        ' Every batch header (here the corrected batch's) writes the deductor's state as the code that the program's own .tds import reads as TELANGANA.
        Dim lines = IO.File.ReadAllLines(CStr(Member(shown, "sCreatedtextfile")) & "\140CQ1.txt")
        Dim bhs = lines.Where(Function(l) l.Contains("^BH^")).Select(Function(l) l.Split("^"c)).ToList()
        Assert.That(bhs.Select(Function(bh) bh(5)), Has.Member(batch))
        For Each bh In bhs
            Assert.That(ClsDLDataManager.GetScalarValue("select Text from PickCode where PickCode = 4 and SysCode = " & New GenricClass.StateRevised().GetSysCode(bh(25))), [Is].EqualTo("TELANGANA"), String.Join("^", bh))
        Next
        ' C3's header writes 0 for the STD codes not stored (fields 28, 43); C9's challan counts the deductees written under it.
        Dim header = bhs.First(Function(bh) bh(5) = batch)
        If batch = "C3" Then Assert.That({header(28), header(43)}, [Is].EqualTo({"0", "0"}), String.Join("^", header))
        If batch = "C9" Then
            Dim cd As Integer = Array.FindIndex(lines, Array.IndexOf(lines, String.Join("^", header)), Function(l) l.Contains("^CD^"))
            Assert.That(lines(cd).Split("^"c)(4), [Is].EqualTo(lines.Skip(cd + 1).TakeWhile(Function(l) l.Contains("^DD^")).Count().ToString()), String.Join(" | ", lines))
        End If
        shown.Close()
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    ' Opens a correction step of frmRevisedM as its toggle button does; returns the messages shown.
    Private Function OpenStep(revised As Form, button As String) As List(Of String)
        Return Dialogs.Answer(Sub() CType(Member(revised, button), Object).ToggleState = Telerik.WinControls.Enumerations.ToggleState.On)
    End Function

    Private Function GridRows(formName As String, grid As String) As Integer
        Return CType(Member(DefaultForm(formName), grid), DataGridView).Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
    End Function

    <Test>
    Public Sub ChallanCorrectionListsTheStatementsChallans()
        Dim revised As Form = OpenCorrection("PNEC61611A", "CHALLAN CO")
        Assert.That(OpenStep(revised, "RadToggleButton2"), [Is].Empty)
        Assert.That(GridRows("frmChallaninfo", "DGChallan"), [Is].EqualTo(1))
        ' The challan loaded (Enter on the list), Modify, interest 10, Save; then C3 opens with no message (the
        ' C2 form's emptied date box is not checked as the form closes).
        Dim c2 As Form = DefaultForm("frmChallaninfo")
        c2.GetType().GetMethod("ModifyChallan", BF).Invoke(c2, Nothing)
        CType(Member(c2, "btnModify"), Object).PerformClick()
        CType(Member(c2, "txtInstrest"), Control).Text = "10"
        Assert.That(Dialogs.Answer(Sub() CType(Member(c2, "btnSave"), Object).PerformClick()).Count, [Is].EqualTo(1))
        Assert.That(OpenStep(revised, "RadToggleButton3"), [Is].Empty)
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    ' C4 on a 24Q (form 138) statement: its employees have no Annexure II in quarter 1, so the
    ' list says so; New opens the year's salary screen (modal), where an employee is picked by name and
    ' a salary saved ('A'); a salary listed is opened (double-click), corrected and updated.
    <Test>
    Public Sub SalaryAddedAndCorrectedInC4()
        Dim revised As Form = OpenCorrection("PNEC63631A", "SALARY CO", "24Q")
        ' The statement's employees are known by their Sr. No. as their employee codes, which the Annexure II import matches.
        Dim codes = ClsDLDataManager.ReturnDT("select d.DeducteeCode, d.EMPCODE from DeducteeMaster d inner join OrganizationMaster o on o.OrgId = d.OrgID where o.OrgName = 'SALARY CO'").Rows.Cast(Of DataRow).ToList
        Assert.That(codes.Select(Function(r) r(1).ToString).ToArray, [Is].EqualTo(codes.Select(Function(r) r(0).ToString).ToArray).And.Not.Empty)
        Assert.That(OpenStep(revised, "RadToggleButton4").Count, [Is].EqualTo(1))
        Dim list As Form = DefaultForm("ShowDeductee")
        Dim grid = CType(Member(list, "DgvEmpSalary"), Telerik.WinControls.UI.RadGridView)
        Dim shown As New List(Of String)
        ' The salary screen: the employee typed and picked (when new), the gross salary typed, Save/Update.
        Dim fill = Function(typedName As String, salary As String) Function(f As Form)
                                                                      If f.Name <> "FrmSalaryDetails2026Revised" Then Return False
                                                                      Dim c = Function(n As String) CObj(f.Controls.Find(n, True)(0))
                                                                      shown.Add(c("txtName").Text & "|" & c("Button1").Text)
                                                                      If typedName <> "" Then
                                                                          c("txtName").Text = typedName
                                                                          CType(c("lstviewDeductee"), ListView).Items(0).Selected = True
                                                                          f.GetType().GetMethod("Lstvalue", BF).Invoke(f, Nothing)
                                                                      End If
                                                                      c("TxtFld1a").Text = salary
                                                                      c("TxtFld388A").Text = "100" ' other tax at source (388A): 387 stays the employee's deducted tax
                                                                      f.BeginInvoke(New MethodInvoker(Sub()
                                                                                                          If typedName = "RAMESH" Then TypeRows(f)
                                                                                                          Dialogs.Answer(Sub() c("Button1").PerformClick())
                                                                                                      End Sub))
                                                                      Return True
                                                                  End Function
        Dialogs.Answer(Sub() CType(Member(list, "btnNew"), Object).PerformClick(), work:=fill("RAMESH", "600000"))
        Dialogs.Answer(Sub() CType(Member(list, "btnNew"), Object).PerformClick(), work:=fill("LATA", "400000"))
        Assert.That(grid.Rows.Count, [Is].EqualTo(2))
        grid.CurrentRow = grid.Rows.First(Function(r) CStr(r.Cells("Name").Value) = "LATA SINGH")
        Dialogs.Answer(Sub() GetType(DataGridView).GetMethod("OnCellDoubleClick", BF).Invoke(grid, {New DataGridViewCellEventArgs(0, grid.CurrentRow.Index)}), work:=fill("", "450000"))
        Assert.That(shown, [Is].EqualTo({"|Save", "|Save", "LATA SINGH|Update"}))
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = 'PNEC63631A'")
        Dim rows = ClsDLDataManager.getTable("select D.FirstName, S.fld1a, S.RecordFlag, S.fld16 from EmployeeSalaryDetailsRevised S join DeducteeMaster D on D.DeducteeID = S.Empid where S.Orgid = '" & org & "' order by D.FirstName", True, False)
        Assert.That(String.Join(" ", rows.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & CDbl(r(1)) & ":" & r(2) & ":" & CDbl(r(3)))), [Is].EqualTo("LATA SINGH:450000:A:500 RAMESH KUMAR:600000:A:1000"))
        ' Each salary added is numbered on from the corrections' highest RowNo, so the two differ.
        Assert.That(ClsDLDataManager.getTable("select distinct RowNo from EmployeeSalaryDetailsRevised where Orgid = '" & org & "'", True, False).Rows.Count, [Is].EqualTo(2))
        ' RAMESH's gratuity and allowance rows, each typed and left by Enter twice past its last cell (the second in the blank row), are saved alone.
        Dim typed = ClsDLDataManager.getTable("select AllDesc, [Section], AllAmt from GratuityAllowancesRevised where Orgid = '" & org & "' union all select AllDesc, [Section], AllAmt from EmployeeAllowancesRevised where Orgid = '" & org & "'", True, False)
        Assert.That(typed.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "/" & r(1) & "/" & CDbl(r(2))), [Is].EqualTo({"Gratuity under section 19(1)/[Table: Sl. No. 3,4,5,6]/150000", "Other special allowances under section 10(14)/Section 10(14)/20000"}))
        ' LATA's salary stored with a superannuation row (LIC FUND): reopened with Edit, it shows her salary, its panel the row, and Update keeps it.
        Dim lata As String = ClsDLDataManager.GetScalarValue("select S.Salaryid from EmployeeSalaryDetailsRevised S join DeducteeMaster D on D.DeducteeID = S.Empid where S.Orgid = '" & org & "' and D.FirstName = 'LATA SINGH'")
        ClsDLDataManager.executequery("insert into EmployeeSuperAnnuationAdditionalRevised (Orgid, SalaryID, RowID, Finyear, NameSuperannuationFund, Datefrom, DateTo, AmtPrincipalSuper, AvgRateTaxProceedingThreeYrs, AmtDeductionSuper, GrossTotIncome) values ('" & org & "', '" & lata & "', '" & Guid.NewGuid.ToString & "', 2026, 'LIC FUND', '01-Apr-2010', '31-Mar-2026', 50000, 10, 5000, 500000)", False)
        ' Her landlord and lender rows too: the HRA and housing-loan panels show them and Update keeps them.
        For Each t In {"EmployeeHRAWithLandLordPANRevised (Orgid, SalaryID, RowID, Finyear, LandLordName, LandLordPAN", "EmployeeHousePropertyLenderPANRevised (Orgid, SalaryID, RowID, Finyear, LenderName, LenderPAN"}
            ClsDLDataManager.executequery("insert into " & t & ") values ('" & org & "', '" & lata & "', '" & Guid.NewGuid.ToString & "', 2026, '" & If(t.Contains("LandLord"), "SHYAM LAL', 'ABCPL1234K')", "SBI HOME LOANS', 'AAACS1234B')"), False)
        Next
        Dim funds As New List(Of String)
        grid.CurrentRow = grid.Rows.First(Function(r) CStr(r.Cells("Name").Value) = "LATA SINGH")
        Dim seen = Dialogs.Answer(Sub() GetType(DataGridView).GetMethod("OnCellDoubleClick", BF).Invoke(grid, {New DataGridViewCellEventArgs(0, grid.CurrentRow.Index)}),
                       work:=Function(f As Form)
                                 If f.Name <> "FrmSalaryDetails2026Revised" Then Return False
                                 Dim c = Function(n As String) CObj(f.Controls.Find(n, True)(0))
                                 ' Clicked once the screen has loaded: its Load lets messages run midway (DoEvents in SetBackColorField).
                                 Dim ready As New Timer With {.Interval = 100}
                                 AddHandler ready.Tick, Sub()
                                                            If CBool(f.GetType().GetField("LoadType", BF).GetValue(f)) Then Return
                                                            ready.Dispose()
                                                            funds.Add(c("TxtFld1a").Text)
                                                            c("btnSuperAnnuation").PerformClick()
                                                            funds.AddRange(CType(c("DgvSuperannuation"), DataGridView).Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("NameSuperannuationFund").Value)))
                                                            c("btnSuperannuationSave").PerformClick()
                                                            ' A second landlord and lender typed in each panel's new-row line and ended with Enter: stored once, no blank row.
                                                            Dim panels = {({"btnHRADetails", "DgvLandLord", "LandLordName", "btnLandlordSave", "MOHAN DAS", "ABCPM1234L"}), ({"btnHousingLoan", "DgvLender", "LenderName", "btnLenderSave", "HDFC LTD", "AAACH1234C"})}
                                                            Dim panel As Action(Of Integer) = Nothing
                                                            panel = Sub(i)
                                                                        If i = panels.Length Then
                                                                            ' Her VI-A ("any other") row: A picks the 80CCD(2) section in the line, then a click on its Gross, 5000 typed, Enter.
                                                                            c("BtnOpenSectionOthers").PerformClick()
                                                                            Dim via = CType(c("DgvChapterVIAOthers"), DataGridView)
                                                                            TypeNewRow(via, "ColumnDescriptionOther", "A", Sub() TypeNewRow(via, "ColumnGrossAmtOther", "5000" & vbCr,
                                                                                Sub()
                                                                                    c("Button11").PerformClick()
                                                                                    Try
                                                                                        c("Button1").PerformClick()
                                                                                    Finally
                                                                                        If f.Visible Then f.Close() ' Update closes it; not after a failure either
                                                                                    End Try
                                                                                End Sub))
                                                                            Return
                                                                        End If
                                                                        Dim p = panels(i)
                                                                        c(p(0)).PerformClick()
                                                                        TypeNewRow(CType(c(p(1)), DataGridView), p(2), p(4) & vbTab & p(5) & vbCr,
                                                                                   Sub()
                                                                                       funds.AddRange(CType(c(p(1)), DataGridView).Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(p(2)).Value)))
                                                                                       c(p(3)).PerformClick()
                                                                                       panel(i + 1)
                                                                                   End Sub)
                                                                    End Sub
                                                            panel(0)
                                                        End Sub
                                 ready.Start()
                                 Return True
                             End Function)
        Dim stored = Function(sql As String) String.Join(",", ClsDLDataManager.getTable(sql & " where SalaryID = '" & lata & "' order by 1", True, False).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "/" & r(1)))
        Assert.That({String.Join(",", funds), ClsDLDataManager.GetScalarValue("select NameSuperannuationFund from EmployeeSuperAnnuationAdditionalRevised where SalaryID = '" & lata & "'"), stored("select LandLordName, LandLordPAN from EmployeeHRAWithLandLordPANRevised"), stored("select LenderName, LenderPAN from EmployeeHousePropertyLenderPANRevised"), stored("select Description, GrossAmt from EmployeeChapVIADetailsRevised")},
                    [Is].EqualTo({"450000,LIC FUND,SHYAM LAL,MOHAN DAS,SBI HOME LOANS,HDFC LTD", "LIC FUND", "MOHAN DAS/ABCPM1234L,SHYAM LAL/ABCPL1234K", "HDFC LTD/AAACH1234C,SBI HOME LOANS/AAACS1234B", "Any other including 80CCD(2) [Employer's cont. to NPS]/5000"}))
        ' The screen and one message (Update's): none from the panels' Save, nor from the VI-A line's section picked (DBNull).
        Assert.That(seen.Count, [Is].EqualTo(2), String.Join(" | ", seen.Skip(1)))
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    ' A row typed as the user does: a click on the new-row line's cell, then the keys (characters as WM_CHAR; Tab and Enter,
    ' written vbTab and vbCr, as WM_KEYDOWN), each posted to the focused control once the one before is handled by the
    ' form's message loop; then goes on when what those keys queued has run.
    Private Sub TypeNewRow(g As DataGridView, column As String, keys As String, [then] As Action)
        Dim xplat = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI"), msg = xplat.Assembly.GetType("System.Windows.Forms.Msg")
        Dim post = Sub(hwnd As IntPtr, m As Integer, w As Integer, l As Integer) xplat.GetMethod("PostMessage", BF, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing).Invoke(Nothing, {hwnd, [Enum].ToObject(msg, m), New IntPtr(w), New IntPtr(l)})
        Dim cell = g.GetCellDisplayRectangle(g.Columns(column).Index, g.NewRowIndex, False)
        Dim at = (cell.Top + cell.Height \ 2) << 16 Or (cell.Left + 5)
        post(g.Handle, &H201, 1, at) : post(g.Handle, &H202, 0, at)
        Dim nextKey As Action(Of Integer) = Nothing
        nextKey = Sub(k)
                      If k = keys.Length Then
                          Dim settle As Action(Of Integer) = Nothing
                          settle = Sub(n) If n = 0 Then [then]() Else g.BeginInvoke(Sub() settle(n - 1))
                          settle(5)
                          Return
                      End If
                      Dim focused = CType(xplat.GetMethod("GetFocus", BF).Invoke(Nothing, Nothing), IntPtr)
                      If keys(k) = vbTab OrElse keys(k) = vbCr Then post(focused, &H100, AscW(keys(k)), 0) Else post(focused, &H102, AscW(keys(k)), 0)
                      g.BeginInvoke(Sub() nextKey(k + 1))
                  End Sub
        g.BeginInvoke(Sub() nextKey(0))
    End Sub

    ' In the gratuity and allowance grids of the C4 salary screen, as the user does: the exemption picked in the
    ' new row, Tab to the amount, the amount typed, Enter twice past the last cell; then the panel's Save.
    Private Sub TypeRows(f As Form)
        Dim key = Sub(g As DataGridView, k As Keys)
                      GetType(DataGridView).GetMethod("ProcessDialogKey", BF).Invoke(g, New Object() {k})
                      Application.DoEvents()
                  End Sub
        Dim tab = Sub(g As DataGridView) key(g, Keys.Tab)
        For Each row In {({"btnOpenGratuity", "DGVGratuity", "Gratuity under section 19(1)", "150000", "btnSaveGrauity"}), ({"BtnOpenAllowances", "DGVAllowances", "Other special allowances under section 10(14)", "20000", "Button6"})}
            CType(f.Controls.Find(row(0), True)(0), Button).PerformClick()
            Dim g = CType(f.Controls.Find(row(1), True)(0), DataGridView)
            g.Focus()
            g.CurrentCell = g.Rows(g.NewRowIndex).Cells("ExemptSection")
            g.BeginEdit(True)
            CType(g.EditingControl, ComboBox).SelectedItem = row(2)
            tab(g) : tab(g) : tab(g)
            g.BeginEdit(True)
            g.EditingControl.Text = row(3)
            key(g, Keys.Enter) : key(g, Keys.Enter)
            Dialogs.Answer(Sub() CType(f.Controls.Find(row(4), True)(0), Button).PerformClick())
        Next
    End Sub

    <Test>
    Public Sub PanUpdateListsTheDeducteesPans()
        Dim revised As Form = OpenCorrection("PNEC65651A", "PAN CO")
        Assert.That(OpenStep(revised, "RadToggleButton5"), [Is].Empty)
        Assert.That(GridRows("frmPaninfo", "DGDeducteePan"), [Is].EqualTo(2))
        Assert.That(Dialogs.Answer(Sub() revised.Close()), [Is].Empty)
    End Sub

    ' Pension: the 26Q statement has no Annexure III, so the list says so; New opens the
    ' pension screen (modal), where RAM is typed, RAMESH KUMAR picked and a pension of 300000 saved.
    <Test>
    Public Sub PensionerAddedToTheCorrection()
        Dim revised As Form = OpenCorrection("PNEC64641A", "PENSION CO")
        Assert.That(OpenStep(revised, "RadToggleButton8").Count, [Is].EqualTo(1))
        Dim list As Form = DefaultForm("ShowPensioners")
        Assert.That(GridRows("ShowPensioners", "DgvEmpSalary"), [Is].EqualTo(0))
        Dim filled As Boolean = False
        Dim refused As List(Of String) = Nothing, typed As List(Of String) = Nothing
        Dim watcher As New Timer With {.Interval = 200}
        AddHandler watcher.Tick, Sub()
                                     Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x.Name = "FrmPensionDetails2021Revised")
                                     If f Is Nothing OrElse filled Then Return
                                     filled = True
                                     Dim c = Function(n As String) CObj(f.Controls.Find(n, True)(0))
                                     ' Saving before a pensioner is picked is refused (one message, nothing stored).
                                     refused = Dialogs.Answer(Sub() c("Button1").PerformClick(), work:=Function(x) x Is f)
                                     typed = Dialogs.Answer(Sub()
                                                                For Each ch As Char In "RAM"
                                                                    GetType(Control).GetMethod("OnKeyDown", BF).Invoke(c("txtName"), New Object() {New KeyEventArgs(CType(AscW(ch), Keys))})
                                                                    c("txtName").Text &= ch
                                                                Next
                                                            End Sub, work:=Function(x) x Is f)
                                     If CType(c("lstviewDeductee"), ListView).Items.Count = 0 Then f.Close() : Return
                                     CType(c("lstviewDeductee"), ListView).Items(0).Selected = True
                                     f.GetType().GetMethod("Lstvalue", BF).Invoke(f, Nothing)
                                     c("TxtFld1a").Text = "300000"
                                     ' Saved once this tick has returned; its message is answered, then the screen closed.
                                     f.BeginInvoke(New MethodInvoker(Sub()
                                                                         Dialogs.Answer(Sub() c("Button1").PerformClick())
                                                                         f.Close()
                                                                     End Sub))
                                 End Sub
        watcher.Start()
        CType(Member(list, "btnNew"), Object).PerformClick()
        watcher.Stop()
        Assert.That(typed, [Is].Empty)
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = 'PNEC64641A'")
        Dim ramesh As String = ClsDLDataManager.GetScalarValue("select DeducteeID from DeducteeMaster where OrgId = '" & org & "' and PAN = 'ABCPK1234F'")
        Assert.That(ClsDLDataManager.GetScalarValue("select fld1a from EmployeePensionDetailsRevised where Empid = '" & ramesh & "'"), [Is].EqualTo("300000"))
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from EmployeePensionDetailsRevised where Orgid = '" & org & "'"), [Is].EqualTo("1"))
        Assert.That(refused.Count, [Is].EqualTo(2))
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    ' Pension: a pensioner with no joining date (none is asked of a pensioner) picked on
    ' the pension screen gets the rest of their details filled in, the gender among them.
    <Test>
    Public Sub PensionerWithoutJoiningDateIsFilledWhenPicked()
        Dim revised As Form = OpenCorrection("PNEC64642A", "PENSION TWO")
        Assert.That(OpenStep(revised, "RadToggleButton8").Count, [Is].EqualTo(1))
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = 'PNEC64642A'")
        ClsDLDataManager.executequery("update DeducteeMaster set Gender = 1, DateofJoining = NULL where OrgId = '" & org & "' and PAN = 'ABCPK1234F'", False)
        Dim gender As Integer = -1
        Dim watcher As New Timer With {.Interval = 200}
        AddHandler watcher.Tick, Sub()
                                     Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x.Name = "FrmPensionDetails2021Revised")
                                     If f Is Nothing OrElse gender <> -1 Then Return
                                     gender = -2
                                     Dim c = Function(n As String) CObj(f.Controls.Find(n, True)(0))
                                     Try
                                         Dialogs.Answer(Sub()
                                                            For Each ch As Char In "RAM"
                                                                GetType(Control).GetMethod("OnKeyDown", BF).Invoke(c("txtName"), New Object() {New KeyEventArgs(CType(AscW(ch), Keys))})
                                                                c("txtName").Text &= ch
                                                            Next
                                                        End Sub, work:=Function(x) x Is f)
                                         CType(c("lstviewDeductee"), ListView).Items(0).Selected = True
                                         Dialogs.Answer(Sub() f.GetType().GetMethod("Lstvalue", BF).Invoke(f, Nothing), work:=Function(x) x Is f)
                                         gender = CType(c("CmbGender"), Telerik.WinControls.UI.RadDropDownList).SelectedIndex
                                     Finally
                                         f.BeginInvoke(New MethodInvoker(Sub() f.Close()))
                                     End Try
                                 End Sub
        watcher.Start()
        Dialogs.Answer(Sub() CType(Member(DefaultForm("ShowPensioners"), "btnNew"), Object).PerformClick(), work:=Function(x) x.Name = "FrmPensionDetails2021Revised")
        watcher.Stop()
        Assert.That(gender, [Is].EqualTo(1))
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    Private Function Grid(f As Form, name As String) As Telerik.WinControls.UI.RadGridView
        Return CType(Member(f, name), Telerik.WinControls.UI.RadGridView)
    End Function

    ' A date typed into a date box as the user does: a click on its day, then the keys.
    Private Sub TypeDate(p As Control, text As String)
        p.Refresh()
        GetType(Control).GetMethod("OnMouseDown", BF).Invoke(p, {New MouseEventArgs(MouseButtons.Left, 1, 6, p.Height \ 2, 0)})
        For Each ch As Char In text
            GetType(Control).GetMethod("OnKeyPress", BF).Invoke(p, {New KeyPressEventArgs(ch)})
        Next
    End Sub

    ' C3: bulk update picks the statement's challan and one deduction; that deduction is
    ' corrected (first refused: deposited differs from deducted) and a new one is added.
    <Test>
    Public Sub DeductionCorrectedAndAddedInC3()
        Dim revised As Form = OpenCorrection("PNEC62621A", "DEDUCTION CO")
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = 'PNEC62621A'")
        Dim rows = Function() String.Join(" ", ClsDLDataManager.getTable("select RecordFlag, PaymentAmount, TotalTaxDeposited from DeducteeTransactionsRevised where OrgId = '" & org & "' order by RecordFlag, PaymentAmount", True, False).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & r(1) & ":" & r(2)))
        ' The row is picked (as a click does), Enter enables Modify; 10000 paid (TDS 1000) becomes 8000 (TDS 800).
        Dim info As Form = FirstDeductionInModify(revised)
        Assert.That(Grid(info, "DGDeducteeC3").Rows.Count, [Is].EqualTo(1))
        Dim box = Function(n As String) CType(Member(info, n), Control)
        box("txtAmtpayment").Text = "8000" : box("txtTdsamt").Text = "800" : box("txtTotaltax").Text = "800" : box("txtTotaltaxDeposited").Text = "1000"
        Assert.That(Dialogs.Answer(Sub() CType(Member(info, "btnSave"), Object).PerformClick()).Count, [Is].EqualTo(1))
        Assert.That(rows(), [Is].EqualTo("O:5000:500 O:10000:1000"))
        box("txtTotaltaxDeposited").Text = "800"
        Dialogs.Answer(Sub() CType(Member(info, "btnSave"), Object).PerformClick())
        Assert.That(rows(), [Is].EqualTo("O:5000:500 U:8000:800"))
        ' A new deduction of 2000 for LATA SINGH against challan 1 under 393(1) 6(i).D(b) (TDS worked out at 2%, 40).
        Assert.That(Dialogs.Answer(Sub() CType(Member(info, "AddTranMenu"), Object).PerformClick()), [Is].Empty)
        Dim entry As Form = CType(Member(revised, "PnlMain"), Control).Controls.OfType(Of QUAMEFEN.frmOtherSectionCalculation2026Revised)().First()
        Dim c = Function(n As String) CObj(entry.Controls.Find(n, True)(0))
        ' A click on the section box opens "Select New Section"; a click on the row of code 1024 chooses it.
        Dialogs.Answer(Sub() GetType(Control).GetMethod("OnMouseDown", BF).Invoke(c("cmbOtherSectionCode26"), New Object() {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)}),
                       work:=Function(f As Form)
                                 If f.Name <> "popup" Then Return False
                                 Dim g = f.Controls.OfType(Of Telerik.WinControls.UI.RadGridView)().First()
                                 Dim row As Integer = g.Rows.First(Function(r) Convert.ToString(r.Cells("SecCode").Value) = "1024").Index
                                 f.BeginInvoke(New MethodInvoker(Sub() GetType(DataGridView).GetMethod("OnCellClick", BF).Invoke(g, New Object() {New DataGridViewCellEventArgs(1, row)})))
                                 Return True
                             End Function)
        Assert.That(c("cmbOtherSectionCode26").Text, [Is].EqualTo("393(1)-6(i).D(b)"))
        Dialogs.Answer(Sub()
                           c("CboDeDeducteeName").DroppedDown = True
                           c("CboDeDeducteeName").SelectedIndex = 1
                           c("CboDeDeducteeName").DroppedDown = False
                           c("cmbChlnSerial").SelectedIndex = 1
                           c("TxtPaymentAmt").Text = "2000"
                       End Sub)
        Assert.That(c("CboDeducteePAN").Text, [Is].EqualTo("ABCPL5678G"))
        ' The name's caption ends before its box.
        Assert.That(c("Lbl14").Right, [Is].LessThanOrEqualTo(c("CboDeDeducteeName").Left))
        Dim shown = Function(x As Control) entry.RectangleToClient(x.RectangleToScreen(x.ClientRectangle))
        ' No shown caption lies over a shown box (on the form, the challan group, the amount panel, GroupBox4); the rate group's
        ' headers lie on it; the Challan No. and its box within the screen's width; the section box holds its longest code.
        Dim covered = Function(p As Control) p.Controls.Cast(Of Control)().Where(Function(l) l.Visible AndAlso TypeOf l Is Telerik.WinControls.UI.RadLabel).SelectMany(Function(l) p.Controls.Cast(Of Control)().Where(Function(b) b.Visible AndAlso (TypeOf b Is Telerik.WinControls.UI.RadTextBox OrElse TypeOf b Is Telerik.WinControls.UI.RadDropDownList OrElse TypeOf b Is DateTimePicker) AndAlso b.Bounds.IntersectsWith(l.Bounds)).Select(Function(b) l.Name & "/" & b.Name))
        Assert.That({"GroupBox2", "Panel3", "GroupBox4"}.SelectMany(Function(n) covered(c(n))).Concat(covered(entry)), [Is].Empty)
        Dim group As Control = c("grpOtherRateTaxDeduction"), section As Control = c("cmbOtherSectionCode26")
        Assert.That({"Lbl17", "Lbl20", "Lbl23", "Lbl26"}.Where(Function(n) Not shown(group).Contains(shown(c(n)))), [Is].Empty)
        Assert.That({entry.HorizontalScroll.Visible, {"Label36", "txtChallan"}.All(Function(n) shown(c(n)).Left >= 0), TextRenderer.MeasureText("393(1)-6(iii).D(b)", section.Font).Width + 20 <= section.Width}, [Is].EqualTo({False, True, True}))
        ' The payment date is picked beside its caption, inside the workspace and clear of the description box.
        Dim picker As Control = c("DateTimePicker1"), caption As Control = c("Lbl3"), desc As Control = c("txtOtherDescPayment")
        Assert.That({picker.Parent Is caption.Parent, entry.ClientRectangle.Contains(shown(picker)) AndAlso picker.Parent.ClientRectangle.Contains(picker.Bounds), shown(caption).IntersectsWith(shown(desc)), shown(picker).Left >= shown(caption).Right}, [Is].EqualTo({True, True, False, True}))
        ' Its calendar first: each click on the next-month arrow moves one month, a month past the quarter (July) is not taken.
        Dim cal = CType(GetType(DateTimePicker).GetField("month_calendar", BF).GetValue(picker), MonthCalendar)
        Dim click = Sub(target As Control, pt As Point)
                        GetType(Control).GetMethod("OnMouseDown", BF).Invoke(target, {New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0)})
                        GetType(Control).GetMethod("OnMouseUp", BF).Invoke(target, {New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0)})
                    End Sub
        click(picker, New Point(picker.Width - 8, picker.Height \ 2))
        Dim arrow = (From y In Enumerable.Range(0, 40) From x In Enumerable.Range(0, cal.Width) Select New Point(x, y)).First(Function(pt) cal.HitTest(pt).HitArea = MonthCalendar.HitArea.NextMonthButton)
        Dim months As New List(Of Integer)
        For i = 1 To 3
            Dialogs.Answer(Sub() click(cal, arrow))
            months.Add(CType(picker, DateTimePicker).Value.Month)
        Next
        Assert.That(months, [Is].EqualTo({5, 6, 6}))
        click(picker, New Point(picker.Width - 8, picker.Height \ 2))
        ' A date typed past the quarter (July) is not taken: the day typed stays, the month keeps June.
        Dialogs.Answer(Sub() TypeDate(picker, "15/07/2026"))
        Assert.That(CType(picker, DateTimePicker).Value.Date, [Is].EqualTo(New Date(2026, 6, 15)))
        ' One digit past the quarter (7) typed in the month part, then a click on the amount box: the month is not taken.
        Dim parts = CType(GetType(DateTimePicker).GetField("part_data", BF).GetValue(picker), Array)
        Dim monthAt = CType(parts.GetValue(2).GetType().GetField("drawing_rectangle", BF).GetValue(parts.GetValue(2)), RectangleF)
        Dim pending = Dialogs.Answer(Sub()
                                         picker.Focus()
                                         GetType(Control).GetMethod("OnMouseDown", BF).Invoke(picker, {New MouseEventArgs(MouseButtons.Left, 1, CInt(monthAt.X + 3), picker.Height \ 2, 0)})
                                         GetType(Control).GetMethod("OnKeyPress", BF).Invoke(picker, {New KeyPressEventArgs("7"c)})
                                         CType(c("TxtPaymentAmt"), Control).Focus()
                                     End Sub)
        Assert.That({CType(picker, DateTimePicker).Value.Date, pending.Count}, [Is].EqualTo({New Date(2026, 6, 15), 0}), String.Join(" | ", pending))
        Dialogs.Answer(Sub() TypeDate(picker, "20/06/2026"))
        ' N. Date of deduction shows the short date; the rate headers, painted white by the code, lie on the regular screen's band.
        Assert.That({CType(c("DateTimePicker2"), DateTimePicker).Format.ToString(), CType(c("Lbl17"), Control).Parent.BackColor.ToArgb().ToString()}, [Is].EqualTo({"Short", Color.FromArgb(214, 188, 188).ToArgb().ToString()}))
        ' Tab runs through the deductee's boxes to the section list the code keeps behind the shown box; ten wheel notches there
        ' (to the focused control, as Mono sends them) with the pointer on the form's blank right side leave the section shown.
        Dim focused = Function() As Control
                          Dim f As Control = entry
                          Do While TypeOf f Is ContainerControl AndAlso CType(f, ContainerControl).ActiveControl IsNot Nothing
                              f = CType(f, ContainerControl).ActiveControl
                          Loop
                          Return f
                      End Function
        Dialogs.Answer(Sub()
                           For i = 1 To 15
                               If focused() Is c("cmbOtherSectionCode") Then Exit For
                               GetType(Control).GetMethod("ProcessDialogKey", BF).Invoke(focused(), {Keys.Tab})
                           Next
                       End Sub)
        Assert.That(focused(), [Is].SameAs(c("cmbOtherSectionCode")))
        Cursor.Position = entry.PointToScreen(New Point(entry.ClientSize.Width - 40, entry.ClientSize.Height \ 2))
        Dialogs.Answer(Sub()
                           For i = 1 To 10
                               GetType(Control).GetMethod("WndProc", BF).Invoke(focused(), {Message.Create(focused().Handle, &H20A, New IntPtr(-120 * 65536), IntPtr.Zero)})
                           Next
                       End Sub)
        Assert.That(c("cmbOtherSectionCode26").Text, [Is].EqualTo("393(1)-6(i).D(b)"))
        Dialogs.Answer(Sub() entry.GetType().GetField("_tlsBtnSaveClose", BF).GetValue(entry).PerformClick())
        Assert.That(rows(), [Is].EqualTo("A:2000:40 O:5000:500 U:8000:800"))
        Assert.That(ClsDLDataManager.GetScalarValue("select SectionCode from DeducteeTransactionsRevised where OrgId = '" & org & "' and RecordFlag = 'A'"), [Is].EqualTo("1024"))
        Assert.That(ClsDLDataManager.GetScalarValue("select DateAmountPaid from DeducteeTransactionsRevised where OrgId = '" & org & "' and RecordFlag = 'A'"), [Does].StartWith("20/06/2026"))
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    ' C3: Deductee Details' Bulk Update with the first challan ticked, on its deductions page; info: Deductee Details.
    Private Function BulkUpdateOnFirstChallan(revised As Form, ByRef info As Form) As Form
        Assert.That(OpenStep(revised, "RadToggleButton3"), [Is].Empty)
        Dim details As Form = DefaultForm("frmDeducteeinfo")
        info = details
        Dialogs.Answer(Sub() CType(Member(details, "btnBulkUpdate"), Object).PerformClick())
        Dim bulk As Form = CType(Member(revised, "PnlMain"), Control).Controls.OfType(Of Form)().First(Function(f) f.Name = "FrmBulkUpdate")
        Grid(bulk, "DgvChSelect").Rows(0).Cells(0).Value = True
        CType(Member(bulk, "TbConMain"), Telerik.WinControls.UI.RadPageView).SelectedPage = CType(Member(bulk, "TbpTransaction"), Telerik.WinControls.UI.RadPageViewPage)
        Return bulk
    End Function

    ' C3: there the first deduction is ticked and picked as a click does; Enter enables Modify, which opens it.
    Private Function FirstDeductionInModify(revised As Form) As Form
        Dim info As Form = Nothing
        Dim bulk As Form = BulkUpdateOnFirstChallan(revised, info)
        Grid(bulk, "DgvBulk").Rows(0).Cells(0).Value = True
        Assert.That(Dialogs.Answer(Sub() CType(Member(bulk, "btnClose"), Object).PerformClick()), [Is].Empty)
        Dim deductions = Grid(info, "DGDeducteeC3")
        deductions.CurrentRow = deductions.Rows(0)
        info.GetType().GetMethod("SelectDeducteeDoubleClick", BF).Invoke(info, Nothing)
        GetType(Control).GetMethod("OnKeyDown", BF).Invoke(deductions, New Object() {New KeyEventArgs(Keys.Enter)})
        CType(Member(info, "btnModify"), Object).PerformClick()
        Return info
    End Function

    ' C3: a cash withdrawal in excess of Rs. 1 crore larger than the amount paid (26Q from 2019) is refused
    ' on Save, and the deduction stays as it was.
    <Test>
    Public Sub CashWithdrawalAboveTheAmountPaidIsNotSaved()
        Dim revised As Form = OpenCorrection("PNEC62623A", "CASH CO")
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = 'PNEC62623A'")
        Dim rows = Function() String.Join(" ", ClsDLDataManager.getTable("select RecordFlag, PaymentAmount, AmtPaidExeedOneCrore from DeducteeTransactionsRevised where OrgId = '" & org & "' order by PaymentAmount", True, False).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & r(1) & ":" & r(2)))
        Dim before As String = rows()
        Dim info As Form = FirstDeductionInModify(revised)
        CType(Member(info, "txtAmtpaymentA"), Control).Text = "20000"
        Dim said = Dialogs.Answer(Sub() CType(Member(info, "btnSave"), Object).PerformClick())
        Assert.That(said.Count, [Is].EqualTo(1), String.Join(" | ", said))
        Assert.That(rows(), [Is].EqualTo(before))
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    ' C3: a deduction whose deductee name alone is corrected keeps its amounts unflagged (DTAmtFlag not "TU").
    <Test>
    Public Sub NameCorrectionLeavesTheAmountsUnflagged()
        Dim revised As Form = OpenCorrection("PNEC62624A", "NAME ONLY CO")
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = 'PNEC62624A'")
        Dim info As Form = FirstDeductionInModify(revised)
        CType(Member(info, "txtDeducteeName"), Control).Text = "RAMESH KUMAR SHARMA"
        Dialogs.Answer(Sub() CType(Member(info, "btnSave"), Object).PerformClick())
        Assert.That(ClsDLDataManager.GetScalarValue("select RecordFlag + ':' + isnull(DTAmtFlag, '') from DeducteeTransactionsRevised where OrgId = '" & org & "' and PaymentAmount = 10000"), [Is].EqualTo("U:"))
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    ' C3: bulk update's search by date of payment (30/04/2026, day first) finds the challan's two deductions.
    <Test>
    Public Sub BulkUpdateFindsDeductionsByDateOfPayment()
        Dim revised As Form = OpenCorrection("PNEC62622A", "DATE SEARCH CO")
        Dim bulk As Form = BulkUpdateOnFirstChallan(revised, Nothing)
        CType(Member(bulk, "CboSearchType"), Telerik.WinControls.UI.RadDropDownList).SelectedIndex = 5
        CType(Member(bulk, "txtSearch"), Control).Text = "30/04/2026"
        Assert.That(Dialogs.Answer(Sub() CType(Member(bulk, "btnGo"), Object).PerformClick()), [Is].Empty)
        Assert.That(Grid(bulk, "DgvBulk").Rows.Count, [Is].EqualTo(2))
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    ' C3: Cancel on the deduction entry (opened with Add Transaction from the picked challan) closes it and
    ' saves nothing.
    <Test>
    Public Sub CancelClosesTheNewDeductionUnsaved()
        Dim revised As Form = OpenCorrection("PNEC62625A", "CANCEL CO")
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = 'PNEC62625A'")
        Dim rows = Function() ClsDLDataManager.GetScalarValue("select count(*) from DeducteeTransactionsRevised where OrgId = '" & org & "'")
        Dim info As Form = FirstDeductionInModify(revised)
        Assert.That(Dialogs.Answer(Sub() CType(Member(info, "AddTranMenu"), Object).PerformClick()), [Is].Empty)
        Dim entry As Form = CType(Member(revised, "PnlMain"), Control).Controls.OfType(Of QUAMEFEN.frmOtherSectionCalculation2026Revised)().First()
        Dim said = Dialogs.Answer(Sub() entry.GetType().GetField("_tlsBtnOtherCalcCancel", BF).GetValue(entry).PerformClick())
        Assert.That({entry.IsDisposed OrElse Not entry.Visible, CType(Member(revised, "PnlMain"), Control).Controls.OfType(Of QUAMEFEN.frmOtherSectionCalculation2026Revised)().Any(Function(x) x.Visible)}, [Is].EqualTo({True, False}), String.Join(" | ", said))
        Assert.That(rows(), [Is].EqualTo("2"))
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    ' C3: Validate on the transaction import screen (2024 26Q) lists reason C given with a real PAN, and a challan
    ' serial that has no saved challan (the row is not matched against itself, nor its total against another challan's).
    <Test>
    Public Sub ImportValidateListsReasonCWithAPanAndAnUnknownChallanSerial()
        Dim org As String = Guid.NewGuid.ToString, challan As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'VALIDATE CO', 0)", False)
        ClsDLDataManager.executequery("insert into HeadEntryTaxDepositRevised (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, TotalAmount) values ('" & org & "', '" & challan & "', 2024, 2, '26Q', 1, 5000)", False)
        ClsDLDataManager.executequery("insert into ChallanSerialRevised (ChallnID, SerialNumber) values ('" & challan & "', 1)", False)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        SetGlobal("gCurrentFinyear", 2024) : SetGlobal("gCurrentQuarter", 1) : SetGlobal("gCurrentFormCode", "26Q") : ClsDLDataManager.gCurrentFinyear = 2024
        Dim sheet As New DataTable("DeducteeTransactionsRevised")
        For Each c In {"ChallanSerial", "Deductee Name", "PAN", "DeducteeCode", "SectionCode", "PaymentAmount", "AmtPaidExeedOneCrore", "DateTaxDeducted", "DateAmountPaid", "TDSAmtUser", "SurchargeAmtUser", "ECAmtUser", "SHECAmtUser", "TotalAmtUser", "TotalTaxDeductedorCollected", "ReasonForNonDeduction", "TotalValueofPurchase", "CertificateNo", "RecordFlag"}
            sheet.Columns.Add(c)
        Next
        For Each r In {({"1", "C"}), ({"7", ""})}
            sheet.Rows.Add(r(0), "RAVI KUMAR", "ABCPK1234F", "", "94C", "10000", "0", "10/05/2024", "10/05/2024", "100", "0", "0", "0", "100", "100", r(1), "0", "", "A")
        Next
        sheet.AcceptChanges()
        Dim ds As New DataSet
        ds.Tables.Add(sheet)
        ds.Tables.Add(ClsDLDataManager.getTable("select SerialNumber from ChallanSerialRevised where ChallnID = '" & challan & "'", True, False))
        Dim import As New QUAMEFEN.FrmImportExcelRevised With {.DSOrg = ds, .sImpType = "TRANSACTION"}
        Dialogs.Answer(Sub() import.Show())
        Dim said = Dialogs.Answer(Sub() CType(Member(import, "btnValidate"), Object).PerformClick())
        Dim errors = Grid(import, "dgvErrorList").Rows.Cast(Of Telerik.WinControls.UI.GridViewRowInfo)().Select(Function(e) Convert.ToString(e.Cells(1).Value) & ": " & Convert.ToString(e.Cells(4).Value)).ToList()
        Assert.That(errors, [Does].Contain("1: Invalid selection Option C should only be selected when Tax is deducted at higher rate due to non availabilty of PAN").And.Contain("2: Challan Serial Number mismatch from data"), String.Join(" | ", errors.Concat(said)))
        import.Dispose()
    End Sub

    ' C3: Import Transactions of a 2024 27Q: a sheet with one deduction of 10000 (TDS 1000) against challan 1 for each
    ' payee named, all on file; the grid row at removeRow (if any) is deleted before Validate. Gives the names saved.
    Private Function ImportDeductions27Q(names As String(), removeRow As Integer, ByRef told As List(Of String)) As List(Of String)
        Dim org As String = Guid.NewGuid.ToString, challan As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'REMIT CO', 0)", False)
        ClsDLDataManager.executequery("insert into HeadEntryTaxDepositRevised (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, TotalAmount) values ('" & org & "', '" & challan & "', 2024, 2, '27Q', 1, 50000)", False)
        ClsDLDataManager.executequery("insert into ChallanSerialRevised (ChallnID, SerialNumber) values ('" & challan & "', 1)", False)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        SetGlobal("gCurrentFinyear", 2024) : SetGlobal("gCurrentQuarter", 1) : SetGlobal("gCurrentFormCode", "27Q") : ClsDLDataManager.gCurrentFinyear = 2024
        Dim sheet As New DataTable("DeducteeTransactionsRevised")
        For Each c In {"ChallanSerial", "Deductee Name", "PAN", "DeducteeCode", "SectionCode", "PaymentAmount", "AmtPaidExeedOneCrore", "AmtPaidExeedTwentyLakh", "DateTaxDeducted", "DateAmountPaid", "TDSAmtUser", "SurchargeAmtUser", "ECAmtUser", "SHECAmtUser", "TotalAmtUser", "TotalTaxDeductedorCollected", "ReasonForNonDeduction", "TotalValueofPurchase", "CertificateNo", "TDSDTAARate", "Natureofremittance", "UNIACKNO", "CountryMade", "RecordFlag", "DDNameT", "PanNoRv", "DDTypeT"}
            sheet.Columns.Add(c)
        Next
        For i = 0 To names.Length - 1
            Dim pan As String = "ABCPO" & (1234 + i) & "F"
            ClsDLDataManager.executequery("insert into DeducteeMaster (OrgID, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & Guid.NewGuid.ToString & "', " & (i + 1) & ", '" & names(i).Replace("'", "''") & "', '" & pan & "', 1)", False)
            sheet.Rows.Add("1", names(i), pan, (i + 1).ToString, "195", "10000", "0", "0", "10/05/2024", "10/05/2024", "1000", "0", "0", "0", "1000", "1000", "", "0", "", "", "16", "", "9999", "A", "", "", "")
        Next
        sheet.AcceptChanges()
        Dim ds As New DataSet
        ds.Tables.Add(sheet)
        Dim import As New QUAMEFEN.FrmImportExcelRevised With {.DSOrg = ds, .sImpType = "TRANSACTION"}
        Dialogs.Answer(Sub() import.Show())
        If removeRow >= 0 Then Grid(import, "dgv").Rows(removeRow).Delete()
        told = Dialogs.Answer(Sub() CType(Member(import, "btnValidate"), Object).PerformClick())
        If Not import.IsDisposed Then import.Dispose()
        Return ClsDLDataManager.getTable("select DDNameT from DeducteeTransactionsRevised where OrgId = '" & org & "'", True, False).Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(0))).ToList()
    End Function

    ' C3: a 27Q deduction imported for a payee whose name holds an apostrophe is saved with that name.
    <Test>
    Public Sub ImportedDeductionOfAPayeeNamedOBrienIsSaved()
        Dim told As List(Of String) = Nothing
        Dim saved = ImportDeductions27Q({"O'BRIEN"}, -1, told)
        Assert.That(saved, [Is].EqualTo({"O'BRIEN"}), String.Join(" | ", told))
    End Sub

    ' C3: a row deleted from the import grid before Validate is left out, and the others are saved.
    <Test>
    Public Sub ImportSavesTheRowsLeftAfterOneIsDeletedFromTheGrid()
        Dim told As List(Of String) = Nothing
        Dim saved = ImportDeductions27Q({"RAVI KUMAR", "ANIL SHAH"}, 1, told)
        Assert.That(saved, [Is].EqualTo({"RAVI KUMAR"}), String.Join(" | ", told))
    End Sub

    ' C3: Add Transaction in Deductee Details opens the 2026 row editor, where the section of code secCode is
    ' chosen in "Select New Section", then LATA SINGH, challan 1 and the amount paid, as the user does.
    Private Function NewDeductionInC3(revised As Form, secCode As String, amount As String) As Form
        Dim info As Form = FirstDeductionInModify(revised)
        Assert.That(Dialogs.Answer(Sub() CType(Member(info, "AddTranMenu"), Object).PerformClick()), [Is].Empty)
        Dim entry As Form = CType(Member(revised, "PnlMain"), Control).Controls.OfType(Of QUAMEFEN.frmOtherSectionCalculation2026Revised)().First()
        Dim c = Function(n As String) CObj(entry.Controls.Find(n, True)(0))
        Dialogs.Answer(Sub() GetType(Control).GetMethod("OnMouseDown", BF).Invoke(c("cmbOtherSectionCode26"), New Object() {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)}),
                       work:=Function(f As Form)
                                 If f.Name <> "popup" Then Return False
                                 Dim g = f.Controls.OfType(Of Telerik.WinControls.UI.RadGridView)().First()
                                 Dim row As Integer = g.Rows.First(Function(r) Convert.ToString(r.Cells("SecCode").Value) = secCode).Index
                                 f.BeginInvoke(New MethodInvoker(Sub() GetType(DataGridView).GetMethod("OnCellClick", BF).Invoke(g, New Object() {New DataGridViewCellEventArgs(1, row)})))
                                 Return True
                             End Function)
        Dialogs.Answer(Sub()
                           c("CboDeDeducteeName").DroppedDown = True
                           c("CboDeDeducteeName").SelectedIndex = 1
                           c("CboDeDeducteeName").DroppedDown = False
                           c("cmbChlnSerial").SelectedIndex = 1
                           c("TxtPaymentAmt").Text = amount
                       End Sub)
        Return entry
    End Function

    ' C3: a user TDS rate of 100 typed on a new deduction is taken: the total rate and the TDS follow it.
    <Test>
    Public Sub UserRateOf100IsTaken()
        Dim revised As Form = OpenCorrection("PNGD92621A", "FULL RATE CO")
        Dim entry As Form = NewDeductionInC3(revised, "1024", "2000")
        Dim c = Function(n As String) CObj(entry.Controls.Find(n, True)(0))
        Dialogs.Answer(Sub() c("txtOtherRateTDSOth").Text = "100")
        Assert.That({c("txtOtherRateTotalOth").Text, Val(c("TxtTDSPres").Text).ToString()}, [Is].EqualTo({"100.0000", "2000"}))
        Dialogs.Answer(Sub() revised.Close())
    End Sub

    ' C3: remark Q (no deduction, payee under section 194A(3)) chosen on a 26Q deduction of 393(1) 5(ii).D(a)
    ' (interest, code 1020) is kept without a message and saved with it.
    <Test>
    Public Sub RemarkQIsKeptForInterestUnderSection194A()
        Dim revised As Form = OpenCorrection("PNGD92622A", "REMARK Q CO")
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from TDSRevisedDataFile where TanNo = 'PNGD92622A'")
        Dim entry As Form = NewDeductionInC3(revised, "1020", "3000")
        Dim c = Function(n As String) CObj(entry.Controls.Find(n, True)(0))
        Dim remarks = CType(c("CmbRemarks"), Telerik.WinControls.UI.RadDropDownList)
        Dim said = Dialogs.Answer(Sub() remarks.SelectedIndex = Enumerable.Range(0, remarks.Items.Count).First(Function(i) remarks.Items(i).Text = "Q"))
        Assert.That({remarks.Text, String.Join(" | ", said)}, [Is].EqualTo({"Q", ""}))
        ' Nothing is deducted (the challan has no balance left): the user rate is set to 0.
        Dialogs.Answer(Sub() c("txtOtherRateTDSOth").Text = "0")
        Dim saved = Dialogs.Answer(Sub() entry.GetType().GetField("_tlsBtnSaveClose", BF).GetValue(entry).PerformClick())
        Assert.That(ClsDLDataManager.GetScalarValue("select SectionCode + ':' + ReasonforNonDeduction from DeducteeTransactionsRevised where OrgId = '" & org & "' and RecordFlag = 'A'"), [Is].EqualTo("1020:Q"), String.Join(" | ", saved))
        Dialogs.Answer(Sub() revised.Close())
    End Sub
End Class
