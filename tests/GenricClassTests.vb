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

    <TestCase("24Q", "92B", "94A")>
    <TestCase("26Q", "94C", "92B")>
    <TestCase("27Q", "195", "92B")>
    <TestCase("27EQ", "A", "94C")>
    Public Sub FillSectionListsOnlyTheFormsSections(formCode As String, present As String, absent As String)
        Dim combo As New ComboBox()
        Assert.That(New Section().FillSection(combo, formCode, 2024, 1), [Is].True)
        Dim values = CType(combo.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r("Value").ToString()).ToList()
        Assert.That(values, Has.Member(present))
        Assert.That(values, Has.No.Member(absent))
    End Sub
End Class
