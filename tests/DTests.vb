Imports NUnit.Framework
Imports DataAccessLayer
Imports System.Reflection

' Annexure I, II, III and Form 12BA (jobs 30, 34, 37, 38), through the program's own data calls and screens.
<TestFixture>
Public Class DTests
    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Private Function NewOrganisation(name As String) As String
        Dim org As New ClsDLOrganization("")
        org.Oname = name
        Assert.That(org.save1(), [Is].True)
        Return ClsDLOrganization.NeworgID.ToString()
    End Function

    <Test>
    Public Sub Job30_AnnexureIListOfANewOrganisationIsEmpty()
        ' FrmTransactionParameter.FillDGV reads the quarter's deductee rows page by page.
        Dim ds As DataSet = ClsDLDataManager.GetAnnexureData(NewOrganisation("Annexure I Co"), 1, 2026, "26Q", 0, 1, 24)
        Assert.That(ds.Tables.Count, [Is].GreaterThan(0))
        Assert.That(ds.Tables(ds.Tables.Count - 1).Rows.Count, [Is].LessThanOrEqualTo(1))
    End Sub

    <Test>
    Public Sub Job34_AnnexureIIListOfANewOrganisationIsEmpty()
        ' FrmEditSalary.fillgrid binds the first page of the year's salary rows.
        Dim ds As DataSet = ClsDLDataManager.GetAnnexureIIData(NewOrganisation("Annexure II Co"), 2026, 0, 1, 25)
        Assert.That(ds.Tables.Count, [Is].GreaterThan(0))
        ' Flag 1 gives one row of counts and totals for the list's pager and summary.
        Assert.That(Convert.ToInt32(ds.Tables(0).Rows(0)("counts")), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub Job37_AnnexureIIIListOfANewOrganisationIsEmpty()
        ' FrmEditPension.fillgrid binds the first page of the year's pension rows.
        Dim ds As DataSet = ClsDLDataManager.GetAnnexureIIIData(NewOrganisation("Annexure III Co"), 2026, 0, 1, 25)
        Assert.That(ds.Tables.Count, [Is].GreaterThan(0))
        Assert.That(Convert.ToInt32(ds.Tables(0).Rows(0)("counts")), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub Job38_Form12BAListsTheTwentyTwoPerquisiteHeads()
        Dim f As New QUAMEFEN.Frm12ba
        f.GetType().GetMethod("ClearControlvalue", BF).Invoke(f, Nothing)
        Dim grid = CType(f.GetType().GetField("_DgvPerquisites", BF).GetValue(f), Telerik.WinControls.UI.RadGridView)
        Assert.That(grid.Rows.Count, [Is].EqualTo(22))
        Assert.That(Convert.ToString(grid.Rows(20).Cells("ColOrderNo").Value), [Is].EqualTo("180"))
        Assert.That(Convert.ToString(grid.Rows(0).Cells("ColNatureofperquisites").Value), [Is].EqualTo("Accommodation"))
        f.Dispose()
    End Sub
End Class
