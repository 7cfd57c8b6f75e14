Imports NUnit.Framework
Imports DataAccessLayer

' Salary (Annexure II) and its detailed computation, through the program's own screens
' and the ClsSalaryCalculation / ClsClient*Details2021 classes they run.
<TestFixture>
Public Class SalaryScreenTests
    Private Const BF As Reflection.BindingFlags = Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic
    Private Shared ReadOnly Program As Reflection.Assembly = GetType(QUAMEFEN.FrmSalaryDetails2026).Assembly
    ''' <summary>The program's My.Settings.</summary>
    Private Shared ReadOnly Settings As Configuration.ApplicationSettingsBase = CType(Program.GetType("QUAMEFEN.My.MySettings").GetProperty("Default", BF).GetValue(Nothing), Configuration.ApplicationSettingsBase)


    ''' <summary>A new organisation with one employee of the year 2026; the program's settings point at both.</summary>
    Private Function NewEmployee(ByVal name As String, ByVal pan As String) As String
        Dim org As String = Guid.NewGuid.ToString, emp As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', '" & name & " LTD', 0)", False)
        ClsDLDataManager.executequery("insert into DeducteeMaster (DeducteeID, OrgID, DeducteeCode, FirstName, PAN, DeducteeType, Gender, RecState, IsDeducteeResident, DateofBirth, DateOfJoining) values ('" & emp & "', '" & org & "', 1, '" & name & "', '" & pan & "', 2, 0, 1, 1, '1985-06-01', '2020-04-01')", False)
        Settings("gCurrentOrgID") = org
        Settings("G_DeducteeID") = ""
        Program.GetType("QUAMEFEN.modCommon").GetField("gCurrentFinyear", BF).SetValue(Nothing, 2026)
        ClsDLDataManager.gCurrentFinyear = 2026 ' as FrmMDI sets it with the year
        ' Salary is entered in the 24Q workspace, where the search lists employees (deductee type 2).
        Program.GetType("QUAMEFEN.modCommon").GetField("gCurrentFormCode", BF).SetValue(Nothing, "24Q")
        Return emp
    End Function

    ''' <summary>A salary of the new employee held with as many allowance rows as asked (none; a 10(14) row of 20000; a 10(10A) row of 5000; a 10(10AA) row of 4000; and a section 10 row of 1000), opened by Edit from the Annexure II list of the 24Q workspace, its allowance panel shown.</summary>
    Private Function OpenHeldAllowance(ByVal name As String, ByVal pan As String, Optional ByVal held As Integer = 1) As (SalaryId As String, Workspace As Form, Salary As Form, Grid As DataGridView)
        Dim emp As String = NewEmployee(name, pan)
        Dim salaryId As String = Guid.NewGuid.ToString, org As String = CStr(Settings("gCurrentOrgID"))
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a, fld1b, fld1c, fld2, fld337A, fld6, fld8, fld11, IsStandardDeduction, regime115BAC) values ('" & salaryId & "', '" & org & "', '" & emp & "', 2026, 600000, 0, 0, 20000, 0, 0, 0, 0, 1, 'Y')", False)
        Dim kinds = {("Other special allowances under section 10(14)", "Section 10(14)", 20000), ("Commuted value of pension under section 10(10A)", "Section 10(10A)", 5000), ("Cash equivalent of leave salary encashment under section 10(10AA)", "Section 10(10AA)", 4000), ("Amount of any other exemption under section 10", "Section 10", 1000)}
        For Each k In kinds.Take(held)
            ClsDLDataManager.executequery("insert into EmployeeAllowances (Orgid, Salaryid, Rowid, FinYear, ExemptSection, Section, AllDesc, AllAmt) values ('" & org & "', '" & salaryId & "', '" & Guid.NewGuid.ToString & "', 2026, '" & k.Item1 & "', '" & k.Item2 & "', '" & k.Item1 & "', " & k.Item3 & ")", False)
        Next
        Dim opened = EditHeldSalary()
        CType(opened.Salary.Controls.Find("BtnOpenAllowances", True)(0), Button).PerformClick()
        Return (salaryId, opened.Workspace, opened.Salary, CType(opened.Salary.Controls.Find("DGVAllowances", True)(0), DataGridView))
    End Function

    ''' <summary>The salary held, opened by Edit from the Annexure II list of the 24Q workspace.</summary>
    Private Function EditHeldSalary() As (Workspace As Form, Salary As Form)
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        Dim defaultForm = Function(formName As String) CType(forms.GetType().GetProperty(formName, BF).GetValue(forms), Form)
        Dim workspace As Form = defaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        Dim tree = CType(workspace.Controls.Find("RadTreeView5", True)(0), Telerik.WinControls.UI.RadTreeView)
        Dim node = CType(CType(tree, TreeView).Nodes.Find("NodeAnnII", True)(0), Telerik.WinControls.UI.RadTreeNode)
        Dialogs.Answer(Sub() workspace.GetType().GetMethod("RadTreeView5_NodeMouseClick", BF).Invoke(workspace, {tree, New Telerik.WinControls.UI.RadTreeViewEventArgs(node, TreeViewAction.ByMouse)}))
        Dim list As Form = defaultForm("FrmEditSalary")
        Dialogs.Answer(Sub() CType(list.GetType().GetField("_TlsEditChln", BF).GetValue(list), Telerik.WinControls.UI.CommandBarButton).PerformClick())
        Return (workspace, defaultForm("FrmSalaryDetails2026"))
    End Function

    ''' <summary>Posts a message to the control's window (as the user's mouse and keys reach it), and lets it run, the messages shown gathered in said.</summary>
    Private Shared Function PostTo(ByVal target As Control, ByVal said As List(Of String)) As (Send As Action(Of Integer, Integer, Integer), Settle As Action)
        Dim xplat = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI"), msg = xplat.Assembly.GetType("System.Windows.Forms.Msg")
        Dim post = xplat.GetMethod("PostMessage", BF, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        Return (Sub(m As Integer, w As Integer, l As Integer) post.Invoke(Nothing, {target.Handle, [Enum].ToObject(msg, m), New IntPtr(w), New IntPtr(l)}),
                Sub() said.AddRange(Dialogs.Answer(Sub()
                                                       For i = 1 To 10
                                                           Threading.Thread.Sleep(20) : Application.DoEvents()
                                                       Next
                                                   End Sub)))
    End Function

    ''' <summary>Picks the first employee that the salary screen's search (FrmSearchDeductee) lists.</summary>
    Private Shared Function TextsOf(ByVal c As Control) As String
        Return c.Text & " " & String.Join(" ", c.Controls.Cast(Of Control).Select(Function(x) TextsOf(x)))
    End Function

    Private Shared Sub PickFirstEmployee(ByVal openSearch As Action)
        Dim watcher As New Timer With {.Interval = 100}, ticks As Integer = 0
        AddHandler watcher.Tick,
            Sub()
                ticks += 1
                For Each s As QUAMEFEN.FrmSearchDeductee In Application.OpenForms.OfType(Of QUAMEFEN.FrmSearchDeductee)().ToList()
                    Dim grid = CType(s.Controls.Find("Dgv_Deductee", True)(0), Telerik.WinControls.UI.RadGridView)
                    If grid.Rows.Count > 0 Then
                        watcher.Stop()
                        grid.Rows(0).IsCurrent = True : grid.Rows(0).IsSelected = True
                        CType(s.Controls.Find("CommandBarStripElement1", True)(0), ToolStrip).Items("ToolStripButton2").PerformClick()
                    ElseIf ticks > 300 Then
                        s.Close()
                    End If
                Next
            End Sub
        watcher.Start()
        openSearch()
        watcher.Dispose()
    End Sub

    <Test>
    Public Sub NewRegimeSalaryIsTaxedOnTheSlabsOf2026()
        Dim emp As String = NewEmployee("ANITA SHARMA", "ABMPS1234K")
        Dim f As New QUAMEFEN.FrmSalaryDetails2026
        f.Show()
        PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick())
        Assert.That(Settings("G_DeducteeID"), [Is].EqualTo(emp))
        ' 15,00,000 less the standard deduction of 75,000: 60,000 + 15% of 2,25,000 = 93,750, and 4% cess.
        f.Controls.Find("TxtFld1a", True)(0).Text = "1500000"
        Dim said = Dialogs.Answer(Sub() f.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(f, {Nothing, EventArgs.Empty}))
        f.Close()
        Dim row As DataRow = ClsDLDataManager.ReturnDT("select * from EmployeeSalaryDetails where EmpId = '" & emp & "' and FinYear = 2026").Rows(0)
        Assert.That({CDbl(row("fld11")), CDbl(row("fld12")), CDbl(row("fld15"))}, [Is].EqualTo({1425000.0, 93750.0, 97500.0}), String.Join(" | ", said))
    End Sub

    <Test>
    Public Sub ARoundedTaxableIncomeEndingInFiveGoesUpToTheNextTen()
        Dim emp As String = NewEmployee("MEERA JOSHI", "ABMPJ1357M")
        ' The organisation rounds salary figures off (FrmMDI sets this from its ORoundOffSal).
        Dim round = Program.GetType("QUAMEFEN.modCommon").GetField("roundoffsalflag", BF)
        round.SetValue(Nothing, True)
        Try
            Dim f As New QUAMEFEN.FrmSalaryDetails2026
            f.Show()
            PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick())
            ' 15,00,005 less the standard deduction of 75,000 is 14,25,005: section 288A takes it up to 14,25,010.
            f.Controls.Find("TxtFld1a", True)(0).Text = "1500005"
            Dim said = Dialogs.Answer(Sub() f.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(f, {Nothing, EventArgs.Empty}))
            f.Close()
            Dim row As DataRow = ClsDLDataManager.ReturnDT("select * from EmployeeSalaryDetails where EmpId = '" & emp & "' and FinYear = 2026").Rows(0)
            Assert.That(CDbl(row("fld11")), [Is].EqualTo(1425010.0), String.Join(" | ", said))
        Finally
            round.SetValue(Nothing, False)
        End Try
    End Sub

    ''' <summary>The Chapter VI-A others panel of a new employee's salary (gross 1500000) under the regime asked, the first row's cells typed
    ''' as the user types them, then the panel's OK; the messages shown gathered in Said.</summary>
    Private Function OthersRowTypedThenOK(ByVal name As String, ByVal pan As String, ByVal oldRegime As Boolean, ByVal cells As String()()) As (Salary As Form, Grid As DataGridView, Said As List(Of String))
        NewEmployee(name, pan)
        Dim f As New QUAMEFEN.FrmSalaryDetails2026
        f.Show()
        PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick())
        f.Controls.Find("TxtFld1a", True)(0).Text = "1500000"
        Dim said As New List(Of String)
        If oldRegime Then
            Dim regime = CType(f.Controls.Find("CmbIsNewResimeNoYes", True)(0), ComboBox)
            regime.DroppedDown = True
            said.AddRange(Dialogs.Answer(Sub() regime.SelectedIndex = regime.FindStringExact("Yes")))
        End If
        said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find("BtnOpenSectionOthers", True)(0), Button).PerformClick()))
        Dim grid = CType(f.Controls.Find("DgvChapterVIAOthers", True)(0), DataGridView)
        For Each c In cells
            grid.CurrentCell = grid.Rows(0).Cells(c(0))
            grid.BeginEdit(True)
            grid.EditingControl.Text = c(1)
        Next
        grid.CurrentCell = grid.Rows(1).Cells("ColumnDescriptionOther")
        said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find("Button11", True)(0), Button).PerformClick()))
        Return (f, grid, said)
    End Function

    <Test>
    Public Sub AChapterVIADeductibleTypedAboveItsQualifyingAmountIsCutToIt()
        ' An employer's NPS row: gross 50000, qualifying 30000, deductible typed as 40000, then the panel's OK.
        Dim typed = OthersRowTypedThenOK("LEELA NAIR", "ABMPN8642Q", False, {({"ColumnDescriptionOther", "Any other including 80CCD(2) [Employer's cont. to NPS]"}), ({"ColumnGrossAmtOther", "50000"}), ({"ColumnQualifyingAmtOther", "30000"}), ({"ColumnDeductibleAmtOther", "40000"})})
        Dim shown = {CStr(typed.Grid.Rows(0).Cells("ColumnDeductibleAmtOther").Value), typed.Salary.Controls.Find("TxtFld9II", True)(0).Text}
        typed.Salary.Close()
        Assert.That(shown, [Is].EqualTo({"30000", "30000"}), String.Join(" | ", typed.Said))
    End Sub

    <Test>
    Public Sub An80EERowKeepsTheQualifyingAndDeductibleAmountsTyped()
        ' The old regime, where 80EE counts: interest of 40000 under the 50000 cap, of which 30000 is typed as qualifying and
        ' deductible, then the panel's OK.
        Dim typed = OthersRowTypedThenOK("NEHA KAPOOR", "ABMPK9753S", True, {({"ColumnDescriptionOther", "Deduction under section 80EE"}), ({"ColumnGrossAmtOther", "40000"}), ({"ColumnQualifyingAmtOther", "30000"}), ({"ColumnDeductibleAmtOther", "30000"})})
        Dim shown = {CStr(typed.Grid.Rows(0).Cells("ColumnQualifyingAmtOther").Value), CStr(typed.Grid.Rows(0).Cells("ColumnDeductibleAmtOther").Value), typed.Salary.Controls.Find("TxtFld9II", True)(0).Text}
        typed.Salary.Close()
        Assert.That(shown, [Is].EqualTo({"30000", "30000", "30000"}), String.Join(" | ", typed.Said))
    End Sub

    <Test>
    Public Sub TheOldRegimeChosenFromTheListIsTaxedOnItsSlabs()
        Dim emp As String = NewEmployee("KAVITA IYER", "ABMPI2468L")
        Dim f As New QUAMEFEN.FrmSalaryDetails2026
        f.Show()
        PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick())
        f.Controls.Find("TxtFld1a", True)(0).Text = "1500000"
        ' The regime list opened and "Yes" (old regime) clicked: Mono's list moves the box before it tells of it.
        Dim regime = CType(f.Controls.Find("CmbIsNewResimeNoYes", True)(0), ComboBox)
        ' Beside the list its question, whether the employee opts out of the new regime ("Yes": the old one); the Retirement Benefits tab keeps its caption.
        Dim beside As Control = regime.Parent.Controls.OfType(Of Telerik.WinControls.UI.RadLabel)().First(Function(l) Math.Abs(l.Top - regime.Top) < 10 AndAlso l.Right <= regime.Left)
        Assert.That({beside.Text.Contains("opting out from taxation u/s 115BAC(1A)"), TextsOf(f.Controls.Find("Panel11", True)(0)).Contains("Retirement Benfits")}, [Is].EqualTo({True, True}), beside.Text)
        regime.DroppedDown = True
        Dim said = Dialogs.Answer(Sub() regime.SelectedIndex = regime.FindStringExact("Yes"))
        said.AddRange(Dialogs.Answer(Sub() f.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(f, {Nothing, EventArgs.Empty})))
        f.Close()
        ' 15,00,000 less 50,000: 12,500 + 1,00,000 + 30% of 4,50,000 = 2,47,500, and 4% cess.
        Dim row As DataRow = ClsDLDataManager.ReturnDT("select * from EmployeeSalaryDetails where EmpId = '" & emp & "' and FinYear = 2026").Rows(0)
        Assert.That({CDbl(row("fld12")), CDbl(row("fld15")), row("regime115BAC")}, [Is].EqualTo({247500.0, 257400.0, "N"}), String.Join(" | ", said))
    End Sub

    <Test>
    Public Sub SuperannuationFundRepaymentIsSavedWithTheSalary()
        Dim emp As String = NewEmployee("USHA MENON", "ABMPM1357R")
        ' Annexure II > New: the salary list hosts the salary screen (its default instance) in the workspace.
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        Dim defaultForm = Function(name As String) CType(forms.GetType().GetProperty(name, BF).GetValue(forms), Form)
        Dim workspace As Form = defaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        Dim list As Form = defaultForm("FrmEditSalary")
        list.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(list, {Nothing, EventArgs.Empty})
        Dim f As Form = defaultForm("FrmSalaryDetails2026")
        PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick())
        CType(f.Controls.Find("chkSuperAnnuationCheck", True)(0), CheckBox).Checked = True
        Dim said = Dialogs.Answer(Sub() CType(f.Controls.Find("btnSuperAnnuation", True)(0), Button).PerformClick())
        ' The fund's name, the years of contribution and the amounts, typed into the new-row line
        ' cell after cell (Tab), then Enter, which adds the row.
        Dim grid = CType(f.Controls.Find("DgvSuperannuation", True)(0), DataGridView)
        For Each c In {({"NameSuperannuationFund", "STAFF FUND"}), ({"Datefrom", New Date(2010, 4, 1).ToShortDateString}), ({"DateTo", New Date(2026, 3, 31).ToShortDateString}), ({"AmtPrincipalSuper", "250000"}), ({"AvgRateTaxProceedingThreeYrs", "12.5"}), ({"AmtDeductionSuper", "31250"}), ({"GrossTotIncome", "1050000"})}
            grid.CurrentCell = grid.Rows(0).Cells(c(0))
            grid.BeginEdit(True)
            grid.EditingControl.Text = c(1)
        Next
        grid.CurrentCell = grid.Rows(1).Cells("NameSuperannuationFund")
        Dim panelSave = CType(f.Controls.Find("btnSuperannuationSave", True)(0), Button)
        panelSave.Focus()
        panelSave.PerformClick()
        f.Controls.Find("TxtFld1a", True)(0).Text = "800000"
        said.AddRange(Dialogs.Answer(Sub() CType(f.GetType().GetField("_ToolStripButton3", BF).GetValue(f), Telerik.WinControls.UI.CommandBarButton).PerformClick()))
        Dialogs.Answer(Sub() workspace.Dispose())
        Dim row As DataRow = ClsDLDataManager.ReturnDT("select s.* from EmployeeSuperAnnuationAdditional s inner join EmployeeSalaryDetails e on e.Salaryid = s.Salaryid where e.EmpId = '" & emp & "'").Rows(0)
        Assert.That(String.Join("/", row("NameSuperannuationFund"), Format(CDate(row("Datefrom")), "yyyy-MM-dd"), Format(CDate(row("DateTo")), "yyyy-MM-dd"), CDbl(row("AmtPrincipalSuper")), CDbl(row("AvgRateTaxProceedingThreeYrs")), CDbl(row("AmtDeductionSuper")), CDbl(row("GrossTotIncome")), row("Finyear")), [Is].EqualTo("STAFF FUND/2010-04-01/2026-03-31/250000/12.5/31250/1050000/2026"), String.Join(" | ", said))
    End Sub

    <Test>
    Public Sub LandlordLenderAndSuperannuationRowsAreSavedWithTheSalaryByUpdate()
        Dim emp As String = NewEmployee("MEERA PILLAI", "ABMPP3579M")
        Dim org As String = CStr(Settings("gCurrentOrgID"))
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        Dim defaultForm = Function(name As String) CType(forms.GetType().GetProperty(name, BF).GetValue(forms), Form)
        Dim workspace As Form = defaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        ' Annexure II of the 24Q tree, then New on its list.
        Dim tree = CType(workspace.Controls.Find("RadTreeView5", True)(0), Telerik.WinControls.UI.RadTreeView)
        Dim node = CType(CType(tree, TreeView).Nodes.Find("NodeAnnII", True)(0), Telerik.WinControls.UI.RadTreeNode)
        Dialogs.Answer(Sub() workspace.GetType().GetMethod("RadTreeView5_NodeMouseClick", BF).Invoke(workspace, {tree, New Telerik.WinControls.UI.RadTreeViewEventArgs(node, TreeViewAction.ByMouse)}))
        Dim list As Form = defaultForm("FrmEditSalary")
        Dim listButton = Function(name As String) CType(list.GetType().GetField(name, BF).GetValue(list), Telerik.WinControls.UI.CommandBarButton)
        Dialogs.Answer(Sub() listButton("_ToolStripButton3").PerformClick())
        Dim f As Form = defaultForm("FrmSalaryDetails2026")
        PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick())
        f.Controls.Find("TxtFld1a", True)(0).Text = "1400000"
        ' Each item ticked, its Add Details pressed, the row typed cell after cell, and the panel's Save pressed.
        Dim said As New List(Of String)
        For Each p In {({"chkHRACheck", "btnHRADetails", "DgvLandLord", "btnLandlordSave", "LandLordName", "GOPALA KRISHNA MURTHY", "LandLordPAN", "ANKPM6284C"}),
                       ({"chkHousingLoanCheck", "btnHousingLoan", "DgvLender", "btnLenderSave", "LenderName", "VIZAG HOUSING FINANCE LTD", "LenderPAN", "AABCV2468R"}),
                       ({"chkSuperAnnuationCheck", "btnSuperAnnuation", "DgvSuperannuation", "btnSuperannuationSave", "NameSuperannuationFund", "KERALA STAFF FUND", "AmtPrincipalSuper", "250000"})}
            ' The box clicked (its click ticks it and shows Add Details).
            GetType(Control).GetMethod("OnClick", BF).Invoke(f.Controls.Find(p(0), True)(0), {EventArgs.Empty})
            said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find(p(1), True)(0), Button).PerformClick()))
            Dim grid = CType(f.Controls.Find(p(2), True)(0), DataGridView)
            For c As Integer = 4 To 6 Step 2
                grid.CurrentCell = grid.Rows(0).Cells(p(c))
                grid.BeginEdit(True)
                grid.EditingControl.Text = p(c + 1)
            Next
            grid.CurrentCell = grid.Rows(1).Cells(p(4))
            said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find(p(3), True)(0), Button).PerformClick()))
        Next
        ' The salary saved with the Update button at its foot, then reopened with Edit and updated again.
        said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find("Button1", True)(0), Button).PerformClick()))
        ' Each typed row is stored once, with the salary's Orgid, Salaryid and FinYear and a Rowid of its own.
        Dim stored = Function() String.Join(" ", {({"EmployeeHRAWithLandLordPAN", "LandLordName", "GOPALA KRISHNA MURTHY"}), ({"EmployeeHousePropertyLenderPAN", "LenderName", "VIZAG HOUSING FINANCE LTD"}), ({"EmployeeSuperAnnuationAdditional", "NameSuperannuationFund", "KERALA STAFF FUND"})}.Select(
            Function(t) ClsDLDataManager.GetScalarValue("select count(*) from " & t(0) & " where " & t(1) & " = '" & t(2) & "'").ToString & "/" &
                        ClsDLDataManager.GetScalarValue("select count(*) from " & t(0) & " r inner join EmployeeSalaryDetails s on s.Salaryid = r.Salaryid and s.Orgid = r.Orgid and s.FinYear = r.Finyear where s.EmpId = '" & emp & "' and r.Orgid = '" & org & "' and r.Rowid <> '' and r." & t(1) & " = '" & t(2) & "'").ToString))
        Dim first As String = stored()
        said.AddRange(Dialogs.Answer(Sub() listButton("_TlsEditChln").PerformClick()))
        Dim g As Form = defaultForm("FrmSalaryDetails2026")
        Dim ticked = {"chkHRACheck", "chkHousingLoanCheck", "chkSuperAnnuationCheck"}.Select(Function(n) CType(g.Controls.Find(n, True)(0), CheckBox).Checked).ToArray
        Dim shown = {({"DgvLandLord", "LandLordName"}), ({"DgvLender", "LenderName"}), ({"DgvSuperannuation", "NameSuperannuationFund"})}.Select(
            Function(p) String.Join(",", CType(g.Controls.Find(p(0), True)(0), DataGridView).Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(p(1)).Value)))).ToArray
        said.AddRange(Dialogs.Answer(Sub() CType(g.Controls.Find("Button1", True)(0), Button).PerformClick()))
        Dim second As String = stored()
        Dialogs.Answer(Sub() workspace.Dispose())
        Assert.That({first, second}, [Is].EqualTo({"1/1 1/1 1/1", "1/1 1/1 1/1"}), String.Join(" | ", said))
        Assert.That(ticked, [Is].EqualTo({True, True, True}))
        Assert.That(shown, [Is].EqualTo({"GOPALA KRISHNA MURTHY", "VIZAG HOUSING FINANCE LTD", "KERALA STAFF FUND"}))
    End Sub

    <Test>
    Public Sub EntertainmentAllowanceIsSplitAndSavedForItsSummary()
        Dim summaryId As String = Guid.NewGuid.ToString
        Dim details As New ClsClientAllowanceEntertainmentDetails2021(summaryId, 0, False, "admin", False)
        Assert.That(ClsClientAllowanceEntertainmentDetails2021.IsDataPresent, [Is].False)
        ' 20% of a basic of 20000 is 4000, below the 5000 cap: 4000 exempt, 2000 taxable.
        Dim split = (New ClsSalaryCalculation.AllowancesCalculation).CalEntertainmentAllowance(20000, 6000, "S", 2021, False)
        details.AllowanceReceived = 6000 : details.BasicSalary = 20000
        details.ExemptedAllowance = split.ExemptedAllowance : details.TaxableAllowance = split.TaxableAllowance
        ClsDLDataManager.SaveDT(details.DSAllowanceEntertainment.Tables("AllowanceEntertainment"), "SELECT * FROM AllowanceEntertainment WHERE 1=2", "")
        Dim saved As New ClsClientAllowanceEntertainmentDetails2021(summaryId, 0, False, "admin", False)
        Assert.That(ClsClientAllowanceEntertainmentDetails2021.IsDataPresent, [Is].True)
        Assert.That({saved.AllowanceReceived, saved.ExemptedAllowance, saved.TaxableAllowance}, [Is].EqualTo({6000.0, 4000.0, 2000.0}))
    End Sub

    <Test>
    Public Sub TransportAllowanceReachesTheSalary()
        Dim emp As String = NewEmployee("RAVI KUMAR", "ABMPK4321L")
        ' The salary list's New button hosts the salary screen (its default instance) in the workspace.
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        Dim defaultForm = Function(name As String) CType(forms.GetType().GetProperty(name, BF).GetValue(forms), Form)
        Dim workspace As Form = defaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        Dim list As Form = defaultForm("FrmEditSalary")
        list.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(list, {Nothing, EventArgs.Empty})
        Dim f As Form = defaultForm("FrmSalaryDetails2026")
        PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick())
        f.Controls.Find("TxtFld1a", True)(0).Text = "600000"
        Dialogs.Answer(Sub() f.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(f, {Nothing, EventArgs.Empty}))
        Dim salaryId As String = ClsDLDataManager.GetScalarValue("select Salaryid from EmployeeSalaryDetails where EmpId = '" & emp & "' and FinYear = 2026").ToString
        ' The allowance screens first ask for the salary schedule (its Salary tab): a basic of 6,00,000 for the year.
        ClsDLDataManager.executequery("insert into ScheduleSSalaryDetail (ID, ScheduleSId, PeriodTypeID, BasicSalary, Total) values ('" & Guid.NewGuid.ToString & "', '" & salaryId & "', 0, 600000, 600000)", False)
        ' April 4,000 to a blind employee, May 3,000: exempt 3,200 + 0, taxable 800 + 3,000.
        Dim stage As Integer = 0, ticks As Integer = 0, said As New List(Of String)
        Dim watcher As New Timer With {.Interval = 100}
        AddHandler watcher.Tick,
            Sub()
                ticks += 1
                For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not d.Visible OrElse Not d.Modal Then Continue For
                    Dim click = Sub(name As String) d.BeginInvoke(New Action(Sub() CType(d.Controls.Find(name, True)(0), Button).PerformClick()))
                    If ticks > 300 Then
                        d.DialogResult = DialogResult.Cancel : d.Close()
                    ElseIf TypeOf d Is QUAMEFEN.frmTransportAllowance Then
                        If stage <> 1 Then Continue For
                        stage = 2
                        CType(d.Controls.Find("txt1_1", True)(0), CheckBox).Checked = True
                        d.Controls.Find("txt0_1", True)(0).Text = "4000"
                        d.Controls.Find("txt0_2", True)(0).Text = "3000"
                        click("btnSaveClose")
                    ElseIf TypeOf d Is QUAMEFEN.frmSalary2021 Then
                        If stage = 0 AndAlso d.Controls.Find("btnTransportAllowance", True)(0).Visible Then stage = 1 : click("btnTransportAllowance")
                        If stage = 2 AndAlso Not Application.OpenForms.OfType(Of QUAMEFEN.frmTransportAllowance)().Any() Then stage = 3 : click("btnAllowanceSaveClose")
                    ElseIf d IsNot f Then
                        said.Add(d.Text) : d.DialogResult = DialogResult.Yes
                    End If
                Next
            End Sub
        watcher.Start()
        CType(f.Controls.Find("btnAllowances", True)(0), Button).PerformClick()
        watcher.Stop() : watcher.Dispose()
        ' Closing frmSalary2021 closes the salary screen and opens it again on the salary saved with the allowance.
        Dim reopened As Form = defaultForm("FrmSalaryDetails2026")
        Dim shown As String = reopened.Controls.Find("TxtFld1a", True)(0).Text
        Dialogs.Answer(Sub() workspace.Dispose())
        Dim summary As DataRow = ClsDLDataManager.ReturnDT("select * from AllowanceTransportSummary where ParentRefId = '" & salaryId & "'").Rows(0)
        Assert.That({CDbl(summary("AllowanceReceived")), CDbl(summary("ExemptedAllowance")), CDbl(summary("TaxableAllowance"))}, [Is].EqualTo({7000.0, 3200.0, 3800.0}), String.Join(" | ", said))
        Assert.That({reopened IsNot f, f.IsDisposed}, [Is].EqualTo({True, True}))
        Dim salary As DataRow = ClsDLDataManager.ReturnDT("select fld1a, fld2 from EmployeeSalaryDetails where Salaryid = '" & salaryId & "'").Rows(0)
        Assert.That({CDbl(shown), CDbl(salary("fld1a")), CDbl(salary("fld2"))}, [Is].EqualTo({607000.0, 607000.0, 3200.0}))
    End Sub

    <Test>
    Public Sub EntertainmentAllowanceKeepsAnAmountTypedWithPaise()
        ' The entertainment allowance's amount received typed key by key as 1250.75, then saved.
        Dim shown As String = ""
        Dim saved = PerquisiteRowSaved("ASHA PILLAI", "ABMPP1357P", "btnEntertAllowance", GetType(QUAMEFEN.frmEntertainmentAllowance),
            Function(d As Form)
                If Not CBool(d.GetType().GetField("IsFormLoaded", BF).GetValue(d)) Then Return False
                shown = TypedKeyByKey(CType(d.Controls.Find("txtARAnnually0", True)(0), Telerik.WinControls.UI.RadTextBox), "1250.75")
                Return True
            End Function, "btnAllowances", "btnAllowanceSaveClose")
        Dim stored = ClsDLDataManager.GetScalarValue("select AllowanceReceived from AllowanceEntertainmentSummary where ParentRefId = '" & saved.Item1 & "'")
        Assert.That({shown, CStr(saved.Item2)}, [Is].EqualTo({"1250.75", "3"}), String.Join(" | ", saved.Item3))
        Assert.That(CDbl(stored), [Is].EqualTo(1250.75), String.Join(" | ", saved.Item3))
    End Sub

    ' The salary screen opened by its button: 5,000 typed for April, then the Allowances page picked and the switch without saving
    ' agreed to (nothing stored); 1000.50 pasted for April and saved; on the Retirement page the retrenchment compensation's
    ' form, 3,00,000 as per the industrial dispute act and 8,00,000 received saved: 3,00,000 exempt, 5,00,000 taxable; on the
    ' Perquisite page a tour added by one user, its details (1200.50 pasted) saved by another: the tour keeps its creator.
    <Test>
    Public Sub SalaryScreenAndItsFormsStoreWhatIsSaved()
        Dim emp As String = NewEmployee("ASHA VERMA", "ABMPV2468V")
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        Dim defaultForm = Function(name As String) CType(forms.GetType().GetProperty(name, BF).GetValue(forms), Form)
        Dim workspace As Form = defaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        Dim list As Form = defaultForm("FrmEditSalary")
        list.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(list, {Nothing, EventArgs.Empty})
        Dim f As Form = defaultForm("FrmSalaryDetails2026")
        PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick())
        f.Controls.Find("TxtFld1a", True)(0).Text = "600000"
        Dialogs.Answer(Sub() f.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(f, {Nothing, EventArgs.Empty}))
        Dim salaryId As String = ClsDLDataManager.GetScalarValue("select Salaryid from EmployeeSalaryDetails where EmpId = '" & emp & "' and FinYear = 2026").ToString
        Dim stage As Integer = 0, ticks As Integer = 0, said As New List(Of String), leftUnsaved As Integer = -1, parentRefId As String = ""
        Dim user As Object = Settings("gCurrentUserID") : Settings("gCurrentUserID") = "ADMIN"
        Dim watcher As New Timer With {.Interval = 100}
        AddHandler watcher.Tick,
            Sub()
                ticks += 1
                For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not d.Visible OrElse Not d.Modal Then Continue For
                    Dim click = Sub(name As String) CType(d.Controls.Find(name, True)(0), Control).GetType().GetMethod("PerformClick").Invoke(d.Controls.Find(name, True)(0), Nothing)
                    If ticks > 300 Then
                        d.DialogResult = DialogResult.Cancel : d.Close()
                    ElseIf TypeOf d Is QUAMEFEN.frmRetrenchmentCompensation Then
                        If stage <> 1 Then Continue For
                        stage = 2
                        parentRefId = CType(d, QUAMEFEN.frmRetrenchmentCompensation).ParentRefID
                        d.Controls.Find("txtAmountCalculatedAsPerAida", True)(0).Text = "300000"
                        d.Controls.Find("txtAmountReceived", True)(0).Text = "800000"
                        d.BeginInvoke(New Action(Sub() click("save_grid_changes_and_exit")))
                    ElseIf TypeOf d Is QUAMEFEN.frmTravellingTouringPerquisite Then
                        If stage = 2 AndAlso CType(d.GetType().GetField("ErrProv", BF).GetValue(d), Array).GetValue(0) IsNot Nothing Then
                            stage = 3 : d.Controls.Find("NOP1", True)(0).Text = "SITE VISIT TO PUNE"
                            d.BeginInvoke(New Action(Sub() click("MI1")))
                        ElseIf stage = 4 AndAlso Not Application.OpenForms.OfType(Of QUAMEFEN.frmTravellingTouringInfoPerquisite)().Any() Then
                            stage = 5 : d.BeginInvoke(New Action(Sub() click("cancelButton")))
                        End If
                    ElseIf TypeOf d Is QUAMEFEN.frmTravellingTouringInfoPerquisite Then
                        If stage <> 3 Then Continue For
                        stage = 4
                        d.Controls.Find("txtSalary1", True)(0).Text = "1200.50"
                        Settings("gCurrentUserID") = "CLERK"
                        d.BeginInvoke(New Action(Sub() click("btnSave")))
                    ElseIf TypeOf d Is QUAMEFEN.frmSalary2021 Then
                        If stage <> 0 OrElse Not CBool(d.GetType().GetField("IsFormLoaded", BF).GetValue(d)) OrElse Not CBool(d.GetType().GetField("IsSalaryFormShown", BF).GetValue(d)) Then Continue For
                        stage = 1
                        Dim pages = CType(d.Controls.Find("TabPageView", True)(0), Telerik.WinControls.UI.RadPageView)
                        d.BeginInvoke(New Action(Sub()
                                                     d.Controls.Find("txtBasicSalary1", True)(0).Text = "5000"
                                                     pages.SelectedPage = pages.Pages("tabAllowances")
                                                     leftUnsaved = CInt(ClsDLDataManager.GetScalarValue("select count(*) from ScheduleSSalaryDetail where ScheduleSId = '" & salaryId & "' and BasicSalary = 5000"))
                                                     pages.SelectedPage = pages.Pages("tabSalary")
                                                     d.Controls.Find("txtBasicSalary1", True)(0).Text = "1000.50"
                                                     click("btnSave")
                                                     pages.SelectedPage = pages.Pages("tabRetirement")
                                                     click("btnRetrenchmentCompensation")
                                                     pages.SelectedPage = pages.Pages("tabPerqiusite")
                                                     click("btnPerquisiteTravelTourAccomodation")
                                                     click("btnRetirementClose")
                                                 End Sub))
                    ElseIf d IsNot f Then
                        said.Add(TextsOf(d)) : d.DialogResult = DialogResult.Yes
                    End If
                Next
            End Sub
        watcher.Start()
        CType(f.Controls.Find("btnSalaryDetails", True)(0), Button).PerformClick()
        watcher.Stop() : watcher.Dispose()
        Settings("gCurrentUserID") = user
        Dialogs.Answer(Sub() workspace.Dispose())
        Assert.That(leftUnsaved, [Is].EqualTo(0), String.Join(" | ", said))
        Assert.That(CDbl(ClsDLDataManager.GetScalarValue("select BasicSalary from ScheduleSSalaryDetail where ScheduleSId = '" & salaryId & "' and PeriodTypeID = 1")), [Is].EqualTo(1000.5), String.Join(" | ", said))
        Dim paid As DataRow = ClsDLDataManager.ReturnDT("select * from RetirementBenefitRetrenchmentCompension where ParentRefId = '" & parentRefId & "'").Rows(0)
        Assert.That({CDbl(paid("AmountReceived")), CDbl(paid("BenefitExempted")), CDbl(paid("TaxableRetirementBenefit"))}, [Is].EqualTo({800000.0, 300000.0, 500000.0}), String.Join(" | ", said))
        Dim tour As DataRow = ClsDLDataManager.ReturnDT("select * from PerquisiteTravelTourAccomodation where PerquisiteName = 'SITE VISIT TO PUNE'").Rows(0)
        Assert.That({CDbl(tour("GrossValue")), tour("CreatedBy")}, [Is].EqualTo({1200.5, "ADMIN"}), String.Join(" | ", said))
    End Sub


    ' A salary held with three or four allowance rows (with the row added, more rows than the grid shows), opened by Edit: on the allowance grid's new-row line a type is picked and its
    ' Section cell clicked, and the row left there or ended by Enter or by Tab past its last cell (the rows scroll up by one); the row's header clicked
    ' (that row is current) and Delete pressed (that row goes; the rows left are shown from the first, or down to the grid's bottom), then another type picked on the new-row line and a held row clicked (mouse and keys posted to
    ' the grid's window, as the user's reach it); the panel's Save, then the salary's Save, which closes the screen: no message, the rows held and the
    ' one picked after the Delete are stored.
    <TestCase(0, 0, 4), TestCase(&HD, 1, 3), TestCase(&H9, 3, 4)>
    Public Sub AllowanceRowAddedThenDeletedLeavesTheSaveClean(key As Integer, times As Integer, rows As Integer)
        Dim held = OpenHeldAllowance("SUNIL RAO", "ABMPR8642S", rows)
        Dim salaryId As String = held.SalaryId, workspace As Form = held.Workspace, f As Form = held.Salary, g As DataGridView = held.Grid
        Dim said As New List(Of String)
        Dim posted = PostTo(g, said), send = posted.Send, settle = posted.Settle, fit As Integer = g.DisplayedRowCount(False)
        Dim click = Sub(col As String, row As Integer)
                        Dim r = g.GetCellDisplayRectangle(If(col Is Nothing, -1, g.Columns(col).Index), row, False)
                        Dim at = (r.Y + r.Height \ 2) * 65536 + r.X + r.Width \ 2
                        send(&H201, 1, at) : send(&H202, 0, at)
                        settle()
                    End Sub
        ' The type cell of the new-row line clicked, its type taken from the list (as a click on the item does).
        click("ExemptSection", g.NewRowIndex)
        If Not g.IsCurrentCellInEditMode Then g.BeginEdit(True)
        CType(g.EditingControl, ComboBox).SelectedItem = "Death cum retirement gratuity under section 10(10)"
        Dim added As Integer = g.CurrentCell.RowIndex
        click("Section", added)
        For i = 1 To times
            send(&H100, key, 0) : send(&H101, key, 0)
        Next
        settle()
        click(Nothing, added)
        Dim current As Boolean = g.CurrentCell IsNot Nothing AndAlso g.CurrentCell.RowIndex = added
        send(&H100, &H2E, 0) : send(&H101, &H2E, 0)
        settle()
        Dim shown = Enumerable.Range(0, g.RowCount).Where(Function(i) g.GetRowDisplayRectangle(i, True).Height > 0).ToList()
        Dim filled As Boolean = shown.Last() = g.NewRowIndex AndAlso (shown(0) = 0 OrElse shown.Count >= fit)
        click("ExemptSection", g.NewRowIndex)
        If Not g.IsCurrentCellInEditMode Then g.BeginEdit(True)
        CType(g.EditingControl, ComboBox).SelectedItem = "Amount of any other exemption under section 10"
        click("Section", g.CurrentCell.RowIndex)
        click("Section", g.NewRowIndex - 2)
        said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find("Button6", True)(0), Button).PerformClick()))
        said.AddRange(Dialogs.Answer(Sub() CType(f.GetType().GetField("_ToolStripButton3", BF).GetValue(f), Telerik.WinControls.UI.CommandBarButton).PerformClick()))
        Dim closed As Boolean = f.IsDisposed
        Dialogs.Answer(Sub() workspace.Dispose())
        Dim stored = ClsDLDataManager.ReturnDT("select ExemptSection, AllAmt from EmployeeAllowances where Salaryid = '" & salaryId & "' order by AllAmt")
        Assert.That(stored.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & CDbl(r(1))), [Is].EqualTo({"Amount of any other exemption under section 10:0", "Amount of any other exemption under section 10:1000", "Cash equivalent of leave salary encashment under section 10(10AA):4000", "Commuted value of pension under section 10(10A):5000", "Other special allowances under section 10(14):20000"}.Where(Function(r, i) i <> 1 OrElse rows > 3)), String.Join(" | ", said))
        Assert.That({said.Count, If(closed, 1, 0), If(filled, 1, 0), If(current, 1, 0)}, [Is].EqualTo({0, 1, 1, 1}), String.Join(" | ", said))
    End Sub

    ' A salary held with a 10(14) allowance row, opened by Edit: a click on the row's type arrow (posted to the grid's
    ' window) opens the list on the row's type; the arrow clicked again (posted to the open list, which holds the mouse)
    ' closes it with no pick; another row clicked, the panel's Save and the salary's Save: the row keeps its type,
    ' Section and Description. The same on the new-row line, its Section cell clicked twice first (the first click makes its
    ' type cell current: the second and the arrow's move within the line), then the held row clicked: no message, no row added.
    <TestCase(False), TestCase(True)>
    Public Sub AllowanceTypeListClosedWithoutAPickKeepsTheRowsType(newLine As Boolean)
        Dim held = OpenHeldAllowance("MEERA JOSHI", "ABMPJ1357M")
        Dim salaryId As String = held.SalaryId, workspace As Form = held.Workspace, f As Form = held.Salary, g As DataGridView = held.Grid
        Dim kind As String = "Other special allowances under section 10(14)"
        Dim xplat = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI"), msg = xplat.Assembly.GetType("System.Windows.Forms.Msg")
        Dim post = xplat.GetMethod("PostMessage", BF, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        Dim said As New List(Of String)
        Dim click = Sub(target As Control, x As Integer, y As Integer)
                        Dim at = New IntPtr(y * 65536 + x)
                        post.Invoke(Nothing, {target.Handle, [Enum].ToObject(msg, &H201), New IntPtr(1), at}) : post.Invoke(Nothing, {target.Handle, [Enum].ToObject(msg, &H202), IntPtr.Zero, at})
                        said.AddRange(Dialogs.Answer(Sub()
                                                         For i = 1 To 10
                                                             Threading.Thread.Sleep(20) : Application.DoEvents()
                                                         Next
                                                     End Sub))
                    End Sub
        Dim cell = Function(col As String, row As Integer) g.GetCellDisplayRectangle(g.Columns(col).Index, row, False)
        ' The arrow clicked (once more if the first click only made the cell current), then the arrow of the box shown.
        Dim which As Integer = If(newLine, g.NewRowIndex, 0), other As Integer = If(newLine, 0, g.NewRowIndex)
        If newLine Then click(g, cell("Section", which).X + 10, cell("Section", which).Y + 10) : click(g, cell("Section", which).X + 10, cell("Section", which).Y + 10)
        click(g, cell("ExemptSection", which).Right - 8, cell("ExemptSection", which).Y + 10)
        If Not (TypeOf g.EditingControl Is ComboBox AndAlso CType(g.EditingControl, ComboBox).DroppedDown) Then click(g, cell("ExemptSection", which).Right - 8, cell("ExemptSection", which).Y + 10)
        Dim box = CType(g.EditingControl, ComboBox), shown As String = box.Text
        Dim shownList = CType(GetType(ComboBox).GetField("listbox_ctrl", BF).GetValue(box), Control), arrow = shownList.PointToClient(box.PointToScreen(New Point(box.Width - 8, box.Height \ 2)))
        click(shownList, arrow.X, arrow.Y)
        Dim closed As Boolean = Not box.DroppedDown
        click(g, cell("Section", other).X + 10, cell("Section", other).Y + 10)
        Dim moved As Boolean = g.CurrentCell.RowIndex = other
        said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find("Button6", True)(0), Button).PerformClick()))
        said.AddRange(Dialogs.Answer(Sub() CType(f.GetType().GetField("_ToolStripButton3", BF).GetValue(f), Telerik.WinControls.UI.CommandBarButton).PerformClick()))
        Dialogs.Answer(Sub() workspace.Dispose())
        Dim stored = ClsDLDataManager.ReturnDT("select ExemptSection, Section, AllDesc from EmployeeAllowances where Salaryid = '" & salaryId & "'")
        Assert.That({closed, moved, said.Count = 0}, [Is].EqualTo({True, True, True}), String.Join(" | ", said))
        Assert.That({shown}.Concat(stored.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("/", r.ItemArray))), [Is].EqualTo({If(newLine, "", kind), kind & "/Section 10(14)/" & kind}), String.Join(" | ", said))
    End Sub

    ' A salary opened by Edit, its allowance grid empty or holding a row; mouse and keys posted to the grid's window. Empty: the
    ' add-new line's Section cell clicked twice, its Description cell twice (its editor open), Escape (the line stays current and the grid keeps the keys). With a row: the line's
    ' Amount cell clicked (one click, the held row current, makes it current) till its editor opens, nothing typed, then its Description cell. Then a type picked on the line and its
    ' Section cell clicked; the panel's Save. The gratuity grid: a key typed in its line's Description cell (the program's own message:
    ' its key handler knows no grid by the name that cell's editor gives), its scroll bar's track clicked right of the thumb (the editor
    ' left open moves with its cell, off the line's Amount cell), then one click
    ' on the line's Amount cell and 5000 typed (to the window focused) show there; Enter, the track clicked left, a type picked on the row,
    ' the panel's Save. The salary's Save: no message, no blank row; the rows held and picked, and the gratuity row, are stored.
    <TestCase(False), TestCase(True)>
    Public Sub AllowanceAddNewLineLeftEmptyAddsNoRow(held As Boolean)
        Dim opened = OpenHeldAllowance("NEHA PILLAI", "ABMPP9753Q", If(held, 1, 0))
        Dim salaryId As String = opened.SalaryId, workspace As Form = opened.Workspace, f As Form = opened.Salary, g As DataGridView = opened.Grid
        Dim blank = Function() ClsDLDataManager.GetScalarValue("select count(*) from EmployeeAllowances where Salaryid = '' or Salaryid is null").ToString
        Dim blankBefore As String = blank(), ids As String = ":" & CStr(Settings("gCurrentOrgID")) & ":2026"
        Dim said As New List(Of String)
        Dim posted = PostTo(g, said), send = posted.Send, settle = posted.Settle
        Dim click = Sub(col As String, row As Integer)
                        Dim r = g.GetCellDisplayRectangle(g.Columns(col).Index, row, True)
                        Dim at = (r.Y + r.Height \ 2) * 65536 + r.X + Math.Min(10, r.Width \ 2)
                        send(&H201, 1, at) : send(&H202, 0, at)
                        settle()
                    End Sub
        Dim typeKeys = Sub(keys As String)
                           For Each k As Char In keys
                               Dim focus = Control.FromHandle(CType(GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("GetFocus", BF).Invoke(Nothing, Nothing), IntPtr))
                               If focus IsNot Nothing Then PostTo(focus, said).Send(&H102, AscW(k), 0)
                               settle()
                           Next
                       End Sub
        Dim keysKept As Boolean = True
        If held Then
            ' One click on the line's Amount cell, the held row current, makes that cell current.
            Dim savedCurrent As Boolean = g.CurrentCell IsNot Nothing AndAlso g.CurrentCell.RowIndex <> g.NewRowIndex
            click("AllAmt", g.NewRowIndex)
            keysKept = savedCurrent AndAlso g.CurrentCell IsNot Nothing AndAlso g.CurrentCell.RowIndex = g.NewRowIndex AndAlso g.CurrentCell.OwningColumn.Name = "AllAmt"
            click("AllAmt", g.NewRowIndex)
            If Not g.IsCurrentCellInEditMode Then click("AllAmt", g.NewRowIndex)
            click("AllDesc", g.NewRowIndex)
        Else
            click("Section", g.NewRowIndex) : click("Section", g.NewRowIndex) : click("AllDesc", g.NewRowIndex) : click("AllDesc", g.NewRowIndex)
            send(&H100, &H1B, 0) : send(&H101, &H1B, 0)
            settle()
            keysKept = g.Focused AndAlso g.CurrentCell IsNot Nothing AndAlso g.CurrentCell.RowIndex = g.NewRowIndex
        End If
        click("ExemptSection", g.NewRowIndex)
        If Not g.IsCurrentCellInEditMode Then g.BeginEdit(True)
        CType(g.EditingControl, ComboBox).SelectedItem = "Amount of any other exemption under section 10"
        click("Section", g.CurrentCell.RowIndex)
        said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find("Button6", True)(0), Button).PerformClick()))
        CType(f.Controls.Find("btnOpenGratuity", True)(0), Button).PerformClick()
        g = CType(f.Controls.Find("DGVGratuity", True)(0), DataGridView)
        Dim bar = g.Controls.OfType(Of HScrollBar)().First(), own As New List(Of String)
        posted = PostTo(g, own) : send = posted.Send : settle = posted.Settle
        click("AllDesc", g.NewRowIndex)
        typeKeys("A")
        posted = PostTo(bar, said) : posted.Send(&H201, 1, (bar.Height \ 2) * 65536 + bar.Width - 30) : posted.Send(&H202, 0, (bar.Height \ 2) * 65536 + bar.Width - 30) : posted.Settle()
        Dim overAmount As Boolean = g.IsCurrentCellInEditMode AndAlso g.EditingControl.Bounds.IntersectsWith(g.GetCellDisplayRectangle(g.Columns("AllAmt").Index, g.NewRowIndex, False))
        posted = PostTo(g, said) : send = posted.Send : settle = posted.Settle
        click("AllAmt", g.NewRowIndex)
        typeKeys("5000")
        Dim amount As String = If(g.IsCurrentCellInEditMode, g.EditingControl.Text, "")
        send(&H100, &HD, 0) : send(&H101, &HD, 0) : settle()
        For i = 1 To 2
            posted = PostTo(bar, said) : posted.Send(&H201, 1, (bar.Height \ 2) * 65536 + 30) : posted.Send(&H202, 0, (bar.Height \ 2) * 65536 + 30) : posted.Settle()
        Next
        click("ExemptSection", 0)
        If Not g.IsCurrentCellInEditMode Then g.BeginEdit(True)
        CType(g.EditingControl, ComboBox).SelectedItem = "Gratuity under section 19(1)"
        click("Section", 0)
        said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find("btnSaveGrauity", True)(0), Button).PerformClick()))
        said.AddRange(Dialogs.Answer(Sub() CType(f.GetType().GetField("_ToolStripButton3", BF).GetValue(f), Telerik.WinControls.UI.CommandBarButton).PerformClick()))
        Dialogs.Answer(Sub() workspace.Dispose())
        Dim stored = ClsDLDataManager.ReturnDT("select ExemptSection, Orgid, FinYear from EmployeeAllowances where Salaryid = '" & salaryId & "' order by ExemptSection")
        Dim gratuity = String.Join(",", ClsDLDataManager.ReturnDT("select ExemptSection, AllAmt from GratuityAllowances where Salaryid = '" & salaryId & "'").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & CDbl(r(1))))
        Dim expected As New List(Of String) From {"Amount of any other exemption under section 10" & ids}
        If held Then expected.Add("Other special allowances under section 10(14)" & ids)
        Assert.That(stored.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(":", r.ItemArray)).Concat({blank(), said.Count.ToString, keysKept.ToString, amount, gratuity, overAmount.ToString}), [Is].EqualTo(expected.Concat({blankBefore, "0", "True", "5000", "Gratuity under section 19(1):5000", "False"})), String.Join(" | ", said))
    End Sub

    <Test>
    Public Sub GasElectricityRowIsTypedAndSavedIntoThePerquisites()
        ' Electricity bought from outside at 24,000, 4,000 recovered; keys pressed while the row's particulars are still empty.
        Dim inside As Boolean = False
        Dim saved = PerquisiteRowSaved("ARJUN MENON", "ABMPM2468N", "btnPerquisiteGasWaterElectricity", GetType(QUAMEFEN.frmGasWaterElectricityPerquisite),
            Function(d As Form)
                ' Shown has given each row its error provider.
                If CType(d.GetType().GetField("ErrProv", BF).GetValue(d), Array).GetValue(0) Is Nothing Then Return False
                Dim panel = d.Controls.Find("Panel2", True)(0)
                inside = {"NOP1", "ddFacilityProvided1", "txtSalary1", "txtAmoRec1", "txtTP1"}.All(Function(n) panel.ClientRectangle.Contains(d.Controls.Find(n, True)(0).Bounds))
                For k As Integer = 1 To 2
                    d.GetType().GetMethod("OnKeyDown", BF).Invoke(d, {New KeyEventArgs(Keys.E)})
                Next
                d.Controls.Find("NOP1", True)(0).Text = "Electricity"
                CType(d.Controls.Find("ddFacilityProvided1", True)(0), Object).SelectedIndex = 2
                d.Controls.Find("txtSalary1", True)(0).Text = "24000"
                d.Controls.Find("txtAmoRec1", True)(0).Text = "4000"
                Return True
            End Function)
        Assert.That({inside, saved.Item2}, [Is].EqualTo({True, 3}), String.Join(" | ", saved.Item3))
        Assert.That(CDbl(ClsDLDataManager.GetScalarValue("select fld1b from EmployeeSalaryDetails where Salaryid = '" & saved.Item1 & "'")), [Is].EqualTo(20000.0), String.Join(" | ", saved.Item3))
    End Sub

    <Test>
    Public Sub ConveyanceMonthKeepsAnAmountTypedWithPaise()
        ' The month-wise view of the conveyance perquisite; April's employer expenditure typed key by key as 1250.75.
        Dim shown As String = ""
        Dim saved = PerquisiteRowSaved("RAVI RAO", "ABMPR2468R", "btnPerquisiteAutomativeConveyance", GetType(QUAMEFEN.frmAutomotiveConveyancePerquisite),
            Function(d As Form)
                If Not CBool(d.GetType().GetField("IsFormLoaded", BF).GetValue(d)) Then Return False
                CType(d.Controls.Find("RadioAnnually", True)(0), RadioButton).PerformClick()
                shown = TypedKeyByKey(CType(d.Controls.Find("txtExpenditureEmployer1", True)(0), Telerik.WinControls.UI.RadTextBox), "1250.75")
                Return True
            End Function)
        Dim stored = ClsDLDataManager.GetScalarValue("select c.ExpenditureIncurredByEmployer from PerquisiteAutomativeConveyance c inner join PerquisiteAutomativeConveyanceSummary s on c.PerquisiteAutomativeConveyanceSummaryId = s.ID where s.ParentRefId = '" & saved.Item1 & "' and c.PeriodTypeID = 1")
        Assert.That({shown, CStr(saved.Item2)}, [Is].EqualTo({"1250.75", "3"}), String.Join(" | ", saved.Item3))
        Assert.That(CDbl(stored), [Is].EqualTo(1250.75), String.Join(" | ", saved.Item3))
    End Sub

    <Test>
    Public Sub InterestFreeLoanMonthKeepsTheDigitBeforeALetterAndTaxesInterestLessRecovered()
        ' An other loan's details: November's outstanding typed key by key as 120000 and a stray x, then its interest 1500 and 500 recovered typed.
        Dim shown As String = ""
        Dim saved = PerquisiteRowSaved("KIRAN DAS", "ABMPD1357D", "btnPerquisiteInterestFreeConcessionalLoan", GetType(QUAMEFEN.frmInterestFreeConcessionPerquisite),
            Function(d As Form)
                If Not CBool(d.GetType().GetField("IsFormLoaded", BF).GetValue(d)) Then Return False
                Dialogs.Answer(Sub() CType(d.Controls.Find("MI1", True)(0), Telerik.WinControls.UI.RadButton).PerformClick(), work:=
                    Function(info As Form)
                        If Not TypeOf info Is QUAMEFEN.frmInterestFreeConcessionInfoPerquisite Then Return info Is d OrElse TypeOf info Is QUAMEFEN.frmSalary2021
                        info.BeginInvoke(New Action(Sub()
                                                        CType(info.Controls.Find("AnyOtherLoanRadio", True)(0), RadioButton).PerformClick()
                                                        info.Controls.Find("NameOfPerquisitetxt", True)(0).Text = "HOUSING LOAN KD"
                                                        shown = TypedKeyByKey(CType(info.Controls.Find("txtMaxMonOut8", True)(0), Telerik.WinControls.UI.RadTextBox), "120000x")
                                                        info.Controls.Find("txtMonInt8", True)(0).Text = "1500"
                                                        info.Controls.Find("txtAmoRec8", True)(0).Text = "500"
                                                        CType(info.Controls.Find("btnSave", True)(0), Telerik.WinControls.UI.RadButton).PerformClick()
                                                    End Sub))
                        Return True
                    End Function)
                Return True
            End Function)
        Dim month = ClsDLDataManager.ReturnDT("select i.MaxMonthlyOutstanding, i.PerquisiteValue from PerquisiteInterestFreeConcessionalLoanInfo i inner join PerquisiteInterestFreeConcessionalLoan l on i.PerquisiteInterestFreeConcessionalLoanSummaryId = l.ID where l.PerquisiteName = 'HOUSING LOAN KD' and i.PeriodTypeID = 8").Rows(0)
        Assert.That({shown, CStr(saved.Item2), CDbl(month(0)).ToString, CDbl(month(1)).ToString}, [Is].EqualTo({"120000", "3", "120000", "1000"}), String.Join(" | ", saved.Item3))
    End Sub

    <Test>
    Public Sub InterestFreeLoanResetAnsweredNoKeepsTheRowTicked()
        ' A second loan row added (Alt+A), the first ticked, then Reset pressed and its question whether to delete the blank entries answered No.
        Dim kept As Boolean = False
        Dim saved = PerquisiteRowSaved("LATA PRABHU", "ABMPP9753L", "btnPerquisiteInterestFreeConcessionalLoan", GetType(QUAMEFEN.frmInterestFreeConcessionPerquisite),
            Function(d As Form)
                If Not CBool(d.GetType().GetField("IsFormLoaded", BF).GetValue(d)) Then Return False
                d.GetType().GetMethod("OnKeyDown", BF).Invoke(d, {New KeyEventArgs(Keys.A Or Keys.Alt)})
                Dim box = CType(d.Controls.Find("CheckBox1", True)(0), CheckBox)
                GetType(CheckBox).GetMethod("OnClick", BF).Invoke(box, {EventArgs.Empty})
                Dim before = Application.OpenForms.Cast(Of Form)().ToList()
                Dialogs.Answer(Sub() CType(d.Controls.Find("resetButton", True)(0), Telerik.WinControls.UI.RadButton).PerformClick(), DialogResult.No, work:=Function(x) before.Contains(x))
                kept = box.Checked
                Return True
            End Function)
        Assert.That(kept, [Is].True, String.Join(" | ", saved.Item3))
    End Sub

    <Test>
    Public Sub AMotorCarRowDeletedTakesItsMonthlyDetailsAlong()
        ' Two cars held, the first with a month of details saved under its row's ID (as the car details form saves them).
        ' Both rows ticked, the second unticked again, then Delete answered Yes.
        Dim car1 As String = Guid.NewGuid.ToString, car2 As String = Guid.NewGuid.ToString, enabled As Boolean = False
        Dim saved = PerquisiteRowSaved("TARUN BHATT", "ABMPB2468T", "btnPerquisiteCar", GetType(QUAMEFEN.frmMotorCarPerquisite),
            Function(d As Form)
                If Not CBool(d.GetType().GetField("IsFormLoaded", BF).GetValue(d)) Then Return False
                Dim boxes = {1, 2}.Select(Function(k) CType(d.Controls.Find("CheckBox" & k, True)(0), CheckBox)).ToArray
                Dim other = boxes.First(Function(b) CStr(b.Tag) <> car1)
                ' Each box clicked as the user clicks it (Mono raises CheckStateChanged on a click, not on Checked set in code).
                For Each b In {boxes(0), boxes(1), other}
                    GetType(CheckBox).GetMethod("OnClick", BF).Invoke(b, {EventArgs.Empty})
                Next
                Dim reset = CType(d.Controls.Find("resetButton", True)(0), Telerik.WinControls.UI.RadButton)
                enabled = reset.Enabled
                Dim before = Application.OpenForms.Cast(Of Form)().ToList()
                Dialogs.Answer(Sub() reset.PerformClick(), DialogResult.Yes, work:=Function(x) before.Contains(x))
                Return True
            End Function,
            setUp:=Sub(salaryId As String)
                       Dim summary As String = Guid.NewGuid.ToString
                       ClsDLDataManager.executequery("insert into PerquisiteCarSummary (ParentRefId, ID) values ('" & salaryId & "', '" & summary & "')", False)
                       For Each car In {(car1, "HONDA CITY"), (car2, "MARUTI SWIFT")}
                           ClsDLDataManager.executequery("insert into PerquisiteCar (ID, PerquisiteCarSummaryId, PerquisiteName, PerquisiteValue, IsPerquisiteComputed) values ('" & car.Item1 & "', '" & summary & "', '" & car.Item2 & "', 1800, 1)", False)
                       Next
                       ClsDLDataManager.executequery("insert into PerquisiteCarInfo (ID, PerquisiteCarInfoId, PerquisiteName, PeriodTypeId, PerquisiteValue) values ('" & Guid.NewGuid.ToString & "', '" & car1 & "', 'HONDA CITY', 1, 1800)", False)
                   End Sub)
        Dim left = ClsDLDataManager.GetScalarValue("select count(*) from PerquisiteCarInfo where PerquisiteCarInfoId = '" & car1 & "'")
        Dim cars = ClsDLDataManager.GetScalarValue("select count(*) from PerquisiteCar where ID in ('" & car1 & "', '" & car2 & "')")
        Assert.That({CStr(enabled), CStr(left), CStr(cars), CStr(saved.Item2)}, [Is].EqualTo({"True", "0", "1", "3"}), String.Join(" | ", saved.Item3))
    End Sub

    ' Types text into box key by key, as a user does, and returns what the box then shows.
    Private Function TypedKeyByKey(box As Telerik.WinControls.UI.RadTextBox, text As String) As String
        Dim typed = CType(box.TextBoxElement.TextBoxItem.HostedControl, TextBox)
        typed.Focus() : typed.SelectAll()
        For Each key As Char In text
            typed.SelectedText = key
        Next
        Return box.Text
    End Function

    ' A 2026 salary of 600,000 saved for a new employee; on its perquisite screen (or the one behind page, saved by
    ' pageSave) the row form behind button is opened, filled by fill once that returns True (False: not ready yet) and
    ' saved, then the screen is saved (setUp first gets the salary's ID to hold rows under). Returns the salary's ID, the stage reached (3: both saved) and the messages answered.
    Private Function PerquisiteRowSaved(name As String, pan As String, button As String, rowForm As Type, fill As Func(Of Form, Boolean), Optional page As String = "btnPerquisite", Optional pageSave As String = "SavePerquisiteCloseBtn", Optional setUp As Action(Of String) = Nothing) As Tuple(Of String, Integer, List(Of String))
        Dim emp As String = NewEmployee(name, pan)
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        Dim defaultForm = Function(formName As String) CType(forms.GetType().GetProperty(formName, BF).GetValue(forms), Form)
        Dim workspace As Form = defaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        Dim list As Form = defaultForm("FrmEditSalary")
        list.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(list, {Nothing, EventArgs.Empty})
        Dim f As Form = defaultForm("FrmSalaryDetails2026")
        PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick())
        f.Controls.Find("TxtFld1a", True)(0).Text = "600000"
        Dialogs.Answer(Sub() f.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(f, {Nothing, EventArgs.Empty}))
        Dim salaryId As String = ClsDLDataManager.GetScalarValue("select Salaryid from EmployeeSalaryDetails where EmpId = '" & emp & "' and FinYear = 2026").ToString
        ClsDLDataManager.executequery("insert into ScheduleSSalaryDetail (ID, ScheduleSId, PeriodTypeID, BasicSalary, Total) values ('" & Guid.NewGuid.ToString & "', '" & salaryId & "', 0, 600000, 600000)", False)
        If setUp IsNot Nothing Then setUp(salaryId)
        Dim stage As Integer = 0, ticks As Integer = 0, said As New List(Of String)
        Dim watcher As New Timer With {.Interval = 100}
        AddHandler watcher.Tick,
            Sub()
                ticks += 1
                For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not d.Visible OrElse Not d.Modal Then Continue For
                    Dim click = Sub(control As String) d.BeginInvoke(New Action(Sub() CType(d.Controls.Find(control, True)(0), Control).GetType().GetMethod("PerformClick").Invoke(d.Controls.Find(control, True)(0), Nothing)))
                    If ticks > 300 Then
                        d.DialogResult = DialogResult.Cancel : d.Close()
                    ElseIf rowForm.IsInstanceOfType(d) Then
                        If stage <> 1 Then Continue For
                        stage = 2
                        If Not fill(d) Then stage = 1 : Continue For
                        click("save_grid_changes_and_exit")
                    ElseIf TypeOf d Is QUAMEFEN.frmSalary2021 Then
                        If stage = 0 AndAlso d.Controls.Find(button, True)(0).Visible Then stage = 1 : click(button)
                        If stage = 2 AndAlso Not Application.OpenForms.Cast(Of Form)().Any(Function(o) rowForm.IsInstanceOfType(o)) Then stage = 3 : click(pageSave)
                    ElseIf d IsNot f Then
                        said.Add(TextsOf(d)) : d.DialogResult = DialogResult.Yes
                    End If
                Next
            End Sub
        watcher.Start()
        CType(f.Controls.Find(page, True)(0), Button).PerformClick()
        watcher.Stop() : watcher.Dispose()
        Dialogs.Answer(Sub() workspace.Dispose())
        Return Tuple.Create(salaryId, stage, said)
    End Function

    <Test>
    Public Sub SalaryScreenFitsTheWorkspaceAndItsPerquisiteRowFormsTakeKeys()
        Dim emp As String = NewEmployee("NEHA JOSHI", "ABMPJ1357J")
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        Dim defaultForm = Function(name As String) CType(forms.GetType().GetProperty(name, BF).GetValue(forms), Form)
        Dim workspace As Form = defaultForm("FrmRegular")
        Dialogs.Answer(Sub() workspace.Show())
        Dim list As Form = defaultForm("FrmEditSalary")
        list.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(list, {Nothing, EventArgs.Empty})
        Dim f As Form = defaultForm("FrmSalaryDetails2026")
        PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick())
        ' The salary screen's value boxes lie inside the workspace beside its menu, without scrolling sideways.
        Dim main = workspace.Controls.Find("PnlMain", True)(0), screen = main.RectangleToScreen(main.ClientRectangle)
        Dim boxes = {"TxtFld1a", "CmbYesNo", "TxtFld17"}.Select(Function(n) f.Controls.Find(n, True)(0)).Select(Function(c) c.RectangleToScreen(c.ClientRectangle)).ToList
        Dim inside = boxes.All(Function(r) screen.Left <= r.Left AndAlso r.Right <= screen.Right)
        ' The allowance grid's Amount lies right of its view: a click on its scroll bar's track right of the thumb brings it in.
        CType(f.Controls.Find("BtnOpenAllowances", True)(0), Button).PerformClick()
        Application.DoEvents()
        Dim allowances = CType(f.Controls.Find("DGVAllowances", True)(0), DataGridView), bar = allowances.Controls.OfType(Of HScrollBar)().First()
        For Each press In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(press, BF).Invoke(bar, {New MouseEventArgs(MouseButtons.Left, 1, bar.Width - 20, bar.Height \ 2, 0)})
        Next
        Dim amount = allowances.GetColumnDisplayRectangle(allowances.Columns("AllAmt").Index, False)
        Dialogs.Answer(Sub() CType(f.Controls.Find("Button6", True)(0), Button).PerformClick())
        f.Controls.Find("TxtFld1a", True)(0).Text = "600000"
        Dialogs.Answer(Sub() f.GetType().GetMethod("ToolStripButton3_Click", BF).Invoke(f, {Nothing, EventArgs.Empty}))
        ' Each row form of the Perquisite tab, opened by its button: its first row lies inside its row panel; two keys pressed while its rows are empty.
        Dim rows = {({"btnPerquisiteDomesticServant", "frmDomesticServantPerquisite"}), ({"btnPerquisiteEducation", "frmFreeEducationPerquisite"}), ({"btnPerquisiteMovableAsset", "frmMovableAssetSoldByEmployerPerquisite"}),
                    ({"btnPerquisiteFreeTransport", "frmFreeTransportPerquisite"}), ({"btnPerquisiteLunchRefreshment", "frmLunchRefreshmentPerquisite"}), ({"btnPerquisiteTravelTourAccomodation", "frmTravellingTouringPerquisite"}),
                    ({"btnPerquisiteClubFacility", "frmClubFacilityPerquisite"}), ({"btnPerquisiteEsop", "frmESOPPerquisite"}), ({"btnPerquisiteCreditCard", "frmCreditCardPerquisite"})}
        Dim opened As Integer = 0, pressed As Integer = 0, ticks As Integer = 0, failed As New List(Of String), done As Boolean = False
        Dim watcher As New Timer With {.Interval = 100}
        AddHandler watcher.Tick,
            Sub()
                ticks += 1
                For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not d.Visible OrElse Not d.Modal Then Continue For
                    If ticks > 600 Then
                        d.DialogResult = DialogResult.Cancel : d.Close()
                    ElseIf TypeOf d Is QUAMEFEN.frmSalary2021 Then
                        If opened = pressed AndAlso opened < rows.Length AndAlso d.Controls.Find(rows(opened)(0), True)(0).Visible AndAlso Application.OpenForms.Cast(Of Form).Count(Function(o) o.Modal AndAlso o.Visible) = 1 Then
                            opened += 1
                            Dim b = CType(d.Controls.Find(rows(opened - 1)(0), True)(0), Button)
                            d.BeginInvoke(New Action(Sub() b.PerformClick()))
                        ElseIf pressed = rows.Length AndAlso Not done AndAlso Application.OpenForms.Cast(Of Form).Count(Function(o) o.Modal AndAlso o.Visible) = 1 Then
                            done = True : d.BeginInvoke(New Action(Sub() CType(d.Controls.Find("PerquisiteCancelBtn", True)(0), Button).PerformClick()))
                        End If
                    ElseIf opened > pressed AndAlso d.GetType().Name = rows(opened - 1)(1) Then
                        If CType(d.GetType().GetField("ErrProv", BF).GetValue(d), Array).GetValue(0) Is Nothing Then Continue For
                        pressed += 1
                        Dim p = d.Controls.Find("Panel2", True)(0), seen = Rectangle.Intersect(p.RectangleToScreen(p.ClientRectangle), d.RectangleToScreen(d.ClientRectangle))
                        If p.Controls.Cast(Of Control).Any(Function(c) c.Visible AndAlso c.Top < 27 AndAlso Not seen.Contains(c.RectangleToScreen(c.ClientRectangle))) Then failed.Add(d.GetType().Name & ": first row outside its panel")
                        Try
                            For k As Integer = 1 To 2
                                d.GetType().GetMethod("OnKeyDown", BF).Invoke(d, {New KeyEventArgs(Keys.D1)})
                            Next
                        Catch ex As Exception
                            failed.Add(d.GetType().Name & ": " & ex.GetBaseException().Message)
                        End Try
                        d.BeginInvoke(New Action(Sub() d.Close()))
                    ElseIf d IsNot f AndAlso Not rows.Any(Function(r) r(1) = d.GetType().Name) Then
                        d.DialogResult = DialogResult.Yes
                    End If
                Next
            End Sub
        watcher.Start()
        CType(f.Controls.Find("btnPerquisite", True)(0), Button).PerformClick()
        watcher.Stop() : watcher.Dispose()
        Dialogs.Answer(Sub() workspace.Dispose())
        Assert.That(amount.Width > 0 AndAlso amount.Right <= allowances.ClientSize.Width, [Is].True, amount.ToString & " in " & allowances.ClientSize.ToString)
        Assert.That(inside, [Is].True, screen.ToString & " " & String.Join(" ", boxes))
        Assert.That(failed, [Is].Empty)
        Assert.That(pressed, [Is].EqualTo(rows.Length))
    End Sub

    <Test>
    Public Sub EditShowsTheStandardDeductionAndTaxableSalaryOfTheAmountsHeld()
        Dim emp As String = NewEmployee("MEERA IYER", "ABMPI5678M")
        ' As the sub-forms leave it: 17(1) raised to 13,27,000, the standard deduction and taxable salary of the first save of 1.
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a, fld1b, fld1c, fld2, fld337A, fld6, fld8, fld11, IsStandardDeduction, regime115BAC) values ('" & Guid.NewGuid.ToString & "', '" & CStr(Settings("gCurrentOrgID")) & "', '" & emp & "', 2026, 1327000, 0, 0, 0, 1, 0, 0, 0, 1, 'Y')", False)
        ' Annexure II of the 24Q tree lists the salary; Edit opens it.
        Dim opened = EditHeldSalary()
        Dim workspace As Form = opened.Workspace, f As Form = opened.Salary
        Dim shown = {"TxtFld337A", "TxtFld11"}.Select(Function(n) CDbl(f.Controls.Find(n, True)(0).Text)).ToArray
        Dialogs.Answer(Sub() workspace.Dispose())
        Assert.That(shown, [Is].EqualTo({75000.0, 1252000.0}))
    End Sub

    <Test>
    Public Sub GratuityExemptionCountsTheTypedYearsOfServiceUpToTheCap()
        Dim emp As String = NewEmployee("SURESH NAIR", "ABMPN2468Q")
        Settings("G_DeducteeID") = emp
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a) values ('" & Guid.NewGuid.ToString & "', '" & CStr(Settings("gCurrentOrgID")) & "', '" & emp & "', 2026, 720000)", False)
        Dim f As New QUAMEFEN.frmGratuity
        Dialogs.Answer(Sub() f.Show())
        ' Not covered by the Gratuity Act: half the average salary of the last ten months for each year
        ' of service, at most 20,00,000 and the gratuity received. The received amount goes in last,
        ' as its change recomputes the exemption.
        Dim exempt = Function(received As String, years As String, average As String) As Double
                         f.Controls.Find("txtTotServiceYears", True)(0).Text = years
                         f.Controls.Find("Last10MonthAvgSalary", True)(0).Text = average
                         f.Controls.Find("txtInputRent1", True)(0).Text = received
                         Return CDbl(f.Controls.Find("txtExemptedValue", True)(0).Text)
                     End Function
        ' 30,000 x 14 years of 6,00,000 received; 60,000 x 40 years = 24,00,000 is capped.
        Assert.That({exempt("600000", "14", "60000"), exempt("2500000", "40", "120000")}, [Is].EqualTo({420000.0, 2000000.0}))
        f.Close()
    End Sub

    <Test>
    Public Sub GratuityUnderTheActCountsTheYearsOfServiceTypedLast()
        Dim emp As String = NewEmployee("KIRAN RAO", "ABMPR1122K")
        Settings("G_DeducteeID") = emp
        ' 17(1) at 0, as Salary Details leaves it while no monthly breakdown is entered: the form still works on this salary.
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a) values ('" & Guid.NewGuid.ToString & "', '" & CStr(Settings("gCurrentOrgID")) & "', '" & emp & "', 2026, 0)", False)
        Dim f As New QUAMEFEN.frmGratuity
        Dialogs.Answer(Sub() f.Show())
        ' Covered by the Gratuity Act: 15 days' wages of 60,000 (26 to a month) for each of 11 years, 3,80,769 of the 5,00,000 received.
        Dialogs.Answer(Sub() CType(f.Controls.Find("IsCoveredUnderPaymentOfGratuityAct1972", True)(0), CheckBox).Checked = True)
        For Each box In {({"txtInputRent1", "500000"}), ({"txtLastDrawnSalary", "60000"}), ({"txtTotServiceYears", "11"})}
            f.Controls.Find(box(0), True)(0).Text = box(1)
        Next
        ' The boxes and the length-of-service pop-up button lie inside the form.
        Dim outside = {"txtInputRent1", "btnTotServiceYears", "txtTotServiceYears", "txtLastDrawnSalary", "txtExemptedValue"}.Where(Function(n)
                                                                                                                                 Dim c = f.Controls.Find(n, True)(0)
                                                                                                                                 Return Not f.ClientRectangle.Contains(f.RectangleToClient(c.RectangleToScreen(c.ClientRectangle)))
                                                                                                                             End Function).ToList
        Dim exempt As Double = CDbl(f.Controls.Find("txtExemptedValue", True)(0).Text)
        f.Close()
        Assert.That(outside, [Is].Empty)
        Assert.That(exempt, [Is].EqualTo(380769.0))
    End Sub

    <Test>
    Public Sub GratuityUnderTheActCountsAPartYearOfMoreThanSixMonthsAsAYear()
        Dim emp As String = NewEmployee("LATA PILLAI", "ABMPP3355L")
        Settings("G_DeducteeID") = emp
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a) values ('" & Guid.NewGuid.ToString & "', '" & CStr(Settings("gCurrentOrgID")) & "', '" & emp & "', 2026, 0)", False)
        Dim f As New QUAMEFEN.frmGratuity
        Dialogs.Answer(Sub() f.Show())
        Dialogs.Answer(Sub() CType(f.Controls.Find("IsCoveredUnderPaymentOfGratuityAct1972", True)(0), CheckBox).Checked = True)
        ' The dates picked, then the length-of-service pop-up opened and taken with its OK.
        Dim counted = Function(joined As Date, retired As Date) As String
                          CType(f.Controls.Find("JoiningDate", True)(0), DateTimePicker).Value = joined
                          CType(f.Controls.Find("RetirementDate", True)(0), DateTimePicker).Value = retired
                          Dialogs.Answer(Sub()
                                             CType(f.Controls.Find("btnTotServiceYears", True)(0), Button).PerformClick()
                                             CType(f.Controls.Find("RadButton1", True)(0), Telerik.WinControls.UI.RadButton).PerformClick()
                                         End Sub)
                          Return f.Controls.Find("txtTotServiceYears", True)(0).Text
                      End Function
        ' 9 years 6 months is 9 years; 9 years 6 months 1 day and 9 years 7 months are 10.
        Dim years = {counted(#3/15/2010#, #9/15/2019#), counted(#3/15/2010#, #9/16/2019#), counted(#3/15/2010#, #10/15/2019#)}
        f.Close()
        Assert.That(years, [Is].EqualTo({"9", "10", "10"}))
    End Sub

    <Test>
    Public Sub VoluntaryRetirementKeepsTheRule2BATickedBeforeTheAmount()
        Dim emp As String = NewEmployee("ASHA IYER", "ABMPI3344L")
        Settings("G_DeducteeID") = emp
        Dim salaryId As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a) values ('" & salaryId & "', '" & CStr(Settings("gCurrentOrgID")) & "', '" & emp & "', 2026, 0)", False)
        ClsDLDataManager.executequery("insert into ScheduleSSalaryDetail (ID, ScheduleSId, PeriodTypeID, BasicSalary, Total) values ('" & Guid.NewGuid.ToString & "', '" & salaryId & "', 0, 600000, 600000)", False)
        ' The summary row the salary screen keeps for the form.
        ClsDLDataManager.executequery("insert into RetirementBenefitVoluntarySummary (ParentRefId, ID, IsComputed) values ('" & salaryId & "', '" & Guid.NewGuid.ToString & "', 0)", False)
        ' Rule 2BA ticked, then 7,00,000 typed and saved: 5,00,000 exempt, and so once more when the form is opened again.
        Dim f As New QUAMEFEN.frmVoluntaryRetirement
        Dialogs.Answer(Sub() f.Show())
        CType(f.Controls.Find("IsFallingUnderRule2BA", True)(0), CheckBox).Checked = True
        f.Controls.Find("txtAmountReceived", True)(0).Text = "700000"
        Dialogs.Answer(Sub() CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick())
        f.Close()
        Dim again As New QUAMEFEN.frmVoluntaryRetirement
        Dialogs.Answer(Sub() again.Show())
        Dim shown = {CType(again.Controls.Find("IsFallingUnderRule2BA", True)(0), CheckBox).Checked.ToString, again.Controls.Find("txtExemptedAmt", True)(0).Text}
        again.Close()
        Assert.That(shown, [Is].EqualTo({"True", "500000"}))
    End Sub

    ' A 2026 salary of a new employee (with a monthly row of basic salary when given), made the current deductee, with its
    ' leave salary summary; returns the summary's ID.
    Private Function NewLeaveSalarySummary(ByVal name As String, ByVal pan As String, Optional ByVal basic As Integer = 0) As String
        Dim emp As String = NewEmployee(name, pan)
        Settings("G_DeducteeID") = emp
        Dim salaryId As String = Guid.NewGuid.ToString, summaryId As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a) values ('" & salaryId & "', '" & CStr(Settings("gCurrentOrgID")) & "', '" & emp & "', 2026, 0)", False)
        ClsDLDataManager.executequery("insert into RetirementBenefitLeaveSalarySummary (ParentRefId, ID, IsComputed) values ('" & salaryId & "', '" & summaryId & "', 0)", False)
        If basic > 0 Then ClsDLDataManager.executequery("insert into ScheduleSSalaryDetail (ID, ScheduleSId, PeriodTypeID, BasicSalary, Total) values ('" & Guid.NewGuid.ToString & "', '" & salaryId & "', 0, " & basic & ", " & basic & ")", False)
        Return summaryId
    End Function

    <Test>
    Public Sub LeaveSalaryKeepsTheServiceDatesChosenBeforeTheAmount()
        Dim summaryId As String = NewLeaveSalarySummary("VINOD MENON", "ABMPM6677V")
        ' Dates as MyApplication_Startup sets them (en-US, day first). The length-of-service panel: 01/04/2000 to 31/03/2026
        ' confirmed with OK, then the leave salary received typed, and Save & Close.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture, said As List(Of String)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False)
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
        Dim f As New QUAMEFEN.frmLeaveSalaryBenfits
        Try
            said = Dialogs.Answer(Sub() f.Show())
            CType(f.Controls.Find("btnDurationofserviceperiod", True)(0), Button).PerformClick()
            CType(f.Controls.Find("JoiningDate", True)(0), DateTimePicker).Value = New Date(2000, 4, 1)
            CType(f.Controls.Find("RetirementDate", True)(0), DateTimePicker).Value = New Date(2026, 3, 31)
            CType(f.Controls.Find("RadButton1", True)(0), Button).PerformClick()
            f.Controls.Find("LeaveSalaryAtRetirementTime", True)(0).Text = "300000"
            said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find("save_grid_changes_and_exit", True)(0), Button).PerformClick()))
        Finally
            f.Dispose()
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Dim row As DataRow = ClsDLDataManager.ReturnDT("select JoiningDate, RetirementDate, LeaveSalaryAtRetirementTime from RetirementBenefitLeaveSalary where ParentRefId = '" & summaryId & "'").Rows(0)
        Assert.That(row.ItemArray.Select(Function(v) If(TypeOf v Is Date, Format(v, "yyyy-MM-dd"), CStr(CDbl(If(IsDBNull(v), -1, v))))), [Is].EqualTo({"2000-04-01", "2026-03-31", "300000"}), String.Join(" | ", said))
    End Sub

    <Test>
    Public Sub LeaveEntitledDuringServiceIsSavedFromTheLeaveSalaryScreen()
        Dim summaryId As String = NewLeaveSalarySummary("ASHA NAIR", "ABMPN8899N", 600000)
        ' The leave entitled during service, from the leave salary screen: 10 years of service at 30 days a year, Save & Close: 300 days.
        Dim f As New QUAMEFEN.frmLeaveSalaryBenfits, said As List(Of String)
        Try
            said = Dialogs.Answer(Sub() f.Show())
            said.AddRange(Dialogs.Answer(Sub() CType(f.Controls.Find("btnleaveentitledduring", True)(0), Button).PerformClick(), work:=
                Function(d As Form)
                    If TypeOf d IsNot QUAMEFEN.frmLeaveEntitledBenefit Then Return False
                    d.BeginInvoke(New Action(Sub()
                                                 Try
                                                     d.Controls.Find("YearsOfService1", True)(0).Text = "10"
                                                     d.Controls.Find("LeaveEntitledPerYear1", True)(0).Text = "30"
                                                     CType(d.Controls.Find("save_grid_changes_and_exit", True)(0), Telerik.WinControls.UI.RadButton).PerformClick()
                                                 Finally
                                                     d.Close()
                                                 End Try
                                             End Sub))
                    Return True
                End Function))
        Finally
            f.Dispose()
        End Try
        Dim stored = ClsDLDataManager.ReturnDT("select l.LeaveDuringServicePeriod, d.TotalNoOfLeave from RetirementBenefitLeaveSalary l inner join RetirementBenefitLeaveSalaryEntitledDetail d on d.RetirementBenefitLeaveSalaryId = l.ID where l.ParentRefId = '" & summaryId & "' and d.TotalNoOfLeave > 0")
        Assert.That(stored.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(0)) & "/" & CDbl(r(1))), [Is].EqualTo({"300/300"}), String.Join(" | ", said))
    End Sub

    <Test>
    Public Sub ChildrenEducationAllowanceForTwoChildrenExemptsTheCapOfEach()
        Dim emp As String = NewEmployee("MOHAN DAS", "ABMPD5566M")
        Settings("G_DeducteeID") = emp
        Dim salaryId As String = Guid.NewGuid.ToString
        ' The old regime (the 115BAC opt-out), under which the allowance is exempt.
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a, regime115BAC) values ('" & salaryId & "', '" & CStr(Settings("gCurrentOrgID")) & "', '" & emp & "', 2026, 0, 'N')", False)
        ClsDLDataManager.executequery("insert into ScheduleSSalaryDetail (ID, ScheduleSId, PeriodTypeID, BasicSalary, Total) values ('" & Guid.NewGuid.ToString & "', '" & salaryId & "', 0, 600000, 600000)", False)
        ClsDLDataManager.executequery("insert into AllowanceChildrenEducationSummary (ParentRefId, ID, IsAllowanceComputed) values ('" & salaryId & "', '" & Guid.NewGuid.ToString & "', 0)", False)
        ' "Two children" picked and 3,000 received: 100 a month for each child, 2,400 of it exempt and 600 taxable.
        Dim f As New QUAMEFEN.frmChildEducationAllowance
        Dialogs.Answer(Sub() f.Show())
        Dim children = CType(f.Controls.Find("ddlNoOfChildren1", True)(0), Telerik.WinControls.UI.RadDropDownList)
        Dialogs.Answer(Sub() children.SelectedIndex = children.FindStringExact("Two children"))
        f.Controls.Find("txtAllowanceReceived1", True)(0).Text = "3000"
        Dim shown = {f.Controls.Find("txtEA1", True)(0).Text, f.Controls.Find("txtTA1", True)(0).Text}
        f.Close()
        Assert.That(shown, [Is].EqualTo({"2400", "600"}))
    End Sub

    <Test>
    Public Sub AccommodationOfAYearBefore2023IsValuedAtTheOldRateInSeptember()
        Dim emp As String = NewEmployee("LEELA PILLAI", "ABMPP7788P")
        Settings("G_DeducteeID") = emp
        Program.GetType("QUAMEFEN.modCommon").GetField("gCurrentFinyear", BF).SetValue(Nothing, 2022)
        ClsDLDataManager.gCurrentFinyear = 2022
        Dim salaryId As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a) values ('" & salaryId & "', '" & CStr(Settings("gCurrentOrgID")) & "', '" & emp & "', 2022, 0)", False)
        ClsDLDataManager.executequery("insert into ScheduleSSalaryDetail (ID, ScheduleSId, PeriodTypeID, BasicSalary, Total) values ('" & Guid.NewGuid.ToString & "', '" & salaryId & "', 0, 1200000, 1200000)", False)
        ' September of 2022-23: accommodation owned by the employer in a city above 25 lakh, salary 1,00,000: 15% of it, 15,000.
        Dim f As New QUAMEFEN.frmAccomodationOtherThanHotelPerquisite
        Dialogs.Answer(Sub() f.Show())
        Dim city = CType(f.Controls.Find("ddCityPopulation6", True)(0), Telerik.WinControls.UI.RadDropDownList)
        Dialogs.Answer(Sub() city.SelectedIndex = city.FindStringExact("Population above 25 lakh (40 lakh from Sep 2023)"))
        CType(f.Controls.Find("chkIsEmployer6", True)(0), CheckBox).Checked = True
        f.Controls.Find("txtSalary6", True)(0).Text = "100000"
        Dim shown As String = f.Controls.Find("txtPerquisiteValue6", True)(0).Text
        f.Close()
        Assert.That(shown, [Is].EqualTo("15000"))
    End Sub

    <Test>
    Public Sub ClubFacilityMonthWhoseOfficialUseAndRecoveryMeetTheSpendSettles()
        Settings("G_DeducteeID") = NewEmployee("ANIL MEHTA", "ABMPM2468A")
        ' September: 6,604.96 spent, 2,103.97 of it for official use and 4,500.99 recovered leave nothing taxable.
        Dim f As New QUAMEFEN.frmClubFacilityInfoPerquisite("Club", Guid.NewGuid.ToString)
        Dialogs.Answer(Sub() f.Show())
        For Each box In {({"txtAmountSpent6", "6604.96"}), ({"txtSalary6", "2103.97"}), ({"txtAmoRec6", "4500.99"})}
            f.Controls.Find(box(0), True)(0).Text = box(1)
        Next
        Dim shown As Double = CDbl(f.Controls.Find("txtTP6", True)(0).Text)
        f.Close()
        Assert.That(shown, [Is].EqualTo(0).Within(0.005))
    End Sub

    <Test>
    Public Sub CreditCardMonthWhoseOfficialUseAndRecoveryMeetTheSpendSettles()
        Settings("G_DeducteeID") = NewEmployee("RENU JOSHI", "ABMPJ8642R")
        ' April: 6,604.96 spent, 2,103.97 of it for official use and 4,500.99 recovered leave nothing taxable.
        Dim f As New QUAMEFEN.frmCreditCardInfoPerquisite("Card", Guid.NewGuid.ToString)
        Dialogs.Answer(Sub() f.Show())
        For Each box In {({"txtAmountSpent1", "6604.96"}), ({"txtSalary1", "2103.97"}), ({"txtAmoRec1", "4500.99"})}
            f.Controls.Find(box(0), True)(0).Text = box(1)
        Next
        Dim shown As Double = CDbl(f.Controls.Find("txtTP1", True)(0).Text)
        f.Close()
        Assert.That(shown, [Is].EqualTo(0).Within(0.005))
    End Sub

    <Test>
    Public Sub ClubFacilityTwelfthRowWhoseOfficialUseAndRecoveryMeetTheSpendSettles()
        Settings("G_DeducteeID") = NewEmployee("SUNIL BOSE", "ABMPB1357S")
        Dim f As New QUAMEFEN.frmClubFacilityPerquisite
        Dialogs.Answer(Sub() f.Show())
        ' Eleven presses of Alt+A ("Add new row") bring in row 12: 6,604.96 spent, 2,103.97 of it for official use and 4,500.99 recovered.
        For i As Integer = 1 To 11
            f.GetType().GetMethod("OnKeyDown", BF).Invoke(f, {New KeyEventArgs(Keys.A Or Keys.Alt)})
        Next
        Dim row = {"txtAmountSpent12", "txtSalary12", "txtAmoRec12"}.Select(Function(n) f.Controls.Find(n, True)(0)).ToArray
        Dim open As Boolean = row.All(Function(b) b.Visible)
        row(0).Text = "6604.96" : row(1).Text = "2103.97" : row(2).Text = "4500.99"
        Dim shown As Double = CDbl(f.Controls.Find("txtTP12", True)(0).Text)
        f.Close()
        Assert.That({open, Math.Round(shown, 2) = 0}, [Is].EqualTo({True, True}))
    End Sub

    <Test>
    Public Sub ACompanysSalaryEditedKeepsField4bShut()
        Dim emp As String = NewEmployee("NEHA GUPTA", "ABMPG1357N")
        Dim org As String = CStr(Settings("gCurrentOrgID"))
        ClsDLDataManager.executequery("update OrganizationMaster set OrgType = 'C' where OrgId = '" & org & "'", False)
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Salaryid, Orgid, Empid, FinYear, fld1a, fld1b, fld1c, fld2, fld4b, fld337A, fld6, fld8, fld11, IsStandardDeduction, regime115BAC) values ('" & Guid.NewGuid.ToString & "', '" & org & "', '" & emp & "', 2026, 600000, 0, 0, 0, 0, 0, 0, 0, 0, 1, 'N')", False)
        ' Only a government's (A) or state's (S) employees may enter 4b (entertainment allowance): Edit of a company's
        ' salary leaves the box shut.
        Dim opened = EditHeldSalary()
        Dim open As Boolean = opened.Salary.Controls.Find("TxtFld4b", True)(0).Enabled
        Dialogs.Answer(Sub() opened.Workspace.Dispose())
        Assert.That(open, [Is].False)
    End Sub

    <Test>
    Public Sub AnEmployeeWithoutAJoiningDateChosenOnTheSalaryOf2015KeepsHisBirthDate()
        Dim emp As String = NewEmployee("RAVI KUMAR", "ABMPK1357M")
        ClsDLDataManager.executequery("update DeducteeMaster set DateOfJoining = null where DeducteeID = '" & emp & "'", False)
        Program.GetType("QUAMEFEN.modCommon").GetField("gCurrentFinyear", BF).SetValue(Nothing, 2015)
        ClsDLDataManager.gCurrentFinyear = 2015
        Dim f As New QUAMEFEN.FrmSalaryDetails2013
        Dim said = Dialogs.Answer(Sub() f.Show())
        ' The employee is picked from the search the button opens; any message after it is answered and kept.
        said.AddRange(Dialogs.Answer(Sub() PickFirstEmployee(Sub() CType(f.Controls.Find("Button3", True)(0), Button).PerformClick()), work:=Function(d) TypeOf d Is QUAMEFEN.FrmSearchDeductee))
        Dim born As Date = CType(f.Controls.Find("DateTimePickerDOB", True)(0), DateTimePicker).Value
        f.Close()
        Assert.That(born, [Is].EqualTo(New Date(1985, 6, 1)), String.Join(" | ", said))
    End Sub

End Class
