' Runs the main workspace window once an organization is open. On load it styles the page tabs,
' hides or disables tree nodes and menu items by financial year and user level, picks the starting
' tab from a saved form code, and shows a demo or update notice. Tab changes and tree clicks go
' through ClosePrvForms, which closes the RadForms hosted in PnlMain before a new child form is
' embedded there, docked to fill. Creating, editing, deleting and switching organizations all work
' through the current organization ID kept in My.Settings, and a switch ends by logging off and
' closing this window.
Option Compare Text

Imports DataAccessLayer

Partial Public Class FrmRegular
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' AppExit starts False on every load; only the exit menu item and the PageExit tab set it to
    ''' True before closing the window.
    ''' </summary>
    Private Sub FrmRegular_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        AppExit = False
        ChangeFormNames()

        'to sel; page
        For Each pg As Telerik.WinControls.UI.RadPageViewPage In RadPageView1.Controls
            ' A page item that is not a LightVisualElement makes the cast throw; the empty Catch
            ' lets the loop go on, and ChangeBackgroundColor still runs for that page because it
            ' sits outside the Try.
            Try
                CType(pg.Item, Telerik.WinControls.UI.LightVisualElement).GradientStyle = Telerik.WinControls.GradientStyles.Solid
                CType(pg.Item, Telerik.WinControls.UI.LightVisualElement).BackColor = Color.White
            Catch ex As Exception
            End Try
            ChangeBackgroundColor(pg)
        Next

        ' Adding the enum values combines the three flags, so any dock state not named here is not
        ' offered for the tool window.
        Me.ToolWindow1.AllowedDockState = Telerik.WinControls.UI.Docking.AllowedDockState.Docked + Telerik.WinControls.UI.Docking.AllowedDockState.Hidden + Telerik.WinControls.UI.Docking.AllowedDockState.AutoHide

        ' The fourth node of RadTreeView5 shows only for financial years after 2020: 2021 shows
        ' it, 2020 hides it.
        If gCurrentFinyear > 2020 Then
            RadTreeView5.Nodes(3).Visible = True
        Else
            RadTreeView5.Nodes(3).Visible = False
        End If

        lblVer.Text = "Version : " & GetVersion()

        ' Only these two levels restrict anything; any other level keeps every node and menu item
        ' enabled. The read-only case disables far more than the data-entry case, including whole
        ' pages.
        Select Case UserAuthLevel
            Case enumUserLegel.DataEntryUser
                RadTreeView4.Nodes(3).Enabled = False
                RadMenuItem4.Enabled = False
            Case enumUserLegel.ReadOnlyUser
                RadTreeView4.Nodes(0).Enabled = False
                RadTreeView4.Nodes(2).Enabled = False
                RadTreeView4.Nodes(3).Enabled = False
                RadTreeView4.Nodes(4).Enabled = False
                MnuCreateOrg.Enabled = False
                MnuEditOrg.Enabled = False
                RadMenuItem4.Enabled = False
                RadMenuItem67.Enabled = False

                RadTreeView5.Nodes(0).Enabled = False
                RadTreeView5.Nodes(1).Enabled = False
                RadTreeView5.Nodes(2).Enabled = False
                RadTreeView5.Nodes(3).Enabled = False
                MnuChallan24Q.Enabled = False
                RadMenuItem7.Enabled = False
                RadMenuItem8.Enabled = False

                RadTreeView6.Nodes(0).Enabled = False
                RadTreeView6.Nodes(1).Enabled = False
                RadMenuItem14.Enabled = False
                RadMenuItem15.Enabled = False

                RadTreeView7.Nodes(0).Enabled = False
                RadTreeView7.Nodes(1).Enabled = False
                RadMenuItem21.Enabled = False
                RadMenuItem22.Enabled = False

                RadTreeView8.Nodes(0).Enabled = False
                RadTreeView8.Nodes(1).Enabled = False
                RadMenuItem27.Enabled = False
                RadMenuItem28.Enabled = False

                RadTreeView3.Nodes(1).Enabled = False

                PageGen.Enabled = False
                PageData.Enabled = False
                PageHelp.Enabled = False
                RadMenuItem32.Enabled = False
                RadMenuItem38.Enabled = False
                RadMenuItem48.Enabled = False
        End Select


        LblDeducteesPANValue.Text = ""
        Me.WindowState = FormWindowState.Maximized
        ' The tab chosen below depends on the saved form code. The 15G/15H code has no tab of its
        ' own here, so it lands on the organization page and shows the notice instead.
        UpdateFDInterestMenu()

        'set page on loadded
        Select Case My.Settings.GsFormCode
            Case enumChallanFormCode.CF24Q
                Me.RadPageView1.SelectedPage = Me.Page24Q
            Case enumChallanFormCode.CF26Q
                Me.RadPageView1.SelectedPage = Me.Page26Q
            Case enumChallanFormCode.CF27Q
                Me.RadPageView1.SelectedPage = Me.Page27Q
            Case enumChallanFormCode.CF27EQ
                Me.RadPageView1.SelectedPage = Me.Page27EQ
            Case enumChallanFormCode.CF15GH
                Me.RadPageView1.SelectedPage = Me.PageOrg
                Show15GHMessage()
            Case Else
                Me.RadPageView1.SelectedPage = Me.PageOrg
        End Select


        ' Unregistered copies show the register menu and demo bar and start Timer1. Registered
        ' copies show the support menu and check for a newer version instead.
        If Not bRegisteredUser Then
            Me.SepRegister.Visibility = Telerik.WinControls.ElementVisibility.Visible
            Me.MnuRegister.Visibility = Telerik.WinControls.ElementVisibility.Visible
            Me.DemoBar.Visibility = Telerik.WinControls.ElementVisibility.Visible
            Me.DemoLabel.Visibility = Telerik.WinControls.ElementVisibility.Visible
            Timer1.Start()
        Else
            Me.SepSupport.Visibility = Telerik.WinControls.ElementVisibility.Visible
            Me.MnuSupport.Visibility = Telerik.WinControls.ElementVisibility.Visible
            ' The newest known version is read from the pickcode row with code 0. An empty result
            ' falls back to the running version, so the comparison below is equal and no notice is
            ' shown.
            Dim curversion As String = ClsDLDataManager.GetScalarValue("SELECT [Text] FROM pickcode WHERE pickcode=0")
            If curversion = "" Then
                curversion = GetVersion()
            End If

            ' The notice appears only when the stored number is larger. For example, a stored
            ' "105" against a running 104 shows "New Update 105 Available." It is skipped while a
            ' debugger is attached.
            If CInt(curversion) > GetVersion() Then
                If Not Debugger.IsAttached Then

                    ' myTimer then fires Timer_Tick once a second from this point.
                    myTimer.Interval = 1000
                    AddHandler myTimer.Tick, AddressOf Timer_Tick
                    Me.DemoLabel.Text = "New Update " & curversion & " Available."
                    Me.DemoLabel.Visibility = Telerik.WinControls.ElementVisibility.Visible

                    myTimer.Start()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The exit menu marks AppExit before logging off and closing, the same way the PageExit tab
    ''' does.
    ''' </summary>
    Private Sub RadMenuItem68_Click(sender As System.Object, e As System.EventArgs) Handles RadMenuItem68.Click
        AppExit = True
        ExitUserLogoff()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hosted child forms are closed before the switch is judged, so they close even when the
    ''' change is cancelled below.
    ''' </summary>
    Private Sub RadPageView1_SelectedPageChanging(sender As Object, e As Telerik.WinControls.UI.RadPageViewCancelEventArgs) Handles RadPageView1.SelectedPageChanging
        ClosePrvForms()

        For Each pg As Telerik.WinControls.UI.RadPageViewPage In RadPageView1.Controls
            Try
                CType(pg.Item, Telerik.WinControls.UI.LightVisualElement).GradientStyle = Telerik.WinControls.GradientStyles.Solid
                CType(pg.Item, Telerik.WinControls.UI.LightVisualElement).BackColor = Color.White
            Catch ex As Exception
            End Try
        Next

        ' Because of Option Compare Text, these page names match regardless of case. PageExit
        ' works as an exit button and is never actually selected. Page15GH is blocked only while
        ' the window is visible; during load it can still be selected.
        Select Case e.Page.Name

            Case "PageExit"
                e.Cancel = True
                AppExit = True
                Me.Close()
            Case "Page15GH"
                If Me.Visible Then
                    e.Cancel = True
                    Show15GHMessage()
                End If

        End Select

        ' The highlight is applied to e.Page, or to the page that stays selected when the change was cancelled above.
        Dim hlPage As Telerik.WinControls.UI.RadPageViewPage = If(e.Cancel, RadPageView1.SelectedPage, e.Page)
        ' The chosen page gets a solid CornflowerBlue fill; a page whose item cannot be cast is
        ' left unstyled without an error.
        Try
            CType(hlPage.Item, Telerik.WinControls.UI.LightVisualElement).BackColor = Color.CornflowerBlue
            CType(hlPage.Item, Telerik.WinControls.UI.LightVisualElement).DrawFill = True
            CType(hlPage.Item, Telerik.WinControls.UI.LightVisualElement).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The notice is a modal dialog with only an OK path: Cancel is hidden and the height is fixed
    ''' at 110. DoEvents lets pending window messages run first, and the dialog is disposed as soon
    ''' as it closes.
    ''' </summary>
    Sub Show15GHMessage()
        Dim d As New Dialog1
        d.title = "Important Message"
        d.WebBrowser1.DocumentText = "<html><body style='background-color: white;'>Offline utility for filing of Form 15G and 15H are not yet released by department. You can file it online on <a href='https://www.incometax.gov.in/iec/foportal'> incometax.gov.in</a></body></html>"
        d.Height = 110
        d.Cancel_Button.Visible = False
        Application.DoEvents()
        d.ShowDialog(Me)
        d.Dispose()

    End Sub

    ''' <summary>
    ''' With no name given, every hosted RadForm is closed. With a name, only the form whose Name
    ''' matches, ignoring case, is closed. ReclaimMemory runs after each close, and an error on one
    ''' control is swallowed so the loop continues with the rest.
    ''' </summary>
    Sub ClosePrvForms(Optional frmName As String = "")
        For Each ctrl As Control In PnlMain.Controls
            Try

                If TypeOf ctrl Is Telerik.WinControls.UI.RadForm Then
                    If frmName <> "" Then
                        Dim child As Telerik.WinControls.UI.RadForm = CType(ctrl, Telerik.WinControls.UI.RadForm)

                        If child.Name = frmName Then
                            child.Close()
                            ReclaimMemory()
                        End If

                    Else
                        Dim child As Telerik.WinControls.UI.RadForm = CType(ctrl, Telerik.WinControls.UI.RadForm)
                        child.Close()
                        ReclaimMemory()
                    End If
                End If

            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The current ID is kept in HoldOrgID, then cleared and saved, so the organization form opens
    ''' with no current organization, as a new one. fReg gives that form a reference back to this
    ''' window.
    ''' </summary>
    Private Sub NewOrg()
        ClosePrvForms()
        HoldOrgID = My.Settings.gCurrentOrgID
        My.Settings.gCurrentOrgID = ""
        My.Settings.Save()
        Dim child As New frmOrganizationInfo

        ' A form must have TopLevel set to False before it can be added to PnlMain as a child
        ' control; WinForms rejects a top-level form there.
        child.TopLevel = False
        child.FromReg = True
        child.fReg = Me
        PnlMain.Controls.Add(child)
        child.Dock = DockStyle.Fill
        child.BringToFront()
        child.Show()

    End Sub

    ''' <summary>
    ''' Node tool tips are switched on the first time the mouse hovers over any of these trees and
    ''' stay on.
    ''' </summary>
    Private Sub ShowToolTip_MouseHover(sender As Object, e As EventArgs) Handles RadTreeView3.MouseHover, RadTreeView2.MouseHover, RadTreeView4.MouseHover, RadTreeView5.MouseHover, RadTreeView7.MouseHover, RadTreeView6.MouseHover, RadTreeView1.MouseHover, RadTreeView8.MouseHover, RadTreeView9.MouseHover, RadTreeView10.MouseHover, RadTreeView11.MouseHover
        CType(sender, Telerik.WinControls.UI.RadTreeView).TreeViewElement.ShowNodeToolTips = True
    End Sub

    ''' <summary>
    ''' Every tab highlight is cleared first, then the tab hosting the clicked tree is filled with
    ''' RGB 74,159,216. If the tree's parent is not a RadPageViewPage, the cast fails and the
    ''' highlight is skipped.
    ''' </summary>
    Public Sub RadTreeView4_NodeMouseClick(sender As System.Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles RadTreeView4.NodeMouseClick

        For Each pg As Telerik.WinControls.UI.RadPageViewPage In RadPageView1.Controls
            Try
                CType(pg.Item, Telerik.WinControls.UI.LightVisualElement).GradientStyle = Telerik.WinControls.GradientStyles.Solid
                CType(pg.Item, Telerik.WinControls.UI.LightVisualElement).BackColor = Color.White
            Catch ex As Exception
            End Try
        Next

        Try
            CType(CType(e.TreeView.Parent, Telerik.WinControls.UI.RadPageViewPage).Item, Telerik.WinControls.UI.LightVisualElement).BackColor = Color.FromArgb(74, 159, 216)
            CType(CType(e.TreeView.Parent, Telerik.WinControls.UI.RadPageViewPage).Item, Telerik.WinControls.UI.LightVisualElement).DrawFill = True
            CType(CType(e.TreeView.Parent, Telerik.WinControls.UI.RadPageViewPage).Item, Telerik.WinControls.UI.LightVisualElement).GradientStyle = Telerik.WinControls.GradientStyles.Solid


            CType(e.TreeView, Telerik.WinControls.RadControl).BackColor = Color.White
        Catch ex As Exception
        End Try

        ' While IfProcessNotDone is True, further node clicks do nothing. This stops a second
        ' click from opening or deleting again while one action is still running.
        If Not IfProcessNotDone Then
            IfProcessNotDone = True
            Select Case e.Node.Name
                Case "NodeCreateOrg"
                    NewOrg()
                Case "NodeHome"
                    SwitchOrg()
                Case "NodeEditOrg"
                    EditOrg()
                Case "NodeRemOrg"
                    ' A tree tagged "RightClick" deletes without switching organization
                    ' afterwards; any other sender deletes and then switches.
                    If sender.Tag = "RightClick" Then
                        RemoveOrg(False)
                    Else
                        RemoveOrg(True)
                    End If
                Case "NodeGrpMaster"
                    ClosePrvForms()
                    Dim child As New FrmAddGroup

                    child.TopLevel = False
                    child.FromOrg = False
                    child.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    PnlMain.Controls.Add(child)
                    child.Dock = DockStyle.Fill
                    child.BringToFront()
                    child.Show()

            End Select

            ' The flag is reset here and not inside each case, so one click can never leave the
            ' tree locked; a click blocked above leaves it to the running handler.
            IfProcessNotDone = False
        End If
    End Sub

    ''' <summary>
    ''' Nothing happens unless a current organization is set. Two confirmations must both be
    ''' answered Yes, and declining either one leaves the data untouched.
    ''' </summary>
    Private Sub RemoveOrg(Optional IsSwitchUser As Boolean = True)
        ClosePrvForms()

        If Len(My.Settings.gCurrentOrgID.ToString) <> 0 Then
            If ShowMessage("Do you wish to delete Organization?", Windows.Forms.MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                If ShowMessage("Every employee will get Deleted", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                If General.Deleteorganization(Convert.ToString(My.Settings.gCurrentOrgID)) Then
                    Me.Cursor = Cursors.Default
                Else
                    Me.Cursor = Cursors.Default
                    ShowMessage("Action Not completed Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                End If
                ' Whatever the delete returned, Update1 runs on the organization record. Only when
                ' Update1 succeeds is the current ID cleared and saved. An exception here is
                ' logged, and the switch is skipped.
                Try
                    Dim DlOrg As New ClsDLOrganization(Convert.ToString(My.Settings.gCurrentOrgID), False)

                    If DlOrg.Update1(Convert.ToString(My.Settings.gCurrentOrgID), False, False, False) Then
                        My.Settings.gCurrentOrgID = ""
                        My.Settings.Save()
                    End If

                    If IsSwitchUser Then
                        SwitchOrg()
                    End If
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike NewOrg, the current ID is kept, so the same organization form opens on the existing
    ''' organization. With no current ID, nothing opens.
    ''' </summary>
    Private Sub EditOrg()
        If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then

            ClosePrvForms()
            Dim child As New frmOrganizationInfo

            child.TopLevel = False
            child.FromReg = True
            child.fReg = Me
            child.Dock = DockStyle.Fill
            PnlMain.Controls.Add(child)
            child.BringToFront()
            child.Show()

        End If
    End Sub

    ''' <summary>
    ''' Switching refreshes the organization grid on fTab, logs the user off and closes this window.
    ''' Any exception is swallowed, which can skip the close.
    ''' </summary>
    Private Sub SwitchOrg()
        Try
            Me.fTab.Text = sProdName
            fillRaddataGridView(Me.fTab.DgvOrg, "", "", False, "")
            ExitUserLogoff()
            Me.Close()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub MnuCreateOrg_Click(sender As System.Object, e As System.EventArgs) Handles MnuCreateOrg.Click
        NewOrg()

    End Sub

    Private Sub mnuHome_Click(sender As System.Object, e As System.EventArgs) Handles mnuHome.Click
        SwitchOrg()
    End Sub

    Private Sub MnuEditOrg_Click(sender As System.Object, e As System.EventArgs) Handles MnuEditOrg.Click
        EditOrg()
    End Sub

    ''' <summary>
    ''' The three globals are set before fillGrid runs. FrmChallanParameter is the default form
    ''' instance, so the same instance is hosted again each time and the title bar names the challan
    ''' view.
    ''' </summary>
    Public Sub OpenChallan(Formcode As String)
        ClosePrvForms()

        gCurrentFormCode = Formcode
        SectionSelectedONForm16A = Formcode
        whetherChallan = True
        FrmChallanParameter.TopLevel = False
        PnlMain.Controls.Add(FrmChallanParameter)
        FrmChallanParameter.Dock = DockStyle.Fill
        FrmChallanParameter.fillGrid()
        FrmChallanParameter.BringToFront()
        FrmChallanParameter.Show()
        Me.Text = sProdName & "-" & gCurrentOrgName & " - Challan Details"

    End Sub

    ''' <summary>
    ''' If FrmTransation15 is already hosted, the method returns without closing or reloading
    ''' anything. Otherwise it closes the other hosted forms and embeds the default instance.
    ''' </summary>
    Private Sub OpenForm15GH(Formcode As String)

        If PnlMain.Controls.Count > 0 Then
            Dim found As Boolean = False
            For Each ctrl As Control In PnlMain.Controls
                If TypeOf ctrl Is Telerik.WinControls.UI.RadForm Then
                    Dim child As Telerik.WinControls.UI.RadForm = CType(ctrl, Telerik.WinControls.UI.RadForm)

                    If child.Name = "FrmTransation15" Then
                        found = True
                        Exit For
                    End If
                End If

            Next

            If found Then
                Exit Sub
            End If

        End If
        ClosePrvForms()

        FrmTransation15.TopLevel = False
        PnlMain.Controls.Add(FrmTransation15)
        FrmTransation15.Dock = DockStyle.Fill
        FrmTransation15.BringToFront()
        FrmTransation15.Show()
        Me.Text = sProdName & "-" & gCurrentOrgName & " - Payee / Deductee Details"

    End Sub

    ''' <summary>
    ''' The timer is one-shot: it disables itself on the first tick, so the list is shown once.
    ''' Years before 2021 pass an empty list type, and later years pass the saved setting. Focus
    ''' returns to this window on every tick.
    ''' </summary>
    Public Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        If Timer2.Enabled Then
            Timer2.Enabled = False
            ShowSelectedListType(IIf(gCurrentFinyear < 2021, "", My.Settings.ShowFrm16ListType))
        End If
        Me.Focus()
    End Sub

End Class
