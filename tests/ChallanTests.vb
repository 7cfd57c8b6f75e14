' Drives the challan features of the tax-return program through its own forms and module, as a
' user would. The tests cover saving challans with a bank and serial numbers, the month filter on
' unlinked deductions, the challan report and ITNS 281 form, amounts in words, Excel export and
' import, the TDS and TCS interest calculators, and listing and verifying challans against a local
' OLTAS server process. Every test first calls OpenReturn to set the program's global state, then
' opens FrmRegular and works the forms that the program itself creates. Modal dialogs are answered
' by Windows Forms timers, because their ticks still run inside a modal loop while the
' PerformClick that opened the dialog has not yet returned.
Imports NUnit.Framework
Imports DataAccessLayer
Imports System.Reflection

' Challans, through the program's own screens and modules. The program's
' module and controls are Friend, so they are reached by reflection.
<TestFixture>
Public Class ChallanTests
    ''' <summary>
    ''' Covers instance, shared, public and non-public members, so private control fields and Friend
    ''' module fields can be reached.
    ''' </summary>
    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    ''' <summary>
    ''' Any public type of the program gives its assembly, and the Friend types are looked up by
    ''' name from there.
    ''' </summary>
    Private ReadOnly Program As Assembly = GetType(QUAMEFEN.FrmChallanList).Assembly

    <SetUp>
    Public Sub DatesAsTheProgramSetsThem()
        ' The False stops the user's regional settings on the machine from overriding the culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False)
        ' Date text such as the values typed into the forms below is read day first, so a pair
        ' like 07/05 means the seventh day of the fifth month.
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
    End Sub

    ''' <summary>
    ''' Returns Nothing if no field has that name, so a misspelt control name fails only later, at
    ''' the cast or the call on the result.
    ''' </summary>
    Private Function Member(o As Object, name As String) As Object
        Return o.GetType().GetField(name, BF)?.GetValue(o)
    End Function

    ' The return the user opened (ReturnType sets these) and the program's own form instances.
    Private Function OpenReturn(orgName As String, year As Integer, quarter As Integer, form As String, Optional tan As String = "") As String
        ' The organisation is saved through the data layer before any screen opens, because the
        ' screens read it from the database.
        Dim org As New ClsDLOrganization("")
        org.Oname = orgName
        org.OArchive = 0
        org.OTan = tan
        ' The save must succeed before NeworgID is read further down, so these calls must stay in
        ' this order.
        Assert.That(org.save1(), [Is].True)
        ' modCommon is Friend, so its globals are set by reflection and not by name in code.
        Dim common As Type = Program.GetType("QUAMEFEN.modCommon")
        ' These globals stay set on the shared module after the test, so every test calls
        ' OpenReturn to set them afresh.
        common.GetField("gCurrentFinyear").SetValue(Nothing, year)
        common.GetField("gCurrentQuarter").SetValue(Nothing, quarter)
        common.GetField("gCurrentFormCode").SetValue(Nothing, form)
        ' The ID returned here is put straight into the SQL filters of the tests, so each test
        ' sees only its own organisation's rows.
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = ClsDLOrganization.NeworgID.ToString()
        Return QUAMEFEN.My.MySettings.Default.gCurrentOrgID
    End Function

    ''' <summary>
    ''' Reads the form through My.Forms, which builds a default instance on first access and returns
    ''' that same instance afterwards, so the test and the program work on one object.
    ''' </summary>
    Private Function ProgramForm(name As String) As Form
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name, BF).GetValue(forms), Form)
    End Function

    <Test>
    Public Sub ChallansEnteredFromTheChallanListAreSavedWithTheirBankAndSerials()
        ' Demo mode: the first tax year (2026-27) and its first quarter; New picks the 2026 form.
        Dim org As String = OpenReturn("Challan Entry Co", 2026, 1, "26Q")
        ' FrmRegular is the window the challan list is opened from; it is disposed at the end of
        ' the test.
        Dim regular As Form = ProgramForm("FrmRegular")
        regular.Show()
        ' The program's OpenChallan is invoked by reflection with the form code, much as its own
        ' menu would call it.
        Dialogs.Answer(Sub() regular.GetType().GetMethod("OpenChallan").Invoke(regular, {"26Q"}))
        Dim list As Form = ProgramForm("FrmChallanParameter")
        Dialogs.Answer(Sub() CType(Member(list, "_TlsNewChln"), ToolStripItem).PerformClick())
        Dim entry As Form = ProgramForm("FrmTaxDepositTrial2026")
        Assert.That(entry.Visible, [Is].True)
        ' Fills one challan and presses OK: month is an index into the month list, with 0 for its
        ' first entry, and tax, serial and deposit date are typed as text.
        Dim save = Function(month As Integer, tax As String, serial As String, deposited As String) As List(Of String)
                       CType(Member(entry, "_cmbTaxDepositMonthValue"), Object).SelectedIndex = month
                       CType(Member(entry, "_txtDtIncomeTax"), Control).Text = tax
                       CType(Member(entry, "_txtDtChallanNo"), Control).Text = serial
                       CType(Member(entry, "_txtDtDateDeposit"), Control).Text = deposited
                       ' The list that Dialogs.Answer returns is passed back to the caller; No is
                       ' the answer it is given for the questions the form asks.
                       Return Dialogs.Answer(Sub() CType(Member(entry, "_tlsBtnTaxDtOk"), ToolStripItem).PerformClick(), DialogResult.No)
                   End Function
        ' Saved before a bank is given: the form asks for the BSR code and saves nothing.
        save(0, "1500", "00081", "07/05/2026")
        ' GetScalarValue returns text, so the count is compared with the string "0".
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from HeadEntryTaxDeposit2013 where OrgId = '" & org & "'"), [Is].EqualTo("0"))
        ' Add Bank: the bank details dialog saves the organisation's bank, which the challan then takes.
        Dim bank As New Timer With {.Interval = 100}
        AddHandler bank.Tick, Sub()
                                  Dim d As Form = Application.OpenForms.OfType(Of QUAMEFEN.FrmEnterBankDetails)().FirstOrDefault(Function(x) x.Visible)
                                  If d Is Nothing Then Return
                                  ' The timer is stopped before filling the dialog, so it fills it
                                  ' only once.
                                  bank.Stop()
                                  For Each v In {({"TxtBankName", "STATE BANK"}), ({"TxtBankBranch", "PUNE MAIN"}), ({"TxtBankBSRCode", "0510002"})}
                                      ' Find searches all nested controls, and the first match
                                      ' takes the text.
                                      d.Controls.Find(v(0), True)(0).Text = v(1)
                                  Next
                                  ' Button1 saves the bank; the dialog is then closed so that the
                                  ' Add Bank click returns.
                                  Dialogs.Answer(Sub() CType(d.Controls.Find("Button1", True)(0), Object).PerformClick())
                                  d.Close()
                              End Sub
        bank.Start()
        CType(Member(entry, "_BtnAddBank"), Object).PerformClick()
        ' By this point the dialog has closed and the timer has stopped, so it is no longer
        ' needed.
        bank.Dispose()
        ' The BSR code from the dialog must now be on the challan, or the next saves would again
        ' save nothing.
        Assert.That(CType(Member(entry, "_txtDtBankCode"), Control).Text, [Is].EqualTo("0510002"))
        save(0, "1500", "00081", "07/05/2026")
        ' The second challan takes the second month in the list; serials are given in the order
        ' the challans are saved, so 00081 gets 1 and 00082 gets 2.
        save(1, "900", "00082", "07/06/2026")
        Dim saved As DataTable = ClsDLDataManager.getTable("select h.ChallanNo, h.BSRCode, h.TotalAmount, s.SerialNumber from HeadEntryTaxDeposit2013 h join ChallanSerial s on h.ChallanID = s.ChallnID where h.OrgId = '" & org & "' order by h.ChallanNo", True, False)
        ' Each joined row reads serial, BSR code, total and serial number, for example 00081,
        ' 0510002, 1500 and 1.
        Assert.That(saved.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) Convert.ToString(v)))),
                    [Is].EqualTo({"00081 0510002 1500 1", "00082 0510002 900 2"}))
        ' Checks that the branch typed in the dialog was stored with the organisation's bank, not
        ' only on the challan.
        Assert.That(ClsDLDataManager.GetScalarValue("select BankBranch from OrgBankDetails where Orgid = '" & org & "' and BSRCode = '0510002'"), [Is].EqualTo("PUNE MAIN"))
        regular.Dispose()
    End Sub

    <Test>
    Public Sub ChallanFormListsTheUnlinkedDeductionsOfTheChosenMonth()
        ' This test starts from a fresh organisation, so only the two deductions added below can
        ' be listed.
        Dim org As String = OpenReturn("Challan Month Co", 2026, 1, "26Q")
        ' Two deductions not yet on a challan: one paid in April 2026, one in January 2027 (same tax year).
        For Each d In {({"APRIL PAYEE", "2026-04-15"}), ({"JANUARY PAYEE", "2027-01-15"})}
            Dim ded As String = Guid.NewGuid.ToString
            ' Each deductee gets a new GUID, and the transaction inserted next refers to that
            ' GUID.
            ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN) values ('" & org & "', '" & ded & "', 1, '" & d(0) & "', 'ABCPK1111K')", False)
            ' An empty Challanid leaves the transaction off any challan, which is what makes it
            ' unlinked.
            ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, Challanid, DeducteeId, SectionCode, Finyear, FormCode, PaymentAmount, TotalTaxDeductedorCollected, DateAmountPaid, DateTaxDeducted) values ('" & org & "', '" & Guid.NewGuid.ToString & "', '', '" & ded & "', '1027', 2026, '26Q', 10000, 1000, '" & d(1) & "', '" & d(1) & "')", False)
        Next
        Dim regular As Form = ProgramForm("FrmRegular")
        regular.Show()
        Dialogs.Answer(Sub() regular.GetType().GetMethod("OpenChallan").Invoke(regular, {"26Q"}))
        Dialogs.Answer(Sub() CType(Member(ProgramForm("FrmChallanParameter"), "_TlsNewChln"), ToolStripItem).PerformClick())
        Dim entry As Form = ProgramForm("FrmTaxDepositTrial2026")
        ' The user picks May, then April, in the month list.
        CType(Member(entry, "_cmbTaxDepositMonthValue"), Object).SelectedIndex = 1
        CType(Member(entry, "_cmbTaxDepositMonthValue"), Object).SelectedIndex = 0
        Dim listed As ListView = CType(Member(entry, "_lstTaxDepositDetail"), ListView)
        ' SubItems(1) is the column with the deductee's name; only the deduction of the chosen
        ' month may be listed.
        Assert.That(listed.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text), [Is].EqualTo({"APRIL PAYEE"}))
        regular.Dispose()
    End Sub

    <Test>
    Public Sub ChallanReportListsTheChallansAndFillsTheITNS281Form()
        ' The TAN given here is the one the ITNS 281 boxes must show.
        Dim org As String = OpenReturn("Challan Report Co", 2026, 1, "26Q", "PNER12345E")
        For Each c In {({"00091", "2600"}), ({"00092", "700"})}
            ' The challans are saved through the data layer, not the entry form, so the report has
            ' rows to list.
            Dim challan As New ClsDLChallan(org, 2026, 2)
            challan.FormCode = "26Q" : challan.Ch_Qtr = 1 : challan.ChallanNo = c(0) : challan.BSRCode = "0510002"
            challan.DateDeposit = New Date(2026, 6, 7) : challan.IncomeTax = CDbl(c(1)) : challan.TotalAmount = CDbl(c(1))
            ' saveChallan must succeed for both challans, or the list asserted below would come up
            ' short.
            Assert.That(challan.saveChallan("admin", ""), [Is].True)
        Next
        Dim regular As Form = ProgramForm("FrmRegular")
        regular.Show()
        Dialogs.Answer(Sub() regular.GetType().GetMethod("OpenChallan").Invoke(regular, {"26Q"}))
        ' Report in the challan list opens the report dialog listing the year's challans; the user double-clicks the
        ' current challan, printed on the ITNS 281 form, filled from the organisation and the challan.
        Dim info As Form = ProgramForm("frmTaxChallanInfo"), itns As Form = ProgramForm("TaxChallan")
        ' These locals are filled by the handlers and the timer, and are read once the report
        ' click returns.
        Dim tan As String = "", companies As String = "", listed As New List(Of String), started As Boolean
        ' Load runs when the ITNS form is shown, before the timer closes it, so the filled boxes
        ' can be read here.
        AddHandler itns.Load, Sub()
                                  ' The TAN is spread over the ten boxes _t1 to _t10, and joining
                                  ' them in order gives the ten-character TAN.
                                  tan = String.Concat(Enumerable.Range(1, 10).Select(Function(i) CType(Member(itns, "_t" & i), Control).Text))
                                  companies = CType(Member(itns, "_txtcompanies"), Control).Text
                              End Sub
        Dim user As New Timer With {.Interval = 100}
        AddHandler user.Tick, Sub()
                                  ' Giving the modal ITNS form a DialogResult closes it, so the
                                  ' double-click can return.
                                  If itns.Visible Then itns.DialogResult = DialogResult.OK
                                  ' The started flag makes the grid be read and double-clicked
                                  ' only once, however many ticks follow.
                                  If Not info.Visible OrElse started Then Return
                                  started = True
                                  ' BeginInvoke lets this tick return before the double-click
                                  ' opens the ITNS form, so later ticks can still close that form.
                                  info.BeginInvoke(Sub()
                                                       Try
                                                           ' The grid is a Telerik RadGridView, and its cells
                                                           ' are read by column name.
                                                           Dim grid = CType(Member(info, "_DataGridViewChallan"), Telerik.WinControls.UI.RadGridView)
                                                           For i As Integer = 0 To grid.Rows.Count - 1
                                                               listed.Add(Convert.ToString(grid.Rows(i).Cells("Challan No").Value))
                                                           Next
                                                           ' a double-click on the current (first) challan, not clicked before
                                                           Dialogs.Answer(Sub() GetType(Control).GetMethod("OnDoubleClick", BF).Invoke(grid, {EventArgs.Empty}))
                                                       Finally
                                                           ' The report dialog is closed even if reading the
                                                           ' grid fails, so the Report click below returns and
                                                           ' the test does not hang.
                                                           info.Close()
                                                       End Try
                                                   End Sub)
                              End Sub
        user.Start()
        CType(Member(ProgramForm("FrmChallanParameter"), "_TlsReport"), ToolStripItem).PerformClick()
        ' PerformClick returns only after the report dialog has closed, so by now the locals have
        ' been filled.
        user.Stop()
        ' Both saved challans are expected, in order of their serial numbers.
        Assert.That(listed, [Is].EqualTo({"00091", "00092"}))
        Assert.That(tan, [Is].EqualTo("PNER12345E"))
        Assert.That(companies, [Is].EqualTo("NON-COMPANIES"))
        regular.Dispose()
    End Sub

    ' The ITNS 281 form puts the challan amount's words by place into its boxes: an amount of exactly one hundred
    ' gave no words, so its hundreds box read Zero.
    <Test>
    Public Sub ChallanAmountOfOneHundredIsSpelledInWords()
        ' The amount is passed as text, and the words that come back are checked for the hundreds
        ' place.
        Dim words As Object = Program.GetType("QUAMEFEN.modCommon").GetMethod("CurrencyToWordE_Challan").Invoke(Nothing, {"100"})
        Assert.That(words, Does.Contain("One Hundred"))
    End Sub

    <Test>
    Public Sub ChallansExportedToExcelAreImportedIntoAnotherReturn()
        ' The challans are exported from this organisation and imported into a second one further
        ' down.
        Dim from As String = OpenReturn("Challan Export Co", 2026, 1, "26Q")
        Dim ids As New List(Of String)
        For Each c In {({"00077", "3"}), ({"00078", "4"})}
            ' The third argument is read from the challan's pair, so the two challans differ in
            ' it.
            Dim challan As New ClsDLChallan(from, 2026, CInt(c(1)))
            challan.FormCode = "26Q" : challan.Ch_Qtr = 1 : challan.ChallanNo = c(0) : challan.BSRCode = "0510002"
            challan.DateDeposit = New Date(2026, 6, 6) : challan.IncomeTax = 2500 : challan.TotalAmount = 2500 : challan.SectionCode = "1027"
            Assert.That(challan.saveChallan("admin", ""), [Is].True)
            ' The challan form numbers each saved challan in ChallanSerial (SaveAndNext).
            ClsDLDataManager.executequery("insert into ChallanSerial (ChallnID, SerialNumber) values ('" & challan.ChallanID & "', " & (ids.Count + 1) & ")", False)
            ids.Add(challan.ChallanID)
        Next
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ChallanExport")
        ' The folder is emptied first, so the file checked below can only come from this export.
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        ' ImportToolStripMenuItem1_Click -> ExportEmpFile -> FillEmpinExcel (the folder dialog left out).
        Dialogs.Answer(Sub() Program.GetType("QUAMEFEN.modCommon").GetMethod("FillEmpinExcel", BF).Invoke(Nothing,
                                      New Object() {"Deposit26Q2013.xls", ids.ToArray(), folder, 5, 2026, "26Q"}))
        ' The exported file name carries the year 2026 in place of the 2013 in the name passed in,
        ' and that is the path the open dialog is given.
        Dim file As String = IO.Path.Combine(folder, "Deposit26Q2026.xls")
        ' Another return imports the sheet through its challan list: the file picked in the open dialog, then
        ' Validate in the import screen finds the month of the second challan (July) outside the quarter; the user
        ' corrects it and validates again.
        Dim into As String = OpenReturn("Challan Import Co", 2026, 1, "26Q")
        Dim regular As Form = ProgramForm("FrmRegular")
        regular.Show()
        Dialogs.Answer(Sub() regular.GetType().GetMethod("OpenChallan").Invoke(regular, {"26Q"}))
        Dim parameter As Form = ProgramForm("FrmChallanParameter")
        ' giveUp caps the wait at a minute; after that, every dialog falls to the last branch and
        ' is answered OK, which lets the import click return instead of hanging.
        Dim errors As New List(Of String), told As New List(Of String), giveUp As Date = Now.AddSeconds(60), busy As Boolean
        Dim user As New Timer With {.Interval = 100}
        AddHandler user.Tick, Sub()
                                  For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                      ' Only visible modal windows are handled, since those are
                                      ' the ones blocking the import click.
                                      If Not (f.Modal AndAlso f.Visible) Then Continue For
                                      ' While busy, the import screen is busy validating, and it
                                      ' is not touched again until that work ends.
                                      If busy AndAlso TypeOf f Is QUAMEFEN.FrmImportExcel Then Continue For
                                      ' The file dialog is recognised by its name box, which still
                                      ' holds Deposit.xls; the full path is typed over it and Open
                                      ' is pressed.
                                      Dim name As Control = AllControls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Text = "Deposit.xls")
                                      If name IsNot Nothing AndAlso Now < giveUp Then
                                          name.Text = file
                                          AllControls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                      ElseIf TypeOf f Is QUAMEFEN.FrmImportExcel AndAlso Now < giveUp Then
                                          ' DSOrg holds the rows read from the sheet; its first
                                          ' table is the one corrected below.
                                          Dim sheet As DataTable = CType(f.GetType().GetField("DSOrg", BF).GetValue(f), DataSet).Tables(0)
                                          busy = True
                                          ' Validation runs through BeginInvoke, so this tick
                                          ' returns before the screen's own message boxes appear.
                                          f.BeginInvoke(Sub()
                                                            Try
                                                                CType(Member(f, "_btnValidate"), Object).PerformClick()
                                                                ' Only the first validation's error count is
                                                                ' recorded, so exactly one entry is expected below.
                                                                errors.Add(CType(Member(f, "_Label2"), Control).Text)
                                                                ' Rows(1) is the second challan, since rows are
                                                                ' counted from zero; its month is set back inside
                                                                ' the quarter before validating again.
                                                                sheet.Rows(1)("Month") = "June"
                                                                CType(Member(f, "_btnValidate"), Object).PerformClick()
                                                            Finally
                                                                ' The screen may already have closed itself after a
                                                                ' clean validation, so it is closed only if it still
                                                                ' exists.
                                                                If Not f.IsDisposed Then f.Close()
                                                                busy = False
                                                            End Try
                                                        End Sub)
                                      Else
                                          ' The text of every control is kept for the assertion
                                          ' messages, and OK closes the modal window.
                                          told.Add(String.Join(" ", AllControls(f).Select(Function(c) c.Text))) : f.DialogResult = DialogResult.OK
                                      End If
                                  Next
                              End Sub
        user.Start()
        CType(Member(parameter, "_ToolStripMenuItem4"), ToolStripItem).PerformClick()
        user.Stop()
        ' The failure message lists every dialog answered, to show where the import stopped.
        Assert.That(errors, [Is].EqualTo({"Total Error(s) : 1"}), String.Join(" | ", told))
        ' Both challans must now be in the second organisation with their section code and month
        ' 3.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from HeadEntryTaxDeposit2013 where OrgId = '" & into & "' and ChallanMonth = 3 and ChallanNo in ('00077', '00078') and SectionCode = '1027'"), [Is].EqualTo("2"), String.Join(" | ", told))
        regular.Dispose()
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        ' Walks the control tree depth first, listing each control before its descendants; the
        ' sequence is built lazily, so it reflects the controls present when it is read.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    <Test>
    Public Sub InterestOnLateDepositIsCalculatedIntoTheChallan()
        OpenReturn("Challan Interest Co", 2026, 1, "26Q")
        Dim regular As Form = ProgramForm("FrmRegular")
        regular.Show()
        Dialogs.Answer(Sub() regular.GetType().GetMethod("OpenChallan").Invoke(regular, {"26Q"}))
        Dialogs.Answer(Sub() CType(Member(ProgramForm("FrmChallanParameter"), "_TlsNewChln"), ToolStripItem).PerformClick())
        Dim entry As Form = ProgramForm("FrmTaxDepositTrial2026")
        ' The tax is entered before the calculator opens, since the interest is worked out on it.
        CType(Member(entry, "_txtDtIncomeTax"), Control).Text = "900"
        ' The challan form's Interest Calculator: deducted 10 April, due 7 May, deposited 7 June; Get Amount.
        Dim months As String = "", user As New Timer With {.Interval = 100}
        AddHandler user.Tick, Sub()
                                  ' Button1 opens the calculator as a modal window, so it is
                                  ' filled from this timer.
                                  Dim calc As Form = Application.OpenForms.OfType(Of QUAMEFEN.FrmIntCalTDS24)().FirstOrDefault(Function(x) x.Visible)
                                  If calc Is Nothing Then Return
                                  user.Stop()
                                  For Each d In {({"duedtOfPymt", "10/04/2026"}), ({"duedtOfDedu", "10/04/2026"}), ({"duedtOfDepo", "07/05/2026"}), ({"actdtOfDepo", "07/06/2026"})}
                                      ' The dates are parsed with an explicit pattern, so the
                                      ' result does not depend on the culture set in SetUp.
                                      CType(Member(calc, "_" & d(0)), DateTimePicker).Value = Date.ParseExact(d(1), "dd/MM/yyyy", Nothing)
                                  Next
                                  ' The month count is read once all four dates are set and before
                                  ' Get Amount closes the calculator.
                                  months = CType(Member(calc, "_txtNoOfTDS"), Control).Text
                                  CType(Member(calc, "_btnGetamount"), Object).PerformClick()
                              End Sub
        user.Start()
        CType(Member(entry, "_Button1"), Object).PerformClick()
        user.Dispose()
        ' 2 started months at 1.5% of 900
        Assert.That(months, [Is].EqualTo("2"))
        ' 1.5% of 900 is 13.5 a month, and two months give 27.
        Assert.That(CType(Member(entry, "_txtDtInterest"), Control).Text, [Is].EqualTo("27"))
        ' The total is tax plus interest: 900 plus 27 is 927.
        Assert.That(CType(Member(entry, "_txtDtTotalAmount"), Control).Text, [Is].EqualTo("927"))
        regular.Dispose()
    End Sub

    <Test>
    Public Sub TcsInterestChargesLateCollectionAndLateDeposit()
        ' The 27EQ form code makes the entry form open the TCS calculator instead of the TDS one.
        OpenReturn("Tcs Interest Co", 2026, 1, "27EQ")
        Dim regular As Form = ProgramForm("FrmRegular")
        regular.Show()
        Dialogs.Answer(Sub() regular.GetType().GetMethod("OpenChallan").Invoke(regular, {"27EQ"}))
        Dialogs.Answer(Sub() CType(Member(ProgramForm("FrmChallanParameter"), "_TlsNewChln"), ToolStripItem).PerformClick())
        Dim entry As Form = ProgramForm("FrmTaxDepositTrial2026")
        CType(Member(entry, "_txtDtIncomeTax"), Control).Text = "1000"
        ' TCS calculator: collectible 15 January 2025, collected 15 March, due 7 April, deposited 10 June 2025.
        Dim user As New Timer With {.Interval = 100}
        AddHandler user.Tick, Sub()
                                  ' Same pattern as the TDS test: wait for the calculator, stop
                                  ' the timer, set the four dates and press Get Amount.
                                  Dim calc As Form = Application.OpenForms.OfType(Of QUAMEFEN.FrmIntCalTCS24)().FirstOrDefault(Function(x) x.Visible)
                                  If calc Is Nothing Then Return
                                  user.Stop()
                                  For Each d In {({"duedtOfPymt", "15/01/2025"}), ({"duedtOfDedu", "15/03/2025"}), ({"duedtOfDepo", "07/04/2025"}), ({"actdtOfDepo", "10/06/2025"})}
                                      CType(Member(calc, "_" & d(0)), DateTimePicker).Value = Date.ParseExact(d(1), "dd/MM/yyyy", Nothing)
                                  Next
                                  CType(Member(calc, "_btnGetamount"), Object).PerformClick()
                              End Sub
        user.Start()
        CType(Member(entry, "_Button1"), Object).PerformClick()
        user.Dispose()
        ' 3 months of late deposit at 1.5% (45) and 2 months of late collection at 1% (20) on 1000
        Assert.That(CType(Member(entry, "_txtDtInterest"), Control).Text, [Is].EqualTo("65"))
        regular.Dispose()
    End Sub

    <Test>
    Public Sub GetAllChallansListsTheTansChallansFromOltas()
        ' FreeUrl gives a local address for the OLTAS servlet path, which the server process
        ' started below listens on.
        Dim url As String = OnlineServiceTests.FreeUrl("/oltas/servlet/")
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "oltas29")
        IO.Directory.CreateDirectory(folder)
        ' The old captcha file is deleted, so the last line read from it comes from this run.
        IO.File.Delete(IO.Path.Combine(folder, "captcha.txt"))
        ' Three of the challans carry this organisation's TAN, and the fourth carries another TAN.
        IO.File.WriteAllText(IO.Path.Combine(folder, "records.xml"), "<oltas>" &
            "<challan tan='PNES12345A' bsr='0510002' date='07/05/2026' serial='00081' amount='1500' major='0020' minor='200' mode='B' section='194C'/>" &
            "<challan tan='PNES12345A' bsr='6390009' date='05/06/2026' serial='00082' amount='900' major='0020' minor='200' mode='B' section='194J'/>" &
            "<challan tan='PNES12345A' bsr='0510002' date='07/03/2026' serial='00083' amount='700' major='0020' minor='200' mode='B' section='194C'/>" &
            "<challan tan='MUMX12345B' bsr='0510002' date='07/06/2026' serial='00084' amount='800' major='0020' minor='200' mode='B' section='194C'/></oltas>")
        Dim nsdl As Process = OnlineServiceTests.StartServer("Nsdl.exe", url, IO.Path.Combine(folder, "records.xml"))
        Dim oltas As FieldInfo = GetType(QUAMEFEN.FrmVerifyNsdl).GetField("OltasUrl", BF)
        ' The old address is kept, so the Finally block can restore this shared field for other
        ' tests.
        Dim before As Object = oltas.GetValue(Nothing)
        Try
            ' the program reads NsdlOltasUrl once; the address is pointed at the stand-in as that setting would
            oltas.SetValue(Nothing, url)
            IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "ChTemp"))
            Dim org As String = OpenReturn("Challan List Co", 2026, 1, "26Q", "PNES12345A")
            ' the TAN made current as FrmMDI does when the organisation is opened; two banks of the organisation
            Program.GetType("QUAMEFEN.modCommon").GetField("gCurrentTaNNo", BF).SetValue(Nothing, ClsDLDataManager.GetScalarValue("select tan from OrgTDSDetail where orgid = '" & org & "'"))
            For Each bsr In {"0510002", "6390009"}
                ' Each insert adds one BSR code, so the bank list should show these two codes plus
                ' ALL.
                ClsDLDataManager.executequery("insert into OrgBankDetails (Orgid, Rowid, BSRCode) values ('" & org & "', '" & Guid.NewGuid().ToString() & "', '" & bsr & "')", False)
            Next
            Dim regular As Form = ProgramForm("FrmRegular")
            regular.Show()
            Dialogs.Answer(Sub() regular.GetType().GetMethod("OpenChallan").Invoke(regular, {"26Q"}))
            Dim parameter As Form = ProgramForm("FrmChallanParameter")
            ' the user presses Get Challans in the list and mistypes the captcha (the stand-in's captcha.txt); told it is wrong,
            ' presses Get Challans again and types the new one right, then closes the list; any other
            ' dialog is answered OK
            Dim told As New List(Of String), giveUp As Date = Now.AddSeconds(60), banks As Integer, rows As New List(Of String)
            ' presses counts Get Challans presses, typed counts captcha entries, and pictures
            ' records whether each captcha image file existed.
            Dim presses, typed As Integer, pictures As New List(Of Boolean)
            Dim user As New Timer With {.Interval = 100}
            AddHandler user.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                          If Not (f.Modal AndAlso f.Visible) Then Continue For
                                          ' A press is made only when every earlier press has had
                                          ' its error message answered, and two presses at most
                                          ' are made.
                                          If TypeOf f Is QUAMEFEN.FrmChallanList AndAlso presses = told.Count AndAlso presses < 2 AndAlso Now < giveUp Then
                                              presses += 1
                                              banks = CType(Member(f, "_CmbBsr"), Object).Items.Count
                                              ' The press goes through BeginInvoke, so the captcha
                                              ' dialog it opens is handled by later ticks.
                                              f.BeginInvoke(Sub() CType(Member(f, "_BtnGet"), Object).PerformClick())
                                          ElseIf TypeOf f Is QUAMEFEN.frmGetCaptcha AndAlso Now < giveUp Then
                                              typed += 1
                                              pictures.Add(IO.File.Exists(CType(f, QUAMEFEN.frmGetCaptcha).captchacodepath))
                                              ' The first entry is a wrong captcha; the second
                                              ' reads the newest code, the last line of
                                              ' captcha.txt.
                                              f.Controls.Find("txtcaptcha", True)(0).Text = If(typed = 1, "0", IO.File.ReadAllLines(IO.Path.Combine(folder, "captcha.txt")).Last())
                                              CType(f.Controls.Find("btnok", True)(0), Object).PerformClick()
                                          ElseIf TypeOf f Is QUAMEFEN.FrmChallanList Then
                                              Dim grid = CType(Member(f, "_DgvChallans"), Telerik.WinControls.UI.RadGridView)
                                              ' The list waits for its grid to fill, unless the
                                              ' minute is up.
                                              If grid.Rows.Count = 0 AndAlso Now < giveUp Then Continue For
                                              For i As Integer = 0 To grid.Rows.Count - 1
                                                  rows.Add(grid.Rows(i).Cells("Challan No").Value & " " & grid.Rows(i).Cells("BSR Code").Value & " " & grid.Rows(i).Cells("Section").Value)
                                              Next
                                              f.Close()
                                          Else
                                              ' (under Mono a message box keeps its text in msgbox_text)
                                              Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BF)
                                              ' Any other window is taken to be a message; its
                                              ' text is recorded and OK closes it.
                                              told.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f)))) : f.DialogResult = DialogResult.OK
                                          End If
                                      Next
                                  End Sub
            user.Start()
            CType(Member(parameter, "_ToolStripButtonGetAllChalan"), ToolStripItem).PerformClick()
            user.Stop()
            ' If no press was ever made, the recorded messages show why the list did not open.
            Assert.That(presses, [Is].GreaterThan(0), "the list did not open: " & String.Join(" | ", told))
            Assert.That(told, [Is].EqualTo({"Invalid captcha code, please try again."}), "the mistyped captcha")
            Assert.That(pictures, [Is].EqualTo({True, True}), "the captcha picture lies where the dialog shows it from")
            Assert.That(banks, [Is].EqualTo(3), "ALL and the organisation's two BSR codes")
            ' Serials are shown without leading zeros, and the section comes with the mode in
            ' front; neither 00083 nor the other TAN's 00084 is expected.
            Assert.That(rows, [Is].EqualTo({"81 0510002 B-194C", "82 6390009 B-194J"}), String.Join(" | ", told))
            regular.Dispose()
        Finally
            ' The address is restored and the server stopped even if the test fails.
            oltas.SetValue(Nothing, before)
            nsdl.Kill()
        End Try
    End Sub

    <Test>
    Public Sub ChallanVerifiedAtOltasShowsItsOwnRowAmongTheDaysChallans()
        Dim url As String = OnlineServiceTests.FreeUrl("/oltas/servlet/")
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "oltas87")
        IO.Directory.CreateDirectory(folder)
        IO.File.Delete(IO.Path.Combine(folder, "captcha.txt"))
        ' three challans of the bank on the day; the one verified is the last listed
        IO.File.WriteAllText(IO.Path.Combine(folder, "records.xml"), "<oltas>" & String.Concat({"00091", "00092", "00093"}.Select(Function(serial) "<challan tan='PNEV12345A' bsr='0510002' date='15/06/2026' serial='" & serial & "' amount='900' major='0020' minor='200' mode='B' section='194C'/>")) & "</oltas>")
        Dim nsdl As Process = OnlineServiceTests.StartServer("Nsdl.exe", url, IO.Path.Combine(folder, "records.xml"))
        Dim oltas As FieldInfo = GetType(QUAMEFEN.FrmVerifyNsdl).GetField("OltasUrl", BF)
        Dim before As Object = oltas.GetValue(Nothing)
        ' shown is set on the timer's tick and asserted only after the Finally block has run.
        Dim shown As String = Nothing
        Try
            oltas.SetValue(Nothing, url)
            OpenReturn("Challan Verify Co", 2026, 1, "26Q", "PNEV12345A")
            Program.GetType("QUAMEFEN.modCommon").GetField("gCurrentTaNNo", BF).SetValue(Nothing, "PNEV12345A")
            Dim regular As Form = ProgramForm("FrmRegular")
            regular.Show()
            Dialogs.Answer(Sub() regular.GetType().GetMethod("OpenChallan").Invoke(regular, {"26Q"}))
            Dialogs.Answer(Sub() CType(Member(ProgramForm("FrmChallanParameter"), "_TlsNewChln"), ToolStripItem).PerformClick())
            Dim entry As Form = ProgramForm("FrmTaxDepositTrial2026")
            ' The entry form holds the challan details that verification sends.
            For Each v In {({"_txtDtIncomeTax", "900"}), ({"_txtDtChallanNo", "00093"}), ({"_txtDtDateDeposit", "15/06/2026"}), ({"_txtDtBankCode", "0510002"})}
                CType(Member(entry, v(0)), Control).Text = v(1)
            Next
            ' the user types the captcha shown, reads the challan found and closes the window; a window left open is closed after a minute
            Dim giveUp As Date = Now.AddSeconds(60)
            Dim user As New Timer With {.Interval = 100}
            AddHandler user.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToList()
                                          If TypeOf f Is QUAMEFEN.frmGetCaptcha Then
                                              f.Controls.Find("txtcaptcha", True)(0).Text = IO.File.ReadAllLines(IO.Path.Combine(folder, "captcha.txt")).Last()
                                              CType(f.Controls.Find("btnok", True)(0), Object).PerformClick()
                                          ElseIf TypeOf f Is QUAMEFEN.FrmVerifyNsdl AndAlso (CType(Member(f, "_PnlControls"), Control).Visible OrElse Now > giveUp) Then
                                              Dim grid = CType(Member(f, "_Dgv"), Telerik.WinControls.UI.RadGridView)
                                              ' Grid row 2 is the third row; an empty string is
                                              ' recorded if fewer rows came back.
                                              shown = If(grid.RowCount > 2, Convert.ToString(grid.Rows(2).Cells(1).Value), "")
                                              f.Close()
                                          End If
                                      Next
                                  End Sub
            user.Start()
            ' The work argument picks out the captcha and verify windows, which the timer handles
            ' itself.
            Dialogs.Answer(Sub() CType(Member(entry, "_TlChallanVerify"), Object).PerformClick(), work:=Function(d) TypeOf d Is QUAMEFEN.frmGetCaptcha OrElse TypeOf d Is QUAMEFEN.FrmVerifyNsdl)
            user.Dispose()
            regular.Dispose()
        Finally
            oltas.SetValue(Nothing, before)
            nsdl.Kill()
        End Try
        ' 93 is the verified serial 00093 without its leading zeros, in the third row of the day's
        ' list.
        Assert.That(shown, [Is].EqualTo("93"))
    End Sub
End Class
