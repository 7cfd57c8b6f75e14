Imports NUnit.Framework
Imports DataAccessLayer

' Job 35 (detailed salary computation): an allowance worked out by ClsSalaryCalculation and kept
' through the ClsClient*Details2021 classes and SaveDT, as the allowance screens do.
<TestFixture>
Public Class ETests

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

End Class
