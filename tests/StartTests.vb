Imports NUnit.Framework
Imports DataAccessLayer

' The start (jobs 2 and 14): signing in on the sign-in form with the first user that a new
' database holds, and finding deductors on the main window by name and by TAN.
<TestFixture>
Public Class StartTests

    <Test>
    Public Sub SignInAcceptsTheFirstUserAndRefusesAWrongPassword()
        Dim f As New QUAMEFEN.FrmNewRegular
        f.Show()
        Dim signIn = CType(f.Controls.Find("cmdSign", True)(0), Button)
        f.Controls.Find("txtUser", True)(0).Text = "admin"
        f.Controls.Find("txtPassword", True)(0).Text = "wrong"
        Dim told = Dialogs.Answer(Sub() signIn.PerformClick())
        Assert.That(told.Count, [Is].EqualTo(1))
        Assert.That(f.DialogResult, [Is].Not.EqualTo(DialogResult.OK))
        f.Controls.Find("txtPassword", True)(0).Text = "admin"
        Dialogs.Answer(Sub() signIn.PerformClick())
        Assert.That(f.DialogResult, [Is].EqualTo(DialogResult.OK))
        f.Dispose()
    End Sub

    <Test>
    Public Sub MainWindowFindsDeductorsByNameAndByTan()
        For Each d In {({"Shree Traders", "PNES12345A"}), ({"Ganga Mills", "MUMG54321B"})}
            Dim id As String = Guid.NewGuid().ToString()
            ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & id & "', '" & d(0) & "', 0)", False)
            ClsDLDataManager.executequery("insert into OrgTDSDetail (OrgId, PAN, TAN) values ('" & id & "', 'AAAPA1234A', '" & d(1) & "')", False)
        Next
        Dim mdi As New QUAMEFEN.FrmMDI
        Dialogs.Answer(Sub() mdi.Show())
        Dim grid = CType(mdi.Controls.Find("DgvOrg", True)(0), Telerik.WinControls.UI.RadGridView)
        Dim search = CType(mdi.Controls.Find("CmbSearch", True)(0), Telerik.WinControls.UI.RadDropDownList)
        Dim find As Func(Of Integer, String, List(Of String)) =
            Function(by, text)
                search.SelectedIndex = by
                mdi.Controls.Find("TxtSearch", True)(0).Text = text
                Dialogs.Answer(Sub() CType(mdi.Controls.Find("RadButton1", True)(0), Button).PerformClick())
                Return grid.Rows.Cast(Of Telerik.WinControls.UI.GridViewRowInfo)().Select(Function(r) r.Cells(0).Value.ToString()).ToList()
            End Function
        Assert.That(find(0, "mills"), [Is].EqualTo({"Ganga Mills"}))
        Assert.That(find(2, "PNES"), [Is].EqualTo({"Shree Traders"}))
        Assert.That(find(2, "XXXX"), [Is].Empty)
        mdi.Dispose()
    End Sub
End Class
