Imports NUnit.Framework
Imports DataAccessLayer
Imports System.Reflection

' Challans (jobs 23, 24, 28, 29), through the program's own screens and modules. The program's
' module and controls are Friend, so they are reached by reflection.
<TestFixture>
Public Class CTests
    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    Private ReadOnly Program As Assembly = GetType(QUAMEFEN.FrmChallanList).Assembly

    <SetUp>
    Public Sub DatesAsTheProgramSetsThem()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False)
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
    End Sub

    Private Function Member(o As Object, name As String) As Object
        Return o.GetType().GetField(name, BF)?.GetValue(o)
    End Function

    <Test>
    Public Sub Job24_ChallansAreExportedToExcelAndReadBack()
        Dim org As New ClsDLOrganization("")
        org.Oname = "Challan Export Co"
        Assert.That(org.save1(), [Is].True)
        Dim challan As New ClsDLChallan(ClsDLOrganization.NeworgID, 2024, 8)
        challan.FormCode = "26Q" : challan.ChallanNo = "00077" : challan.BSRCode = "0510002"
        challan.DateDeposit = New Date(2024, 9, 6) : challan.IncomeTax = 2500 : challan.TotalAmount = 2500
        Assert.That(challan.saveChallan("admin", ""), [Is].True)
        ' The challan form numbers each saved challan in ChallanSerial (SaveAndNext).
        ClsDLDataManager.executequery("insert into ChallanSerial (ChallnID, SerialNumber) values ('" & challan.ChallanID & "', 1)", False)
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ChallanExport")
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        ' ImportToolStripMenuItem1_Click -> ExportEmpFile -> FillEmpinExcel (the folder dialog left out).
        Dialogs.Answer(Sub() Program.GetType("QUAMEFEN.modCommon").GetMethod("FillEmpinExcel", BF).Invoke(Nothing,
                                      New Object() {"Deposit26Q2013.xls", New String() {challan.ChallanID}, folder, 5, 2024, "26Q"}))
        Dim file As String = IO.Path.Combine(folder, "Deposit26Q2024.xls")
        Dim sheet As DataTable = New ClsDLDataManager().FetchExcelData2013(file, "Deposit", 1, 2024, "").Tables(0)
        Assert.That(sheet.Rows.Count, [Is].EqualTo(1))
        Assert.That(Convert.ToString(sheet.Rows(0)("Transfer voucher / challan serial No")), [Is].EqualTo("00077"))
        Assert.That(Convert.ToString(sheet.Rows(0)("BSR Code")), [Is].EqualTo("0510002"))
    End Sub

    <Test>
    Public Sub Job28_InterestOnLateDepositIsCalculated()
        Dim calc As New QUAMEFEN.FrmIntCalTDS24
        For Each n In {"duedtOfPymt", "duedtOfDedu"}
            CType(Member(calc, "_" & n), DateTimePicker).Value = New Date(2024, 6, 10)
        Next
        CType(Member(calc, "_duedtOfDepo"), DateTimePicker).Value = New Date(2024, 7, 7)
        CType(Member(calc, "_actdtOfDepo"), DateTimePicker).Value = New Date(2024, 8, 5)
        CType(Member(calc, "_txtTaxAmt"), Control).Text = "1500"
        ' 10 June to 5 August, deposited after the due date: 2 started months at 1.5% of 1500.
        Assert.That(CType(Member(calc, "_txtNoOfTDS"), Control).Text, [Is].EqualTo("2"))
        Assert.That(CType(Member(calc, "_txtTotalTDS"), Control).Text, [Is].EqualTo("45"))
        calc.Dispose()
    End Sub

    <Test>
    Public Sub Job29_ChallanListOffersTheBanksAndTheYear()
        Dim banks As New DataTable
        banks.Columns.Add("BSRCODE")
        banks.Rows.Add("0510002") : banks.Rows.Add("6390009")
        Dim list As New QUAMEFEN.FrmChallanList With {.TanNo = "PNES12345A", .FinYear = "2023-24", .FormCode = "26Q", .BankDt = banks}
        list.Show()
        Dim bsr As Object = Member(list, "_CmbBsr")
        Assert.That(bsr.Items.Count, [Is].EqualTo(3))
        Assert.That(CType(Member(list, "_DtFrom"), DateTimePicker).Value.Date, [Is].EqualTo(New Date(2023, 4, 1)))
        Assert.That(CType(Member(list, "_DtTo"), DateTimePicker).Value.Date, [Is].EqualTo(New Date(2024, 3, 31)))
        list.Close()
    End Sub
End Class
