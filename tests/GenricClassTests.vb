Imports NUnit.Framework
Imports GenricClass

' Rules of GenricClass that the jobs rest on: the connection-string wrapping read at start-up,
' and the section lists offered per return form.
<TestFixture>
Public Class GenricClassTests

    <Test>
    Public Sub DecryptStringUnwrapsWhatEncryptStringWrapped()
        Dim plain As String = "Provider=SQLOLEDB;Data Source=.\ETDS2021;Initial Catalog=eTDS2021"
        Dim wrapped As String = DataAccessLayer.ClsDLDataManager.EncryptString(plain)
        Assert.That(wrapped, Does.StartWith("G$H01L2").And.EndWith("X#45YR0"))
        Assert.That(Section.DecryptString(wrapped), [Is].EqualTo(plain))
        ' A plain connection string passes unchanged; a damaged value gives "".
        Assert.That(Section.DecryptString(plain), [Is].EqualTo(plain))
        Assert.That(Section.DecryptString("G$H01L2!!notbase64!!X#45YR0"), [Is].EqualTo(""))
    End Sub

    <Test>
    Public Sub FillSectionListsTheFormsSectionsOfTheYearsCodeList()
        ' Up to 2025 the older codes (92B, 94C); from 2026 the four-digit codes of the new list.
        Dim values As Func(Of String, Short, List(Of String)) =
            Function(form, year)
                Dim combo As New ComboBox()
                Assert.That(New Section().FillSection(combo, form, year, 1), [Is].True)
                Return CType(combo.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r("Value").ToString()).ToList()
            End Function
        Assert.That(values("24Q", 2024), Has.Member("92B").And.No.Member("94C"))
        Assert.That(values("26Q", 2024), Has.Member("94C").And.No.Member("92B"))
        Assert.That(values("24Q", 2026), Has.Member("1002").And.No.Member("92B").And.No.Member("1005"))
    End Sub
End Class
