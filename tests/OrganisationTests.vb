' NUnit tests that drive the deductor screens through their real forms and check the database
' through ClsDLDataManager queries. Each test seeds any rows it needs with inserts, opens the
' forms, fills controls found by name and clicks their buttons. Dialog-raising calls go through
' Dialogs.Answer, which is given an answer or a work function for the forms that open. Several
' tests show FrmMDI and select its PageOrg page, directly or through OrganisationScreen, to reach
' the organisation screen. They then dispose the main window after reading what they need from its
' controls.
Imports NUnit.Framework
Imports DataAccessLayer

' Deductors, through the code the main window and the return workspace
' run: the organisation form, the group master screen, the deletion FrmRegular.RemoveOrg calls and
' the workspace's Home.
<TestFixture>
Public Class OrganisationTests

    <Test>
    Public Sub DeletingAnOrganisationRemovesItsRows()
        ' A fresh GUID as OrgId means the later count queries can only match the rows this test
        ' inserts.
        Dim org As String = Guid.NewGuid.ToString
        ' One row in each of the three tables under the same OrgId gives Deleteorganization
        ' something to remove from each table.
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'DELETE TEST', 0)", False)
        ClsDLDataManager.executequery("insert into OrgTDSDetail (OrgId, PAN, TAN) values ('" & org & "', 'AABCD1234E', 'PNED12345E')", False)
        ClsDLDataManager.executequery("insert into OrgAuthorisedPersons (OrgId, NameSignatory, ResponPerson) values ('" & org & "', 'A', 'A')", False)
        ' The deletion must report True before the counts are checked; the third argument of the
        ' assert in the loop names the table when a count fails.
        Assert.That(General.Deleteorganization(org), [Is].True)
        For Each t As String In {"OrganizationMaster", "OrgTDSDetail", "OrgAuthorisedPersons"}
            ' GetScalarValue's result is compared as the string "0", so a table still holding a
            ' row for this OrgId fails with that table's name.
            Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from " & t & " where OrgId = '" & org & "'"), [Is].EqualTo("0"), t)
        Next
    End Sub

    <Test>
    Public Sub GroupMasterSavesANewGroup()
        Dim f As New QUAMEFEN.FrmAddGroup
        f.Show()
        Dim strip As ToolStrip = CType(f.Controls.Find("CommandBarStripElement1", True)(0), ToolStrip)
        ' cmdnew is clicked before any field is typed, so the name, category and remark go into a
        ' new group rather than into whatever the form first shows.
        strip.Items("cmdnew").PerformClick()
        f.Controls.Find("txtGroupName", True)(0).Text = "WEST REGION"
        f.Controls.Find("txtGroupCategry", True)(0).Text = "BRANCHES"
        f.Controls.Find("txtGroupRemark", True)(0).Text = "PUNE"
        ' The save goes through Dialogs.Answer because it can raise a message box that would
        ' otherwise block the test.
        Dialogs.Answer(Sub() strip.Items("cmdsave").PerformClick())
        f.Close()
        ' Reading back by name checks that the typed category was stored with the group.
        Assert.That(ClsDLDataManager.GetScalarValue("select Category from GroupMaster where Name = 'WEST REGION'"), [Is].EqualTo("BRANCHES"))
    End Sub

    ' The organisation screen's EDIT opens its chosen group; left with Cancel, the group master opened next adds a new group.
    <Test>
    Public Sub GroupMasterAfterAnEditFromTheOrganisationScreenAddsANewGroup()
        ' Group 00071 is seeded so the organisation screen's group list has a known entry to
        ' select before EDIT is pressed.
        ClsDLDataManager.executequery("insert into GroupMaster(id,Name,Category,Remarks) values('00071','NORTH ZONE','BRANCHES','')", False)
        Dim mdi As New QUAMEFEN.FrmMDI
        ' mdi.Show runs inside Dialogs.Answer because showing the main window can raise dialogs.
        Dialogs.Answer(Sub() mdi.Show())
        Dim pages = CType(mdi.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView)
        pages.SelectedPage = CType(mdi.Controls.Find("PageOrg", True)(0), Telerik.WinControls.UI.RadPageViewPage)
        Dim info As Control = mdi.Controls.Find("frmOrganizationInfo", True)(0)
        ' Selecting 00071 in cmbGroup is what makes btnAddGroup open the group master on NORTH
        ' ZONE instead of on a blank group.
        CType(info.Controls.Find("cmbGroup", True)(0), Telerik.WinControls.UI.RadDropDownList).SelectedValue = "00071"
        Dim edited As String = Nothing
        ' The work function returns False for any form other than FrmAddGroup and True once it has
        ' handled the group master.
        Dialogs.Answer(Sub() CType(info.Controls.Find("btnAddGroup", True)(0), Object).PerformClick(),
                       work:=Function(d As Form)
                                 If TypeOf d IsNot QUAMEFEN.FrmAddGroup Then Return False
                                 ' The group name is read as the form opens, before Cancel, to
                                 ' prove the chosen group was loaded.
                                 edited = d.Controls.Find("txtGroupName", True)(0).Text
                                 ' Cancel is queued with BeginInvoke, so it is clicked on the
                                 ' form's own message loop after the work function has returned.
                                 d.BeginInvoke(New MethodInvoker(Sub() CType(d.Controls.Find("CommandBarStripElement1", True)(0), ToolStrip).Items("CmdCancel").PerformClick()))
                                 Return True
                             End Function)
        ' The main window is disposed before a separate group master is opened, so that one is not
        ' tied to the organisation screen.
        mdi.Dispose()
        Assert.That(edited, [Is].EqualTo("NORTH ZONE"))
        Dim f As New QUAMEFEN.FrmAddGroup
        f.Show()
        Dim strip As ToolStrip = CType(f.Controls.Find("CommandBarStripElement1", True)(0), ToolStrip)
        strip.Items("cmdnew").PerformClick()
        f.Controls.Find("txtGroupName", True)(0).Text = "SOUTH ZONE"
        f.Controls.Find("txtGroupCategry", True)(0).Text = "BRANCHES"
        Dialogs.Answer(Sub() strip.Items("cmdsave").PerformClick())
        f.Close()
        ' 00071 must still read NORTH ZONE, so saving SOUTH ZONE did not overwrite the group
        ' edited earlier.
        Assert.That(ClsDLDataManager.GetScalarValue("select Name from GroupMaster where id = '00071'"), [Is].EqualTo("NORTH ZONE"))
        ' Exactly one SOUTH ZONE row shows the save inserted a new group, once.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from GroupMaster where Name = 'SOUTH ZONE'"), [Is].EqualTo("1"))
    End Sub

    ' The organisation screen's group button: a group added there and saved is the one its group list then shows.
    <Test>
    Public Sub AGroupAddedFromTheOrganisationScreenIsSelected()
        Dim mdi As New QUAMEFEN.FrmMDI
        Dim info As Control = OrganisationScreen(mdi)
        Dim id As String = Nothing
        Dialogs.Answer(Sub() CType(info.Controls.Find("btnAddGroup", True)(0), Object).PerformClick(),
                       work:=Function(d As Form)
                                 If TypeOf d IsNot QUAMEFEN.FrmAddGroup Then Return False
                                 ' The id is taken from txtgroupId before saving, so it can be
                                 ' checked both in GroupMaster and in the combo text.
                                 id = d.Controls.Find("txtgroupId", True)(0).Text
                                 d.Controls.Find("txtGroupName", True)(0).Text = "EAST ZONE"
                                 d.Controls.Find("txtGroupCategry", True)(0).Text = "BRANCHES"
                                 ' As with Cancel above, the save is queued with BeginInvoke so it
                                 ' runs after the work function has returned.
                                 d.BeginInvoke(New MethodInvoker(Sub() CType(d.Controls.Find("CommandBarStripElement1", True)(0), ToolStrip).Items("cmdsave").PerformClick()))
                                 Return True
                             End Function)
        Dim group = CType(info.Controls.Find("cmbGroup", True)(0), Telerik.WinControls.UI.RadDropDownList)
        ' The combo text is copied before mdi.Dispose, since the control is disposed with the
        ' window.
        Dim shown As String = group.Text
        mdi.Dispose()
        Assert.That(ClsDLDataManager.GetScalarValue("select Name from GroupMaster where id = '" & id & "'"), [Is].EqualTo("EAST ZONE"))
        ' The list shows id, a hyphen and the name; an id of 00072 would be expected as 00072-EAST
        ' ZONE.
        Assert.That(shown, [Is].EqualTo(id & "-EAST ZONE"))
    End Sub

    <Test>
    Public Sub NewDeductorIsRefusedWithABadTanThenSavedAndEdited()
        Dim mdi As New QUAMEFEN.FrmMDI
        Dialogs.Answer(Sub() mdi.Show())
        Dim pages = CType(mdi.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView)
        pages.SelectedPage = CType(mdi.Controls.Find("PageOrg", True)(0), Telerik.WinControls.UI.RadPageViewPage)
        Dim f As Control = mdi.Controls.Find("frmOrganizationInfo", True)(0)
        ' fill sets the Text of a control found by name anywhere under the organisation screen;
        ' the pairs that follow are control name and value.
        Dim fill = Sub(name As String, text As String) f.Controls.Find(name, True)(0).Text = text
        For Each v In {({"txtOrgName", "NARMADA TEXTILES LTD"}), ({"txtFlatNo", "7"}), ({"txtCity", "PUNE"}), ({"txtPinCode", "411001"}),
                       ({"txtCountryName", "INDIA"}), ({"txtTAN", "PNEG1234"}), ({"txtPAN", "AABCG1234F"}), ({"txtEmailID", "tax@narmada.in"})}
            fill(v(0), v(1))
        Next
        Dim orgType = CType(f.Controls.Find("cmbOrgType", True)(0), Telerik.WinControls.UI.RadDropDownList)
        ' Choosing the last organisation type gives the form a value without relying on any
        ' particular item's text.
        orgType.SelectedIndex = orgType.Items.Count - 1
        ' Wheel notches (to the focused control, as Mono sends them) over the focused, closed State list at the top of the
        ' scrolling page: down then up, one state a notch, the page unscrolled; one more with the pointer on the page's
        ' blank right side scrolls the page and leaves the state.
        Dim state = CType(f.Controls.Find("cmbState", True)(0), Telerik.WinControls.UI.RadDropDownList)
        Dim page = CType(f.Controls.Find("PageFiling", True)(0), ScrollableControl)
        state.Focus()
        ' &H20A is the Windows mouse-wheel message, whose wheel delta sits in the high word of
        ' wParam. delta * 65536 places it there, so -120 gives one notch down and 120 one notch
        ' up. WndProc is invoked by reflection because it is protected on Control.
        Dim notch = Sub(delta As Integer) Dialogs.Answer(Sub() GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(state, {Message.Create(state.Handle, &H20A, New IntPtr(delta * 65536), IntPtr.Zero)}))
        ' The pointer starts over the State list's centre, so the first two notches are delivered
        ' with the pointer on the list itself.
        Cursor.Position = state.PointToScreen(New Point(state.Width \ 2, state.Height \ 2))
        ' The start is recorded: the list focused, the page's scroll bar visible, the page
        ' unscrolled at Y 0, and the first state at index 0.
        Dim seen As New List(Of Object) From {state.Focused, page.VerticalScroll.Visible, page.AutoScrollPosition.Y, state.SelectedIndex}
        notch(-120)
        seen.AddRange({state.SelectedIndex, page.AutoScrollPosition.Y})
        notch(120)
        seen.AddRange({state.SelectedIndex, page.AutoScrollPosition.Y})
        Cursor.Position = page.PointToScreen(New Point(page.ClientSize.Width - 5, page.ClientSize.Height \ 2))
        notch(-120)
        seen.AddRange({state.SelectedIndex, page.AutoScrollPosition.Y < 0})
        ' The expected values trace the run. Down moves the state from 0 to 1 with the page still
        ' at 0. Up returns it to 0. With the pointer on the page, a further down leaves the state
        ' at 0 and AutoScrollPosition.Y goes below 0.
        Assert.That(seen, [Is].EqualTo({True, True, 0, 0, 1, 0, 0, 0, 0, True}))
        ' The authorised-person row leaves its first two cells empty; the values that follow fill
        ' the remaining columns in the grid's order.
        CType(f.Controls.Find("dgvAuthorised", True)(0), Telerik.WinControls.UI.RadGridView).Rows.Add(Nothing, Nothing, "ANIL SHARMA", "ANIL SHARMA",
            "ABCPS1234A", "DIRECTOR", "12", "A WING", "MG ROAD", "CAMP", "PUNE", "MAHARASHTRA", "411001", "R SHARMA", "020", "24567890", "9876543210",
            "anil@narmada.in", "", "", "", "", "INDIA")
        Dim save = CType(f.Controls.Find("cmdOk1", True)(0), Button)
        ' The first save uses the eight-character TAN PNEG1234, and the count must stay 0 because
        ' that save is refused.
        Dialogs.Answer(Sub() save.PerformClick(), DialogResult.No)
        Dim count = Function() ClsDLDataManager.GetScalarValue("select count(*) from OrganizationMaster where OrgName = 'NARMADA TEXTILES LTD'")
        Assert.That(count(), [Is].EqualTo("0"))
        fill("txtTAN", "PNEG12345E")
        ' With the ten-character TAN the same screen saves one row, and the prompt after saving is
        ' answered No.
        Dialogs.Answer(Sub() save.PerformClick(), DialogResult.No)
        Assert.That(count(), [Is].EqualTo("1"))
        Dim org As String = ClsDLDataManager.GetScalarValue("select OrgId from OrganizationMaster where OrgName = 'NARMADA TEXTILES LTD'")
        ' The authorised-person grid is saved under the new OrgId, so its signatory can be read
        ' back by that id.
        Assert.That(ClsDLDataManager.GetScalarValue("select NameSignatory from OrgAuthorisedPersons where OrgId = '" & org & "'"), [Is].EqualTo("ANIL SHARMA"))
        fill("txtCity", "MUMBAI")
        ' Saving again after changing the city must update the same OrgId; the count check after
        ' it rules out a second insert.
        Dialogs.Answer(Sub() save.PerformClick())
        Assert.That(ClsDLDataManager.GetScalarValue("select City from OrganizationMaster where OrgId = '" & org & "'"), [Is].EqualTo("MUMBAI"))
        Assert.That(count(), [Is].EqualTo("1"))
        mdi.Dispose()
    End Sub

    ' A new deductor saved with "create another organisation" answered Yes: the screen stays, emptied, and saves the next one.
    <Test>
    Public Sub CreateAnotherAfterASaveKeepsTheScreenForTheNextDeductor()
        Dim mdi As New QUAMEFEN.FrmMDI
        Dim f As Control = OrganisationScreen(mdi)
        ' left gathers the organisation name box's text after each save; an emptied screen leaves
        ' "".
        Dim left As New List(Of String)
        ' Each pass uses its own name and TAN, so the two saves produce two distinct
        ' organisations.
        For Each d In {({"GODAVARI MILLS", "PNEG22222G"}), ({"KAVERI MILLS", "PNEK33333K"})}
            For Each v In {({"txtOrgName", d(0)}), ({"txtFlatNo", "7"}), ({"txtCity", "PUNE"}), ({"txtPinCode", "411001"}),
                           ({"txtCountryName", "INDIA"}), ({"txtTAN", d(1)}), ({"txtPAN", "AABCG1234F"}), ({"txtEmailID", "tax@mills.in"})}
                f.Controls.Find(v(0), True)(0).Text = v(1)
            Next
            Dim orgType = CType(f.Controls.Find("cmbOrgType", True)(0), Telerik.WinControls.UI.RadDropDownList)
            orgType.SelectedIndex = orgType.Items.Count - 1
            CType(f.Controls.Find("dgvAuthorised", True)(0), Telerik.WinControls.UI.RadGridView).Rows.Add(Nothing, Nothing, "ANIL SHARMA", "ANIL SHARMA",
                "ABCPS1234A", "DIRECTOR", "12", "A WING", "MG ROAD", "CAMP", "PUNE", "MAHARASHTRA", "411001", "R SHARMA", "020", "24567890", "9876543210",
                "anil@mills.in", "", "", "", "", "INDIA")
            ' Answering Yes is what keeps the screen for the next deductor instead of leaving the
            ' saved one on it.
            Dialogs.Answer(Sub() CType(f.Controls.Find("cmdOk1", True)(0), Button).PerformClick(), DialogResult.Yes)
            left.Add(f.Controls.Find("txtOrgName", True)(0).Text)
        Next
        mdi.Dispose()
        Assert.That(left, [Is].EqualTo({"", ""}))
        ' Both names must be stored, so the second pass saved through the emptied screen and did
        ' not stop at the first.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from OrganizationMaster where OrgName in ('GODAVARI MILLS', 'KAVERI MILLS')"), [Is].EqualTo("2"))
    End Sub

    ' The main window shown with its organisation page selected; returns the organisation screen on that page.
    Private Function OrganisationScreen(mdi As QUAMEFEN.FrmMDI) As Control
        ' The caller owns mdi and disposes it; this helper only shows it and selects the page.
        Dialogs.Answer(Sub() mdi.Show())
        CType(mdi.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView).SelectedPage = CType(mdi.Controls.Find("PageOrg", True)(0), Telerik.WinControls.UI.RadPageViewPage)
        Return mdi.Controls.Find("frmOrganizationInfo", True)(0)
    End Function

    <Test>
    Public Sub RegisterOnTracesLeavesNoIdleTracesWindow()
        Dim mdi As New QUAMEFEN.FrmMDI
        Dialogs.Answer(Sub() mdi.Show())
        Dim pages = CType(mdi.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView)
        pages.SelectedPage = CType(mdi.Controls.Find("PageOrg", True)(0), Telerik.WinControls.UI.RadPageViewPage)
        Dim f As Control = mdi.Controls.Find("frmOrganizationInfo", True)(0)
        ' A TAN is entered first because the register button works from the TAN on the screen.
        f.Controls.Find("txtTAN", True)(0).Text = "PNEA12345B"
        ' The registration page goes to the browser; a TRACES window still open after five seconds is idle: noted and closed.
        Dim idle As Boolean = False
        ' The work function handles only the TRACES form. It starts a timer on that form and
        ' returns at once, leaving the check to the timer.
        Dialogs.Answer(Sub() CType(f.Controls.Find("btnRegister", True)(0), Button).PerformClick(), work:=Function(d As Form)
                                                                                                               If TypeOf d IsNot QUAMEFEN.FrmTracesNewSelenium Then Return False
                                                                                                               Dim t As New Timer With {.Interval = 5000}
                                                                                                               AddHandler t.Tick, Sub()
                                                                                                                                      ' The timer stops on its first tick, so the check
                                                                                                                                      ' runs once, five seconds after the window opened.
                                                                                                                                      t.Stop()
                                                                                                                                      ' A window already closed or hidden by then is not
                                                                                                                                      ' counted; only a visible, undisposed one sets idle
                                                                                                                                      ' and is closed.
                                                                                                                                      If Not d.IsDisposed AndAlso d.Visible Then idle = True : d.Close()
                                                                                                                                  End Sub
                                                                                                               t.Start()
                                                                                                               Return True
                                                                                                           End Function)
        Assert.That(idle, [Is].False, "no idle TRACES window")
        mdi.Dispose()
    End Sub

    <Test>
    Public Sub ATabOfAnotherRowLeavesTheStripWholeAndHomeClosesTheWorkspace()
        ' add seeds an organisation with its TDS row under a fresh GUID, so each name is unique to
        ' this run.
        Dim add = Sub(name As String, tan As String)
                      Dim id As String = Guid.NewGuid.ToString
                      ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & id & "', '" & name & "', 0)", False)
                      ClsDLDataManager.executequery("insert into OrgTDSDetail (OrgId, PAN, TAN) values ('" & id & "', 'AAAPA1234A', '" & tan & "')", False)
                  End Sub
        add("HOME TEST ONE", "PNEH11111A")
        ' As the start sets them: a single-user licence, en-US with day-first dates.
        QUAMEFEN.My.MySettings.Default.App_Single_User = True
        ' The culture is copied with user overrides off and only its short date pattern changed to
        ' day-first.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False) With {.DateTimeFormat = New Globalization.DateTimeFormatInfo With {.ShortDatePattern = "dd/MM/yyyy"}}
        Dim mdi As New QUAMEFEN.FrmMDI
        Dialogs.Answer(Sub() mdi.Show())
        Dim grid = CType(mdi.Controls.Find("DgvOrg", True)(0), Telerik.WinControls.UI.RadGridView)
        ' First throws if the grid has no HOME TEST ONE row, so a failed load stops the test here.
        grid.CurrentRow = grid.Rows.First(Function(r) r.Cells(0).Value.ToString = "HOME TEST ONE")
        ' The return-type dialog opens modally: form 140/26Q, then its OK button.
        Dim pick As New Timer With {.Interval = 200}
        AddHandler pick.Tick, Sub()
                                  Dim rt = Application.OpenForms.OfType(Of QUAMEFEN.ReturnType)().FirstOrDefault(Function(x) x.Visible)
                                  If rt Is Nothing Then Return
                                  ' The timer stops before the dialog is answered, so a later tick
                                  ' cannot click a second dialog.
                                  pick.Stop()
                                  CType(rt.Controls.Find("RadioButtonForm26Q", True)(0), RadioButton).Checked = True
                                  Dialogs.Answer(Sub() CType(rt.Controls.Find("btnOK", True)(0), Button).PerformClick())
                              End Sub
        pick.Start()
        Dim pages = CType(mdi.Controls.Find("RadPageView1", True)(0), Telerik.WinControls.UI.RadPageView)
        ' Selecting the PageOpn page is what opens the return-type dialog and, after OK, the
        ' workspace.
        pages.SelectedPage = CType(mdi.Controls.Find("PageOpn", True)(0), Telerik.WinControls.UI.RadPageViewPage)
        pick.Dispose()
        ' Single fails unless exactly one workspace form is open.
        Dim ws = Application.OpenForms.OfType(Of QUAMEFEN.FrmRegular)().Single()
        Assert.That(mdi.Visible, [Is].False)
        ' A tab of another row of the workspace strip is clicked where it is drawn; the strip on the screen is then as drawn whole.
        Dim strip = CType(ws.Controls.Find("RadPageView1", True)(0), TabControl)
        Dim tab = strip.GetTabRect(strip.TabPages.IndexOfKey("PageHelp"))
        ' A smaller Y places the Help tab in a row above the selected tab's row.
        Assert.That(tab.Y, [Is].LessThan(strip.GetTabRect(strip.SelectedIndex).Y), "Help lies in another row")
        ' The mouse-down lands on the centre of the Help tab's rectangle, as a real click where
        ' the tab is drawn would.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(strip, {New MouseEventArgs(MouseButtons.Left, 1, tab.X + tab.Width \ 2, tab.Y + tab.Height \ 2, 0)})
        ' The strip as the screen shows it after the click, then after a full redraw.
        Dim screen = Function()
                         ' DoEvents and Update flush pending painting, so the capture shows what
                         ' the screen holds now.
                         Application.DoEvents() : strip.Update()
                         ' The bitmap height is DisplayRectangle.Top, so only the tab rows above
                         ' the page content are captured.
                         Dim b As New Bitmap(strip.Width, strip.DisplayRectangle.Top)
                         Using g = Graphics.FromImage(b)
                             g.CopyFromScreen(strip.PointToScreen(Point.Empty), Point.Empty, b.Size)
                         End Using
                         Return b
                     End Function
        Using shown = screen()
            strip.Refresh()
            Using whole = screen()
                ' Each index maps to one pixel: with a width of 400, i = 401 is x 1, y 1. Any
                ' pixel differing from the fully redrawn strip counts as stale.
                Dim stale = Enumerable.Range(0, shown.Width * shown.Height).Count(Function(i) shown.GetPixel(i Mod shown.Width, i \ shown.Width) <> whole.GetPixel(i Mod shown.Width, i \ shown.Width))
                Assert.That(stale, [Is].EqualTo(0), "pixels of the strip left from before")
            End Using
        End Using
        ' The 26Q tree's Challan Details and Annexure nodes, clicked while short processes start and end, open their pages
        ' with no message (each click reads the name of every process listed, some ended by then).
        Dim tree6 = CType(ws.Controls.Find("RadTreeView6", True)(0), TreeView), opened As New List(Of String)
        ' The shell loop keeps starting and ending short sleep processes while the tree nodes are
        ' clicked.
        Dim sleeps = Process.Start("sh", "-c ""while :; do sleep 0.01; done""")
        Try
            For i = 1 To 5
                For Each node In {tree6.Nodes.Find("ChlDet26Q", True)(0), tree6.Nodes.Find("NodeAnnI", True)(0)}
                    ' OnNodeMouseClick is invoked by reflection at a point inside the node; the
                    ' value Dialogs.Answer returns must be empty, with the node named on failure.
                    Assert.That(Dialogs.Answer(Sub() GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree6, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, node.Bounds.X + 5, node.Bounds.Y + 5)})), [Is].Empty, node.Name)
                    ' The page a click opened is taken to be the last visible form inside PnlMain.
                    opened.Add(CType(ws.Controls.Find("PnlMain", True)(0), Control).Controls.OfType(Of Form)().Last(Function(f) f.Visible).GetType().Name)
                Next
            Next
        Finally
            ' Finally kills the shell even when an assert fails inside the loop.
            sleeps.Kill()
        End Try
        ' Distinct keeps first-seen order, so across all ten clicks the challan node must always
        ' open FrmChallanParameter and the annexure node FrmTransactionParameter.
        Assert.That(opened.Distinct(), [Is].EqualTo({"FrmChallanParameter", "FrmTransactionParameter"}))
        ' A second organisation is added while the workspace is open, so the main window's grid
        ' can show it only if reloaded on return.
        add("HOME TEST TWO", "PNEH22222B")
        Dim tree = CType(ws.Controls.Find("RadTreeView4", True)(0), Telerik.WinControls.UI.RadTreeView)
        Dim home = tree.Find("Home (Switch Organisation)")
        ' The Home node's click handler is called directly with a mouse action, as the tree would
        ' raise it.
        Dialogs.Answer(Sub() ws.RadTreeView4_NodeMouseClick(tree, New Telerik.WinControls.UI.RadTreeViewEventArgs(home, TreeViewAction.ByMouse)))
        Assert.That(Application.OpenForms.OfType(Of QUAMEFEN.FrmRegular)().Any(), [Is].False)
        Assert.That(mdi.Visible, [Is].True)
        ' Finding HOME TEST TWO in the grid shows the organisation list was read again when the
        ' workspace closed.
        Assert.That(grid.Rows.Select(Function(r) r.Cells(0).Value.ToString), Has.Member("HOME TEST TWO"))
        mdi.Dispose()
    End Sub

End Class
