Imports NUnit.Framework
Imports DataAccessLayer

' Deductors (jobs 12 and 13), through the code the return workspace runs: the group master screen
' and the deletion FrmRegular.RemoveOrg calls.
<TestFixture>
Public Class ATests

    <Test>
    Public Sub Job12_DeletingAnOrganisationRemovesItsRows()
        Dim org As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'DELETE TEST', 0)", False)
        ClsDLDataManager.executequery("insert into OrgTDSDetail (OrgId, PAN, TAN) values ('" & org & "', 'AABCD1234E', 'PNED12345E')", False)
        ClsDLDataManager.executequery("insert into OrgAuthorisedPersons (OrgId, NameSignatory, ResponPerson) values ('" & org & "', 'A', 'A')", False)
        Assert.That(General.Deleteorganization(org), [Is].True)
        For Each t As String In {"OrganizationMaster", "OrgTDSDetail", "OrgAuthorisedPersons"}
            Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from " & t & " where OrgId = '" & org & "'"), [Is].EqualTo("0"), t)
        Next
    End Sub

    <Test>
    Public Sub Job13_GroupMasterSavesANewGroup()
        Dim f As New QUAMEFEN.FrmAddGroup
        f.Show()
        Dim strip As ToolStrip = CType(f.Controls.Find("CommandBarStripElement1", True)(0), ToolStrip)
        strip.Items("cmdnew").PerformClick()
        f.Controls.Find("txtGroupName", True)(0).Text = "WEST REGION"
        f.Controls.Find("txtGroupCategry", True)(0).Text = "BRANCHES"
        f.Controls.Find("txtGroupRemark", True)(0).Text = "PUNE"
        Dialogs.Answer(Sub() strip.Items("cmdsave").PerformClick())
        f.Close()
        Assert.That(ClsDLDataManager.GetScalarValue("select Category from GroupMaster where Name = 'WEST REGION'"), [Is].EqualTo("BRANCHES"))
    End Sub

End Class
