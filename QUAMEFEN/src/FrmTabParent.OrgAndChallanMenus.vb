' Handles the organization grid, the menus that host challan and annexure forms inside pnlMain,
' the sliding left-menu animation and a zipped database backup. Picking an organization row and a
' financial year stores the selection in My.Settings and shared globals, then shows the ReturnType
' dialog. Each menu handler first closes any form hosted in pnlMain, clears the panel, then opens
' the challan or annexure parameter form with a form code. The three menu buttons set btnClick and
' a starting offset i, and Timer1_Tick reads both on each tick to slide the panels until a stop
' position is reached.
Option Compare Text

Imports System.IO
Imports GenericClass
Imports Microsoft.Win32
Imports System.IO.FileInfo
Imports System.Security
Imports System.Security.Permissions
Imports DataAccessLayer


Partial Public Class frmTabParent
    Inherits System.Windows.Forms.Form

    Private Sub runVistaCheck()
        ' Recreates an empty temp folder under the application directory on each run. If deleting
        ' or creating it throws, vistaCheck.exe is started and End terminates this application at
        ' once, so the closing log line is written only on success.
        Clslogger.LogInfo("Vista Check")
        Try
            Dim fs As New FileIO.FileSystem
            If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\temp") = True Then
                My.Computer.FileSystem.DeleteDirectory(My.Application.Info.DirectoryPath & "\temp", _
               FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
            My.Computer.FileSystem.CreateDirectory(My.Application.Info.DirectoryPath & "\temp")
        Catch ex As Exception
            System.Diagnostics.Process.Start(Application.StartupPath & "\vistaCheck.exe")
            End
        End Try
        Clslogger.LogInfo("Vista Check Completed")
    End Sub

    Private Sub DgvOrg_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvOrg.CellContentClick

        ' Only the last column reacts, and RowIndex >= 0 excludes the header row. Column 5 holds
        ' the organization id and column 2 the TAN, as read below.
        If e.ColumnIndex = DgvOrg.ColumnCount - 1 And e.RowIndex >= 0 Then
            Dim OpenETrace As New FrmTracesAccount
            OpenETrace.UserID = ""
            OpenETrace.Pwd = ""
            OpenETrace.tOrgID = DgvOrg(5, e.RowIndex).Value.ToString()
            ' Single quotes in the id are doubled so the value can sit inside the quoted SQL
            ' literal.
            OpenETrace.PrnNo = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select RegularAcknowNo From TDSRevisedDataFile Where OrgID = '" & DgvOrg(5, e.RowIndex).Value.ToString().Replace("'", "''") & "'")
            OpenETrace.TanNo = DgvOrg(2, e.RowIndex).Value.ToString()
            OpenETrace.iFinYear = CmbFinYear.Text
            Dim finYear As String
            finYear = ""
            ' Joins every financial year in the combo into one comma-separated string with no
            ' leading comma, e.g. items "2012-13" and "2013-14" give "2012-13,2013-14".
            For i As Integer = 0 To CmbFinYear.Items.Count - 1
                If Len(Trim(finYear)) = 0 Then
                    finYear = CmbFinYear.GetItemText(CmbFinYear.Items.Item(i))
                Else
                    finYear = finYear & "," & CmbFinYear.GetItemText(CmbFinYear.Items.Item(i))
                End If
            Next

            OpenETrace.FinYearList = finYear
            ' Modal, so the grid is not usable again until the trace form closes.
            OpenETrace.ShowDialog()
        End If

    End Sub

    Private Sub DgvOrg_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvOrg.CellDoubleClick

        ' Cleared before opening so ReturnType starts in the regular (non-revised) mode;
        ' btnRevisedReturn_Click sets it to True instead.
        GlobalRevisedFunction.bFormRevisedType = False
        OpenSelectedRecord()
        If My.Settings.GFiancialYear <> "2011" Then
            SalaryToolStripMenuItem.Text = "Report Form No. 16"
        ElseIf My.Settings.GFiancialYear = "2012" Then
            SalaryToolStripMenuItem.Text = "Report Form No. 16"
        ElseIf My.Settings.GFiancialYear = "2013" Then

        Else
            SalaryToolStripMenuItem.Text = "Report Form No. 16"
        End If
    End Sub

    Private Sub OpenSelectedRecord()
        ' Column 5 is read below, so grids with fewer columns are ignored.
        If DgvOrg.ColumnCount > 5 Then

            ' An empty year text stops here with a prompt, because the Substring(0, 4) calls below
            ' need at least four characters.
            If Len(CmbFinYear.Text) > 0 Then

            Else
                ShowMessage("Kindly select Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If Not IsNothing(DgvOrg.CurrentRow) Then
                My.Settings.gCurrentOrgID = Convert.ToString(DgvOrg(5, DgvOrg.CurrentRow.Index).Value)
                ' The first four characters of the year text are parsed as an integer, e.g.
                ' "2012-13" gives 2012; CInt throws if they are not numeric.
                My.Settings.GFiancialYear = CInt(CmbFinYear.Text.Substring(0, 4))
                gCurrentFinyear = CInt(CmbFinYear.Text.Substring(0, 4))
                gCurrentOrgName = DgvOrg(0, DgvOrg.CurrentRow.Index).Value.ToString()
                ' Persists the organization id and year before the dialog opens, so other forms
                ' reading My.Settings see the new selection.
                My.Settings.Save()
                gCurrentTaNNo = ""
                ' The TAN is looked up from OrgTDSDetail for the saved id, with quotes doubled for
                ' the SQL literal.
                gCurrentTaNNo = ClsDLDataManager.GetScalarValue("Select tan from OrgTDSDetail where orgid='" & Strings.Replace(My.Settings.gCurrentOrgID, "'", "''") & "' ")
                Dim objclsdlorg As ClsDLOrganization
                objclsdlorg = New ClsDLOrganization(My.Settings.gCurrentOrgID, False)

                ' The DBNull checks run first because AndAlso short-circuits, so a null column
                ' yields False instead of a failed Boolean conversion.
                If Not IsDBNull(objclsdlorg.ORoundOffAnx) AndAlso objclsdlorg.ORoundOffAnx Then roundoffanxflag = True Else roundoffanxflag = False
                If Not IsDBNull(objclsdlorg.ORoundOffSal) AndAlso objclsdlorg.ORoundOffSal Then roundoffsalflag = True Else roundoffsalflag = False

                LblFinYearValue.Text = "FY(" + CmbFinYear.Text + ")"
                finYearFormatted = CmbFinYear.Text
                Me.Text = sProdName & "-" & gCurrentOrgName
                ReturnType.WindowState = FormWindowState.Normal
                OrgOnParent = False
                ' ShowDialog blocks until ReturnType closes; the instance is disposed right after.
                ReturnType.ShowDialog()
                ReturnType.Dispose()
            End If
        End If

    End Sub
    Private Sub NewOrganizationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewOrganizationToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        ' Marks that the organization grid is no longer shown on the parent before the
        ' organization form is hosted.
        OrgOnParent = False
        NewOrg()

    End Sub

    Private Sub SwitchOverOrganizationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SwitchOverOrganizationToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        SwitchOrg()
    End Sub
    Private Sub SwitchOrg()

        ' Restores the organization-list layout: the left menu docks left, Panel1 fills the form,
        ' the top menu hides, and the year selector and grid become visible again.
        pnlMain.Controls.Clear()
        pnlMain.Visible = False
        PnlLeftMenu.Dock = DockStyle.Left
        Panel1.Visible = True
        Panel1.Dock = DockStyle.Fill
        Panel5.Visible = False
        Panel5.Dock = DockStyle.None
        MnuTop.Visible = False
        ' Panel1 takes the form height minus the picture panel and a 25 pixel margin.
        Panel1.Height = Me.Height - pnlPic.Height - 25
        lblFinYear.Visible = True
        CmbFinYear.Visible = True
        PnlMenu1.Visible = True
        TabParentFormatSettings()
        DgvOrg.Visible = True
        ' Reloads the organization grid; the title, quarter label and year label are then reset
        ' because no organization is selected.
        filldataGridView(DgvOrg, "", "", False, "")
        Me.Text = sProdName
        DgvOrg.Dock = DockStyle.Fill
        lblQuarter.Text = ""

        LblFinYearValue.Text = ""
        LatestVersion()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub ClosePreviousCHallanForm()


        ' Closes each form hosted in pnlMain; callers clear the panel afterwards, so a hosted form
        ' gets its Close handling before its control is removed.
        If pnlMain.Controls.Count > 0 Then

            For Each ctrl As Control In pnlMain.Controls
                If TypeOf ctrl Is Form Then

                    DirectCast(ctrl, Form).Close()
                End If
            Next
        Else
        End If
    End Sub

    ''' <summary>
    ''' The four challan menu items differ only in the form code passed: 24Q, 26Q, 27Q or 27EQ.
    ''' </summary>
    Private Sub ChallanDetailToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ChallanDetailToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        pnlMain.Controls.Clear()
        OpenChallan("24Q")
    End Sub

    Private Sub ChallanDetailsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ChallanDetailsToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        pnlMain.Controls.Clear()
        OpenChallan("26Q")
    End Sub

    Private Sub ChallanDetailsToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ChallanDetailsToolStripMenuItem1.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        pnlMain.Controls.Clear()
        OpenChallan("27Q")
    End Sub

    Private Sub ChallanDetailsToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ChallanDetailsToolStripMenuItem2.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        pnlMain.Controls.Clear()
        OpenChallan("27EQ")
    End Sub

    Private Sub NewOrg()
        HoldOrgID = My.Settings.gCurrentOrgID 'This holds the selected organization id from parent form to open in New organization form
        ' The blank id is saved at once, so the persisted setting holds no selection while the
        ' organization form is shown.
        My.Settings.gCurrentOrgID = ""
        My.Settings.Save()
        pnlMain.Controls.Remove(DgvOrg)
        ' A Form must have TopLevel set to False before it can be added as a child control of
        ' pnlMain; WinForms rejects adding a top-level form.
        frmOrganizationInfo.TopLevel = False
        pnlMain.Controls.Add(frmOrganizationInfo)
        frmOrganizationInfo.BringToFront()
        frmOrganizationInfo.Activate()
        frmOrganizationInfo.Show()
        Me.Enabled = True

    End Sub

    Private Sub LeftMenuSettings()
        ' Rearranges containers: Panel5 leaves the left menu, pnlPic and Panel1 are added to it,
        ' and MnuTop is taken off PnlMenu1 and hidden.
        pnlMain.Visible = False
        PnlLeftMenu.Controls.Remove(Panel5)
        PnlLeftMenu.Controls.Add(pnlPic)
        PnlLeftMenu.Controls.Add(Panel1)
        Panel1.Visible = True
        Panel5.Visible = False
        Panel5.Dock = DockStyle.None
        Panel1.Dock = DockStyle.None
        PnlMenu1.Controls.Remove(MnuTop)
        MnuTop.Dock = DockStyle.None
        MnuTop.Visible = False
        Panel1.Height = Me.Height - pnlPic.Height - 25
    End Sub

    Private Sub OpenChallan(ByVal Formcode As String)
        ' The form code is stored before the check below, so it is set even when the method exits
        ' early.
        gCurrentFormCode = Formcode
        If ClsDLOrganization.IsActiveOrganizationExists Then
            ShowMessage("There were no organization available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' whetherChallan = True marks that the hosted parameter form is the challan one;
        ' OpenTransaction sets it to False.
        whetherChallan = True
        FrmChallanParameter.MdiParent = Me
        pnlMain.Controls.Add(FrmChallanParameter)
        FrmChallanParameter.Dock = DockStyle.Fill
        FrmChallanParameter.Show()
        ' fillGrid runs after Show so the grid is loaded on the form once it is hosted and
        ' visible.
        FrmChallanParameter.fillGrid()
        FrmChallanParameter.BringToFront()


        ' Other open forms are closed by name, then the challan form is recorded once in
        ' SCurrentFormList; the ContainsKey check avoids the exception Add throws on a duplicate
        ' key.
        closeOtherForm(FrmChallanParameter.Name)
        If SCurrentFormList.ContainsKey(FrmChallanParameter.Name) = False Then
            SCurrentFormList.Add(FrmChallanParameter.Name, FrmChallanParameter)
        End If
        Me.Text = sProdName & "-" & gCurrentOrgName & " - Challan Details"
    End Sub

    ''' <summary>
    ''' Mirrors OpenChallan for the annexure (deductee or buyer breakup) form, also resetting
    ''' NewTransaction so the form does not start in new-entry mode.
    ''' </summary>
    Private Sub OpenTransaction(ByVal FormCode As String)
        gCurrentFormCode = FormCode
        If ClsDLOrganization.IsActiveOrganizationExists Then
            ShowMessage("There were no organization available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        whetherChallan = False
        NewTransaction = False
        FrmTransactionParameter.MdiParent = Me
        pnlMain.Controls.Add(FrmTransactionParameter)
        FrmTransactionParameter.Dock = DockStyle.Fill
        FrmTransactionParameter.Show()
        FrmTransactionParameter.BringToFront()
        closeOtherForm(FrmTransactionParameter.Name)
        If SCurrentFormList.ContainsKey(FrmTransactionParameter.Name) = False Then
            SCurrentFormList.Add(FrmTransactionParameter.Name, FrmTransactionParameter)
        End If
        Me.Text = sProdName & "-" & gCurrentOrgName & " - Annexure Details "
    End Sub


    ''' <summary>
    ''' The annexure menu items pass the same four form codes as the challan items.
    ''' </summary>
    Private Sub AToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        pnlMain.Controls.Clear()
        OpenTransaction("24Q")
    End Sub

    Private Sub AnnexureIToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AnnexureIToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        pnlMain.Controls.Clear()
        OpenTransaction("26Q")
    End Sub

    Private Sub AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        pnlMain.Controls.Clear()
        OpenTransaction("27Q")
    End Sub

    Private Sub AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        OpenTransaction("27EQ")
    End Sub

    Private Sub btnImportManagement_Click(sender As Object, e As System.EventArgs) Handles btnImportManagement.Click
        ClosePreviousCHallanForm()
        ' Unlike the Administration and Help buttons, this one also closes hosted forms and
        ' restores the tab layout before animating.
        TabParentFormatSettings()
        pnlMain.Controls.Clear()
        ' REMOVING LAST MENU1..........
        Panel7.Visible = False
        ' btnClick picks the branch in Timer1_Tick; i is the moving offset. If the panel is still
        ' at its stored original top, i starts at its Bottom so the panels below slide down;
        ' otherwise it starts at its Top.
        btnClick = 1
        Timer1.Start()
        If pnlImportManagementtop = pnlImportManagement.Top Then
            i = pnlImportManagement.Bottom
        Else
            i = pnlImportManagement.Top
        End If
    End Sub

    Private Sub btnAdministration_Click(sender As Object, e As System.EventArgs) Handles btnAdministration.Click
        Panel7.Visible = False
        btnClick = 2
        Timer1.Start()
        If pnlAdministrationtop = pnlAdministration.Top Then
            i = pnlAdministration.Bottom
        Else
            i = pnlAdministration.Top
        End If
    End Sub


    Private Sub btnHelp_Click(sender As Object, e As System.EventArgs) Handles btnHelp.Click
        Panel7.Visible = False
        btnClick = 3
        Timer1.Start()
        If pnlHelptop = pnlHelp.Top Then
            i = pnlHelp.Bottom
        Else
            i = pnlHelp.Top
        End If
    End Sub

    Private Sub btnRevisedReturn_Click(sender As Object, e As System.EventArgs)

        ' Both revised flags are set before the modal ReturnType dialog so it opens in revised
        ' mode; BringToFront only runs after the dialog has closed.
        GlobalRevisedFunction.bCheckRevisedButtonClick = True
        GlobalRevisedFunction.bFormRevisedType = True
        ReturnType.ShowDialog()
        ReturnType.BringToFront()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick

        ' Import Management: each tick places the four lower panels FirstPanelHeight apart
        ' starting at Me.Top + i, then i grows by 30.
        If btnClick = 1 Then
            pnlAdministration.Top = Me.Top + i
            pnlHelp.Top = Me.Top + i + FirstPanelHeight
            pnlFeedBack.Top = Me.Top + i + (FirstPanelHeight * 2)
            pnlExit.Top = Me.Top + i + (FirstPanelHeight * 3)

            ' Once pnlExit reaches pnlFirstMenuDown the panels are snapped into a stack just above
            ' it (Bottom - Height equals Top). E.g. pnlFirstMenuDown.Top = 400 and
            ' FirstPanelHeight = 40 give Exit 360, FeedBack 320, Help 280, Administration 240.
            If pnlExit.Bottom >= pnlFirstMenuDown.Top Then
                pnlExit.Top = (pnlFirstMenuDown.Bottom - pnlFirstMenuDown.Height) - FirstPanelHeight
                pnlFeedBack.Top = pnlExit.Bottom - pnlExit.Height - FirstPanelHeight
                pnlHelp.Top = pnlFeedBack.Bottom - pnlFeedBack.Height - FirstPanelHeight
                pnlAdministration.Top = pnlHelp.Bottom - pnlHelp.Height - FirstPanelHeight
                Timer1.Enabled = False
                Timer1.Stop()
                ' i is reset to 10 so the next animation starts from a known offset; the i + 30
                ' after the If still runs on this final tick.
                i = 10
                Panel7.Visible = True
                Panel7.Top = (pnlImportManagement.Top + pnlImportManagement.Height) + 10

                LinkLabel1.Text = "Import Data" + Chr(13) + Chr(10) + "(From Previous Application)"
                LinkLabel2.Text = ""

                LinkLabel3.Text = "Import from .TDS" + Chr(13) + Chr(10) + "File"
                LinkLabel4.Text = "Import Bulk FVU Files"
                LinkLabel1.Visible = False
                LinkLabel4.Visible = True
                LinkLabel2.Visible = False
                LinkLabel5.Visible = False
                LinkLabel6.Visible = False
                LinkLabel7.Visible = False
                LinkLabel8.Visible = False
                LinkLabel9.Visible = False
                LinkLabel4.Visible = False
                LinkLabel10.Visible = False
            End If
            i = i + 30

        ElseIf btnClick = 2 Then
            ' At its original top, Administration stays put while the three panels below slide
            ' down; otherwise the else branch slides it back up.
            If pnlAdministrationtop = pnlAdministration.Top Then
                pnlHelp.Top = Me.Top + i + FirstPanelHeight
                pnlFeedBack.Top = Me.Top + i + (FirstPanelHeight * 2)
                pnlExit.Top = Me.Top + i + (FirstPanelHeight * 3)

                If pnlExit.Top >= pnlFirstMenuDown.Top Then
                    pnlExit.Top = (pnlFirstMenuDown.Bottom - pnlFirstMenuDown.Height) - FirstPanelHeight
                    pnlFeedBack.Top = pnlExit.Bottom - pnlExit.Height - FirstPanelHeight
                    pnlHelp.Top = pnlFeedBack.Bottom - pnlFeedBack.Height - FirstPanelHeight
                    Timer1.Enabled = False
                    Timer1.Stop()
                    i = 10

                    Panel7.Visible = True
                    Panel7.Top = (pnlAdministration.Top + pnlAdministration.Height) + 10 - 0
                    ' Below 206 pixels the link panel is raised by 6 pixels.
                    If Panel7.Top > 206 Then
                        Panel7.Top = Panel7.Top - 6
                    End If

                    LinkLabel1.Text = "Change Theme"
                    LinkLabel2.Text = "User Management"
                    LinkLabel3.Text = "Create Log File"
                    LinkLabel4.Text = "Clean Database"
                    LinkLabel5.Text = "Bank Master"
                    LinkLabel2.Visible = True
                    LinkLabel4.Visible = True
                    LinkLabel5.Visible = False
                    LinkLabel1.Visible = False
                    LinkLabel6.Visible = False
                    LinkLabel7.Visible = False
                    LinkLabel8.Visible = False
                    LinkLabel9.Visible = False
                    LinkLabel10.Visible = False
                End If
                i = i + 30
            Else
                ' Collapse: Administration follows i, which falls by 30 each tick, until it is
                ' within 48 pixels below Import Management; it is then snapped back to its stored
                ' original top. E.g. Import Management at 100 stops once Administration's top is
                ' under 148.
                pnlAdministration.Top = i
                If pnlImportManagement.Top > pnlAdministration.Top - 48 Then
                    Timer1.Enabled = False
                    Timer1.Stop()
                    i = 10
                    Panel7.Visible = True
                    Panel7.Top = (pnlAdministration.Top + pnlAdministration.Height) + 10 - 0
                    pnlAdministration.Top = pnlAdministrationtop
                    If Panel7.Top > 206 Then
                        Panel7.Top = Panel7.Top - 6
                    Else
                        Panel7.Top = Panel7.Top + 10
                    End If
                    LinkLabel1.Text = "Change Theme"
                    LinkLabel2.Text = "User Management"
                    LinkLabel3.Text = "Create Log File"
                    LinkLabel4.Text = "Clean Database"
                    LinkLabel5.Text = "Bank Master"
                    LinkLabel2.Visible = True
                    LinkLabel4.Visible = True
                    LinkLabel5.Visible = False
                    LinkLabel1.Visible = False
                    LinkLabel6.Visible = False
                    LinkLabel7.Visible = False
                    LinkLabel8.Visible = False
                    LinkLabel9.Visible = False
                    LinkLabel10.Visible = False
                End If
                i = i - 30
            End If

        ElseIf btnClick = 3 Then
            ' Help expanding: only FeedBack and Exit slide down; when Exit reaches
            ' pnlFirstMenuDown they are stacked above it and the help links are shown.
            If pnlHelptop = pnlHelp.Top Then
                pnlFeedBack.Top = Me.Top + i + (FirstPanelHeight * 2)
                pnlExit.Top = Me.Top + i + (FirstPanelHeight * 3)

                If pnlExit.Top >= pnlFirstMenuDown.Top Then
                    Timer1.Enabled = False
                    Timer1.Stop()
                    i = 10

                    pnlHelp.Top = pnlHelptop
                    pnlExit.Top = (pnlFirstMenuDown.Bottom - pnlFirstMenuDown.Height) - FirstPanelHeight
                    pnlFeedBack.Top = pnlExit.Bottom - pnlExit.Height - FirstPanelHeight
                    ShowControlHelp()
                End If
                i = i + 30
            Else
                ' Help collapsing: if Administration is at its original position only Help moves
                ' up with i; otherwise Administration moves one FirstPanelHeight above Help and
                ' both return to their stored tops when done.
                If pnlAdministrationtop = pnlAdministration.Top Then
                    pnlHelp.Top = i
                    If pnlAdministration.Top > pnlHelp.Top - 48 Then
                        pnlExit.Top = (pnlFirstMenuDown.Bottom - pnlFirstMenuDown.Height) - FirstPanelHeight
                        pnlFeedBack.Top = pnlExit.Bottom - pnlExit.Height - FirstPanelHeight
                        Timer1.Enabled = False
                        Timer1.Stop()
                        i = 10
                        pnlHelp.Top = pnlHelptop
                        ShowControlHelp()
                    End If
                    i = i - 30
                Else
                    ' CShort limits the computed top to the 16-bit range; a value outside it
                    ' throws an OverflowException.
                    pnlAdministration.Top = CShort(i - FirstPanelHeight)
                    pnlHelp.Top = i
                    If pnlImportManagement.Top > pnlAdministration.Top - 48 Then
                        Timer1.Enabled = False
                        Timer1.Stop()
                        i = 10
                        pnlAdministration.Top = pnlAdministrationtop
                        pnlHelp.Top = pnlHelptop
                        ShowControlHelp()
                    End If
                    i = i - 30
                End If


            End If
        ElseIf btnClick = 4 Then

        End If

    End Sub

    ''' <summary>
    ''' Fills the shared link panel with the help entries and places it 10 pixels under the Help
    ''' panel; the same ten LinkLabels are relabelled for each menu.
    ''' </summary>
    Public Sub ShowControlHelp()
        Panel7.Visible = True
        Panel7.Top = pnlHelp.Top + pnlHelp.Height + 10
        LinkLabel1.Text = "Tax Calculator"
        LinkLabel2.Text = "TDS Rates"
        LinkLabel3.Text = "BSR Code"
        LinkLabel4.Text = "Challan Status Enquiry"
        LinkLabel5.Text = "PAN Info"
        LinkLabel6.Text = "TAN Info"
        LinkLabel7.Text = "Support@Chat"
        LinkLabel8.Text = "Download Service Pack"
        LinkLabel9.Text = "About Us"
        LinkLabel10.Text = "User Info"
        LinkLabel1.Visible = True
        LinkLabel2.Visible = True
        LinkLabel4.Visible = True
        LinkLabel5.Visible = True
        LinkLabel6.Visible = True
        LinkLabel7.Visible = True
        LinkLabel8.Visible = True
        LinkLabel9.Visible = True
        LinkLabel10.Visible = True


    End Sub
    Public Sub RevisedcontrolHelp()
        ' The revised-return links use a fixed top of 60 pixels instead of following a menu panel.
        Panel7.Top = 60
        Panel7.Visible = True
        LinkLabel1.Text = "Correction in Deductor"
        LinkLabel2.Text = "Correction in Challan"
        LinkLabel3.Text = "Correction in Deductee"
        LinkLabel4.Text = "Correction in Salary Detail"
        LinkLabel5.Text = "Pan Update"
        LinkLabel6.Text = "Y Cancellation of Statement"
        LinkLabel7.Text = ""
        LinkLabel8.Text = "Download Service Pack"
        LinkLabel9.Text = "About Us"
        LinkLabel1.Visible = True
        LinkLabel2.Visible = True
        LinkLabel3.Visible = True
        LinkLabel4.Visible = True
        LinkLabel5.Visible = True
        LinkLabel6.Visible = True
        LinkLabel7.Visible = False
        LinkLabel8.Visible = False
        LinkLabel9.Visible = False


    End Sub
    ''' <summary>
    ''' Returns the path of the zipped backup without extension, or an empty string on failure. The
    ''' shared connection is closed first, since the Access file it opens is what gets backed up.
    ''' </summary>
    Private Function BackUp(Optional ByVal isRetry As Boolean = False) As String
        Dim glbackupfile As String
        glbackupfile = ""

        Try
            Glpath = My.Application.Info.DirectoryPath
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            Dim orgfilepath As String
            orgfilepath = Glpath & "\ValrelixeData\Etds2012.mdb"

            ' Dir returns an empty string when the folder is missing, so both backup folders are
            ' created only when absent.
            If Dir(Glpath & "\ValrelixeData\BackUp", FileAttribute.Directory) = "" Then
                MkDir(Glpath & "\ValrelixeData\BackUp")
            End If
            If Dir(Glpath & "\ValrelixeData\BackUp1", FileAttribute.Directory) = "" Then
                MkDir(Glpath & "\ValrelixeData\BackUp1")
            End If
            Dim backupdate, strBackupdate As String
            ' The current date-time text follows the current culture; slashes and colons become
            ' hyphens because neither is allowed in a Windows folder or file name.
            backupdate = Date.Now.ToString
            backupdate = Strings.Replace(backupdate, "/", "-")
            backupdate = Strings.Replace(backupdate, ":", "-")
            strBackupdate = backupdate

            Dim sPath As String = Application.StartupPath & "\ValrelixeData\Backup\Etds" & strBackupdate
            If System.IO.Directory.Exists(sPath) = True Then
                System.IO.Directory.Delete(sPath)
            Else
                System.IO.Directory.CreateDirectory(sPath)
            End If
            Dim destinationfile As String = sPath & "\Etds" & strBackupdate & ".mdb"

            If Len(destinationfile) > 0 Then
                glbackupfile = destinationfile
            End If
            Dim backupcath As String
            ' Takes as many leading characters of the startup path as come before the first
            ' backslash of the system directory, e.g. system directory "C:\Windows\system32" and
            ' startup path "D:\App" give "D:", so the zip folder becomes "D:\eTDSData2012".
            backupcath = System.Windows.Forms.Application.StartupPath.Substring(0, System.Environment.SystemDirectory.IndexOf("\"))
            backupcath = backupcath & "\eTDSData2012"
            If Not System.IO.Directory.Exists(backupcath) Then
                System.IO.Directory.CreateDirectory(backupcath)
            End If

            ' The timestamped folder is zipped into the eTDSData2012 folder under the same
            ' timestamp name, which is the value returned at the end.
            CreateZipDynamic(sPath, backupcath, strBackupdate)
            If System.IO.File.Exists(destinationfile) = True Then

                System.IO.File.Delete(destinationfile)

                If System.IO.Directory.Exists(sPath) = True Then
                    System.IO.Directory.Delete(sPath)
                End If

            End If

            glbackupfile = backupcath & "\Etds" & strBackupdate

        Catch ex As Exception
            Try
                ' A first failure registers the zip library with regsvr32 and retries once;
                ' isRetry makes a second failure go to the log and error message, returning an
                ' empty string instead of recursing again.
                If isRetry Then Throw ex
                Call Shell("regsvr32 -s """ & Glpath & "\PolarZIPLight.dll""", AppWinStyle.MinimizedFocus)
                glbackupfile = BackUp(True)
            Catch ex2 As Exception
                Clslogger.LogInfo(ex)
                getErrorMsg()
                glbackupfile = ""
            End Try

        End Try
        Return glbackupfile
    End Function

End Class
