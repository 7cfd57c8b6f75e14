Imports NUnit.Framework
Imports DataAccessLayer

' The DataAccessLayer's own calls against the program's database (the SQL Server stand-in):
' the data manager's helpers, a stored procedure, and a deductor, a challan and a deduction
' saved and read back through the classes that the forms use.
<TestFixture>
Public Class DataAccessLayerTests

    ' The groups these tests add have ids that the program never gives (it numbers them), so they go again.
    <TearDown>
    Public Sub RemoveTheGroupsAdded()
        ClsDLDataManager.executequery("delete from GroupMaster where ID in ('G1', 'G2', 'G3', 'U1')", False)
    End Sub

    <Test>
    Public Sub DataManagerWritesAndReadsRows()
        Assert.That(ClsDLDataManager.executequery("insert into GroupMaster (ID, Name, Category) values ('G1', 'North', 'Branch')", False), [Is].True)
        Assert.That(ClsDLDataManager.executeTransaction(New String() {
            "insert into GroupMaster (ID, Name, Category) values ('G2', 'South', 'Branch')",
            "update GroupMaster set Remarks = 'moved' where ID = 'G1'"}), [Is].True)
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from GroupMaster where Category = 'branch'"), [Is].EqualTo("2"))
        Dim dt As DataTable = ClsDLDataManager.getTable("select ID, Name, Remarks from GroupMaster where ID in ('G1','G2') order by Name desc", False)
        Assert.That(dt.Rows.Cast(Of DataRow)().Select(Function(r) r("Name").ToString()), [Is].EqualTo({"South", "North"}))
        Assert.That(ClsDLDataManager.ReturnDT("select Remarks from GroupMaster where ID = 'G1'").Rows(0)(0), [Is].EqualTo("moved"))
        Using rd = ClsDLDataManager.getDataReader("select Name from GroupMaster where ID = 'G2'")
            Assert.That(rd.Read(), [Is].True)
            Assert.That(rd("Name"), [Is].EqualTo("South"))
        End Using
        ' A statement the database rejects is reported as False, and a transaction with one is undone whole.
        Assert.That(ClsDLDataManager.executequery("insert into NoSuchTable values (1)", False), [Is].False)
        Dim ok As Boolean = True
        Dim told = Dialogs.Answer(Sub() ok = ClsDLDataManager.executeTransaction(New String() {
            "insert into GroupMaster (ID, Name) values ('G3', 'East')", "insert into NoSuchTable values (1)"}))
        Assert.That(ok, [Is].False)
        Assert.That(told.Count, [Is].EqualTo(1))
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from GroupMaster where ID = 'G3'"), [Is].EqualTo("0"))
    End Sub

    <Test>
    Public Sub SaveDTAndUpdateDTGoThroughTheCommandBuilder()
        Dim dt As DataTable = ClsDLDataManager.getTable("select * from GroupMaster where ID = ''", False)
        dt.Rows.Add("U1", "Unit one", "Unit", "")
        ClsDLDataManager.SaveDT(dt, "select * from GroupMaster where ID = ''")
        Dim saved As DataTable = ClsDLDataManager.getTable("select * from GroupMaster where ID = 'U1'", False)
        saved.PrimaryKey = {saved.Columns("ID")}
        saved.Rows(0)("Name") = "Unit 1"
        Assert.That(ClsDLDataManager.UpdateDT(saved, "select * from GroupMaster where ID = 'U1'", ""), [Is].True)
        Assert.That(ClsDLDataManager.GetScalarValue("select Name from GroupMaster where ID = 'U1'"), [Is].EqualTo("Unit 1"))
    End Sub

    ' A salary row saved again for the same employee and year (a new salary id) takes the place of the one before.
    <Test>
    Public Sub ARevisedSalarySavedAgainReplacesTheEmployeesRowOfThatYear()
        Dim emp As String = Guid.NewGuid.ToString
        Dim dt As New DataTable("EmployeesalaryDetailsRevised")
        dt.Columns.Add("Empid", GetType(String)) : dt.Columns.Add("Salaryid", GetType(String))
        dt.Columns.Add("FinYear", GetType(Integer)) : dt.Columns.Add("fld1a", GetType(Double))
        dt.Rows.Add(emp, Guid.NewGuid.ToString, 2026, 100000)
        dt.Rows.Add(emp, Guid.NewGuid.ToString, 2026, 120000)
        Dim told = Dialogs.Answer(Sub()
                                      Assert.That(ClsDLDataManager.SaveObjectRevised(dt, "admin", 0), [Is].True)
                                      Assert.That(ClsDLDataManager.SaveObjectRevised(dt, "admin", 1), [Is].True)
                                  End Sub)
        Assert.That(told, [Is].Empty)
        Assert.That(Val(ClsDLDataManager.GetScalarValue("select sum(fld1a) from EmployeesalaryDetailsRevised where Empid = '" & emp & "'")), [Is].EqualTo(120000))
    End Sub

    <Test>
    Public Sub DeductorChallanAndDeductionAreSavedAndReadBack()
        ' A new deductor, saved the way frmOrganizationInfo saves it.
        Dim org As New ClsDLOrganization("")
        org.Oname = "Shree Traders"
        org.OCity = "Pune"
        Assert.That(org.save1(), [Is].True)
        Dim orgId As String = ClsDLOrganization.NeworgID
        Assert.That(New ClsDLOrganization(orgId).Oname, [Is].EqualTo("Shree Traders"))

        ' A challan of that deductor for May 2026, deposited in June ...
        Dim challan As New ClsDLChallan(orgId, 2026, 5)
        challan.FormCode = "26Q"
        challan.ChallanNo = "00042"
        challan.BSRCode = "0510002"
        challan.DateDeposit = New Date(2026, 6, 5)
        challan.IncomeTax = 1500
        challan.TotalAmount = 1500
        Assert.That(challan.saveChallan("admin", ""), [Is].True)
        Dim stored As New ClsDLChallan(challan.ChallanID, False, 2026)
        Assert.That(stored.ChallanNo, [Is].EqualTo("00042"))
        Assert.That(stored.DateDeposit, [Is].EqualTo(New Date(2026, 6, 5)))

        ' The challan grid's totals come from the stored procedure usp_GetChallanData.
        ClsDLDataManager.executequery("update HeadEntryTaxDeposit2013 set CH_Qtr = 1 where Challanid = '" & challan.ChallanID & "'", False)
        Dim totals As DataTable = ClsDLDataManager.GetChallanData(orgId, 1, 2026, "26Q", 0, 1).Tables(0)
        Assert.That(totals.Rows(0)("counts"), [Is].EqualTo(1))
        Assert.That(CDbl(totals.Rows(0)("SummaryTotalAmount")), [Is].EqualTo(1500))

        ' ... and a deduction paid through it.
        Dim tran As New ClsDLTransaction(orgId, Guid.NewGuid().ToString(), False, 2026)
        tran.Challanid = challan.ChallanID
        tran.Finyear = 2026
        tran.FormCode = "26Q"
        tran.PaymentAmount = 15000
        Assert.That(tran.saveTransaction("admin"), [Is].True)
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeTransactions2013 where Challanid = '" & challan.ChallanID & "'"), [Is].EqualTo("1"))
    End Sub

    <Test>
    Public Sub DeducteeTypeChangesWhenOnlyAnotherDeducteeHasAnOldTransaction()
        Dim org As String = Guid.NewGuid.ToString, other As String = Guid.NewGuid.ToString, ded As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & other & "', 1, 'A RAO', 'ABCPR1111R', 1)", False)
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & ded & "', 2, 'B RAO', 'ABCPR2222R', 1)", False)
        ClsDLDataManager.executequery("insert into DeducteeTransactions (Orgid, Transactionid, DeducteeId, Finyear) values ('" & org & "', '" & Guid.NewGuid.ToString & "', '" & other & "', 2012)", False)
        Dim told = Dialogs.Answer(Sub() ClsDLOrganization.UpdateDeducteeType(2, ded, "B RAO"))
        Assert.That(told, [Is].Empty)
        Assert.That(ClsDLDataManager.GetScalarValue("select DeducteeType from DeducteeMaster where DeducteeID = '" & ded & "'"), [Is].EqualTo("2"))
    End Sub

    <Test>
    Public Sub TheDeducteesTransactionListOfAnOlderYearIsRead()
        Dim org As String = Guid.NewGuid.ToString, ded As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN) values ('" & org & "', '" & ded & "', 1, 'C DAS', 'ABCPD3333D')", False)
        ClsDLDataManager.executequery("insert into DeducteeTransactions (Orgid, Transactionid, DeducteeId, Finyear, FormCode, SectionCode, PaymentAmount) values ('" & org & "', '" & Guid.NewGuid.ToString & "', '" & ded & "', 2012, '26Q', '194C', 5000)", False)
        ' The edit screens of the years before 2013 list a deductee's transactions with this query.
        Dim dt As DataTable = ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("Transaction", org, "2012", ded, "26Q", "", False, ""), False)
        Assert.That(dt.Rows.Count, [Is].EqualTo(1))
        Assert.That(dt.Rows(0)("FirstName"), [Is].EqualTo("C DAS"))
    End Sub

    <Test>
    Public Sub TheRevisedSalaryListQueryReadsTheDeducteesSalary()
        Dim org As String = Guid.NewGuid.ToString, emp As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into DeducteeMasterRevised (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, Quarter) values ('" & org & "', '" & emp & "', 1, 'F KHAN', 'ABCPK5555F', 4)", False)
        ClsDLDataManager.executequery("insert into EmployeesalaryDetails (Orgid, Empid, Salaryid, FinYear, fld1a) values ('" & org & "', '" & emp & "', '" & Guid.NewGuid.ToString & "', 2024, 500000)", False)
        Dim dt As DataTable = Nothing
        Dialogs.Answer(Sub() dt = ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("EditSalary", org, "2024", "", "", "", True, "4"), False))
        Assert.That(dt.Rows.Cast(Of DataRow)().Select(Function(r) r("FirstName").ToString()), [Is].EqualTo({"F KHAN"}))
    End Sub

    <Test>
    Public Sub APanWithAQuoteIsFoundAmongTheDeductorsDeductees()
        Dim org As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN) values ('" & org & "', '" & Guid.NewGuid.ToString & "', 1, 'E PAUL', 'ABCP''1234E')", False)
        ' The import from an older version looks up each PAN so that a deductee is not imported twice.
        Dim found As String = ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("PAN_Deductee", "ABCP'1234E", org, "", "", "", False, ""), "ABCP'1234E", org)
        Assert.That(found, [Is].EqualTo("ABCP'1234E"))
    End Sub

    ''' <summary>The amount the query finds (0 for none).</summary>
    Private Shared Function Stored(ByVal sql As String) As Double
        Return Val(ClsDLDataManager.GetScalarValue(sql))
    End Function

    ' The hilly area allowance of two salaries loaded one after the other: April's 1500 typed into the first is
    ' stored with the first's summary when its rows are saved.
    <Test>
    Public Sub HillyAreaAllowanceTypedIntoTheFirstOfTwoLoadedIsSavedWithIt()
        Dim first As String = Guid.NewGuid.ToString
        Dim a As New ClsClientHillyAreaAllowanceDetails2021(first, False, "admin")
        Dim b As New ClsClientHillyAreaAllowanceDetails2021(Guid.NewGuid.ToString, False, "admin")
        a.MonthlyHRAReceived(0) = 1500
        ClsDLDataManager.SaveDT(a.DSHillyAreaAllow.Tables("AllowanceHillyArea"), "SELECT * FROM AllowanceHillyArea WHERE 1=2")
        Assert.That(Stored("select AllowanceReceived from AllowanceHillyArea where AllowanceHillyAreaSummaryId = '" & first & "' and PeriodTypeID = 1"), [Is].EqualTo(1500))
    End Sub

    ' The same for the underground allowance: May's 2500 typed into the first of two loaded is stored with the first.
    <Test>
    Public Sub UndergroundAllowanceTypedIntoTheFirstOfTwoLoadedIsSavedWithIt()
        Dim first As String = Guid.NewGuid.ToString
        Dim a As New ClsClientUnderGroundAllowanceDetails2021(first, False, "admin")
        Dim b As New ClsClientUnderGroundAllowanceDetails2021(Guid.NewGuid.ToString, False, "admin")
        a.MonthlyHRAReceived(1) = 2500
        ClsDLDataManager.SaveDT(a.DSUnderGroundAllow.Tables("AllowanceUnderGround"), "SELECT * FROM AllowanceUnderGround WHERE 1=2")
        Assert.That(Stored("select AllowanceReceived from AllowanceUnderGround where AllowanceUnderGroundSummaryId = '" & first & "' and PeriodTypeID = 2"), [Is].EqualTo(2500))
    End Sub

    ' A salary's schedule loaded a second time, as the rent-free accommodation dialog does while the salary screen is
    ' open: April's basic salary of 30000 typed into the first afterwards is stored when the first saves its rows.
    <Test>
    Public Sub SalaryScheduleTypedIntoTheFirstOfTwoLoadedIsSavedWithIt()
        Dim first As String = Guid.NewGuid.ToString
        Dim a As New ClsClientSalaryDetails2021(first, 0, False, "admin")
        Dim b As New ClsClientSalaryDetails2021(first, 0, False, "admin")
        a.txtBasicSalary(0) = 30000
        ClsDLDataManager.SaveDT(a.DSSalary.Tables("ScheduleSSalaryDetail"), "SELECT * FROM ScheduleSSalaryDetail WHERE 1=2")
        Assert.That(Stored("select BasicSalary from ScheduleSSalaryDetail where ScheduleSId = '" & first & "' and PeriodTypeID = 1"), [Is].EqualTo(30000))
    End Sub

    ' The monthly details of two interest-free loans loaded one after the other: April's outstanding of 200000 typed
    ' into the first is stored with the first loan.
    <Test>
    Public Sub LoanDetailsTypedIntoTheFirstOfTwoLoadedAreSavedWithIt()
        Dim first As String = Guid.NewGuid.ToString
        Dim a As New ClsClientLoanFreeConcessionInfoPerquisiteDetails2021(first, "admin", "CAR LOAN", False)
        Dim b As New ClsClientLoanFreeConcessionInfoPerquisiteDetails2021(Guid.NewGuid.ToString, "admin", "HOUSE LOAN", False)
        a.MonthlyMaxMonthlyOutstanding(0) = 200000
        ClsDLDataManager.SaveDT(a.DSLoanFreeConcessionInfoPerquisite.Tables("PerquisiteInterestFreeConcessionalLoanInfo"), "SELECT * FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE 1=2")
        Assert.That(Stored("select MaxMonthlyOutstanding from PerquisiteInterestFreeConcessionalLoanInfo where PerquisiteInterestFreeConcessionalLoanSummaryId = '" & first & "' and PeriodTypeID = 1"), [Is].EqualTo(200000))
    End Sub

    ' The transport allowance of two salaries loaded one after the other: April's 1600 typed into the first is stored
    ' with the first's summary.
    <Test>
    Public Sub TransportAllowanceTypedIntoTheFirstOfTwoLoadedIsSavedWithIt()
        Dim first As String = Guid.NewGuid.ToString
        Dim a As New ClsClientTransportAllowanceDetailsU2021(first, False, "admin")
        Dim b As New ClsClientTransportAllowanceDetailsU2021(Guid.NewGuid.ToString, False, "admin")
        a.txtHraReceived(0) = 1600
        ClsDLDataManager.SaveDT(a.DSAllowanceTR.Tables("AllowanceTransport"), "SELECT * FROM AllowanceTransport WHERE 1=2")
        Assert.That(Stored("select AllowanceReceived from AllowanceTransport where AllowanceTransportSummaryId = '" & first & "' and PeriodTypeID = 1"), [Is].EqualTo(1600))
    End Sub

    <Test>
    Public Sub ChapterVIALineOf80CCHIsDescribedAlikeInBothRowsOfTheJsonImport()
        ' A bare 80CCH line of 5000: the original row and its revised partner both name the Agnipath deduction.
        Dim imp As New ClsDLImportFvuJson
        imp.FileFinYear = 2026
        Assert.That(imp.getChapVIAData({"7", "C6A", "1", "1", "1", "80CCH", "5000"}, "O1", "S1", ""), [Is].True)
        Dim data As Object = GetType(ClsDLImportFvuJson).GetField("DatasetFVUJson", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(imp)
        Assert.That({data.EmployeeChapVIADetailsList(0).Description, data.EmployeeChapVIADetailsRevisedList(0).Description},
                    [Is].EqualTo({"Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH (Agnipath Scheme)"}))
    End Sub
End Class
