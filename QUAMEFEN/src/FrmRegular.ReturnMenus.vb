' Puts the main window's return menus into action: menu items and tree nodes for forms 24Q, 26Q,
' 27Q and 27EQ pass a form code to a few opener methods, which set shared globals
' (gCurrentFormCode, SectionSelectedONForm16A, the window title) and then embed a child form in
' PnlMain. Most openers call ClosePrvForms before docking the new screen. Tree-click handlers
' share the IfProcessNotDone flag, so a click that arrives while an earlier one is still running
' is ignored. From financial year 2026 the same forms are labelled and filed as 138, 140, 144 and
' 143. Option Compare Text makes every string = and Select Case comparison in this file ignore
' case.
Option Compare Text

Imports DataAccessLayer.ClsDLFilling
Imports GenricClass.EnumClass
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports System.Threading
Imports System.ComponentModel

Partial Public Class FrmRegular
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents myTimer As New System.Windows.Forms.Timer
    Dim AppExit As Boolean = False
    ''' <summary>
    ''' Re-entry guard for the tree-click handlers. It is set True before a node's action runs and
    ''' reset afterwards, so a second click handled during that action, for example while a modal
    ''' dialog is pumping messages, falls through doing nothing.
    ''' </summary>
    Private IfProcessNotDone As Boolean = False
    ''' <summary>
    ''' Set to 1 by ShowDataGridView only for the 12BA, 16/16AA, 16A and 27D report codes. Nothing
    ''' in this file resets it to 0.
    ''' </summary>
    Public Auth12BACheck As Integer = 0
    ''' <summary>
    ''' Embeds the 12BA edit form in PnlMain. TopLevel must be False before the form is added,
    ''' because WinForms refuses to add a top-level form as a child control. closeOtherForm runs
    ''' after Show and is given this form's name.
    ''' </summary>
    Sub OpenEditEdit12BA()

        FrmEdit12BADetails.TopLevel = False
        Me.PnlMain.Controls.Add(FrmEdit12BADetails)
        FrmEdit12BADetails.Dock = DockStyle.Fill
        FrmEdit12BADetails.Show()
        FrmEdit12BADetails.BringToFront()
        closeOtherForm(FrmEdit12BADetails.Name)

    End Sub
    Private Sub MnuChallan24Q_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChallan24Q.Click
        OpenChallan("24Q")
    End Sub
    ''' <summary>
    ''' InitializeComponent must run before ChangeFormNames, because that method writes to pages and
    ''' tree nodes that the designer creates.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ChangeFormNames()

        'Add any initialization after the InitializeComponent() call.
        Dim extendedStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED makes Windows paint the form and all of its descendants
        ' double-buffered, which cuts flicker when large child forms are swapped into PnlMain.
        extendedStyle = extendedStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, extendedStyle)
        ' The theme package is loaded from the application folder before its name is set as the
        ' application theme. The name given must match the theme inside the .tssp file.
        ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\ValrelixETDS.tssp")
        ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"

        DataAccessLayer.ModCommon.ChangeTheme("ValrelixETDS")
        ' Hooks the RadDock context-menu service so that its built-in menus can be suppressed (see
        ' menuService_ContextMenuDisplaying).
        Dim menuService As ContextMenuService = Me.RadDock1.GetService(Of ContextMenuService)()
        AddHandler menuService.ContextMenuDisplaying, AddressOf menuService_ContextMenuDisplaying
    End Sub
    ''' <summary>
    ''' Relabels the four return pages and their report nodes for the current financial year. For
    ''' gCurrentFinyear &gt;= 2026, 24Q→138, 26Q→140, 27Q→144 and 27EQ→143, the same mapping
    ''' GenerateFVU applies to the filing code. Earlier years keep the 24Q/26Q/27Q/27EQ names. Nodes
    ''' are looked up by key, so the node names must stay as the designer defines them.
    ''' </summary>
    Public Sub ChangeFormNames()
        If gCurrentFinyear >= 2026 Then
            Page24Q.Text = "Form No. 138 (Salary)"
            Page24Q.ToolTipText = "Form No. 138 (Salary)"

            Page26Q.Text = "Form No. 140 (Other Than Salary)"
            Page26Q.ToolTipText = "Form No. 140 (Other Than Salary)"

            Page27Q.Text = "Form No. 144 (Non Resident)"
            Page27Q.ToolTipText = "Form No. 144 (Non Resident)"

            Page27EQ.Text = "Form No. 143 (TCS)"
            Page27EQ.ToolTipText = "Form No. 143 (TCS)"

            RadTreeView5.Nodes("NodeRep24Q").Text = "Report Form No. 138"
            RadTreeView5.Nodes("NodeRep24Q").ToolTipText = "Report Form No. 138"

            RadTreeView6.Nodes("NodeRep26Q").Text = "Report Form No. 140"
            RadTreeView6.Nodes("NodeRep26Q").ToolTipText = "Report Form No. 140"

            RadTreeView7.Nodes("NodeRep27Q").Text = "Report Form No. 144"
            RadTreeView7.Nodes("NodeRep27Q").ToolTipText = "Report Form No. 144"

            RadTreeView8.Nodes("NodeRep27EQ").Text = "Report Form No. 143"
            RadTreeView8.Nodes("NodeRep27EQ").ToolTipText = "Report Form No. 143"
        Else
            Page24Q.Text = "Form No. 24Q (Salary)"
            Page24Q.ToolTipText = "Form No. 24Q (Salary)"

            Page26Q.Text = "Form No. 26Q (Other Than Salary)"
            Page26Q.ToolTipText = "Form No. 26Q (Other Than Salary)"

            Page27Q.Text = "Form No. 27Q (Non Resident)"
            Page27Q.ToolTipText = "Form No. 27Q (Non Resident)"

            Page27EQ.Text = "Form No. 27EQ (TCS)"
            Page27EQ.ToolTipText = "Form No. 27EQ (TCS)"

            RadTreeView5.Nodes("NodeRep24Q").Text = "Report Form No. 24Q"
            RadTreeView5.Nodes("NodeRep24Q").ToolTipText = "Report Form No. 24Q"

            RadTreeView6.Nodes("NodeRep26Q").Text = "Report Form No. 26Q"
            RadTreeView6.Nodes("NodeRep26Q").ToolTipText = "Report Form No. 26Q"

            RadTreeView7.Nodes("NodeRep27Q").Text = "Report Form No. 27Q"
            RadTreeView7.Nodes("NodeRep27Q").ToolTipText = "Report Form No. 27Q"

            RadTreeView8.Nodes("NodeRep27EQ").Text = "Report Form No. 27EQ"
            RadTreeView8.Nodes("NodeRep27EQ").ToolTipText = "Report Form No. 27EQ"
        End If
        ' Processes pending window messages so the new captions paint at once.
        Application.DoEvents()
    End Sub
    Private Sub menuService_ContextMenuDisplaying(ByVal sender As Object, ByVal e As ContextMenuDisplayingEventArgs)
        ' Cancelling here stops every RadDock context menu from appearing, whichever dock element
        ' raised it.
        e.Cancel = True
    End Sub
    Private Sub RadTreeView6_NodeMouseClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles RadTreeView6.NodeMouseClick
        Dim p As Process
        ' Before any guard check, every running process whose name is chromedriver (in any case)
        ' is killed. This runs on each click on the 26Q tree, even a click that the guard ignores.
        ' The other trees do not do this.
        For Each p In Process.GetProcesses
            If UCase(WinFormsStandIn.ProcessName(p)) = UCase("chromedriver") Then p.Kill()
        Next
        If Not IfProcessNotDone Then
            IfProcessNotDone = True
            ' Node names are matched without regard to case because of Option Compare Text. An
            ' unmatched node name does nothing, and the flag is still reset.
            Select Case e.Node.Name
                Case "ChlDet26Q"
                    OpenChallan("26Q")
                Case "NodeAnnI"
                    ' Only the 26Q annexure entry turns on the loading indicator before opening
                    ' the transaction screen.
                    SetLoading(True)
                    OpenTransaction("26Q")
                Case "NodeRep26Q"
                    ShowDataGridView("26Q")
                Case "NodeRep16a"
                    OpenForthLink("26Q")
            End Select
            IfProcessNotDone = False
        End If

    End Sub

    ''' <summary>
    ''' Same dispatch as the 26Q tree, but for 27Q, with no process cleanup or loading indicator.
    ''' </summary>
    Private Sub RadTreeView7_NodeMouseClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles RadTreeView7.NodeMouseClick
        If Not IfProcessNotDone Then
            IfProcessNotDone = True
            Select Case e.Node.Name
                Case "ChlDet27Q"
                    OpenChallan("27Q")
                Case "NodeAnnI"
                    OpenTransaction("27Q")
                Case "NodeRep27Q"
                    ShowDataGridView("27Q")
                Case "NodeRep16a"
                    OpenForthLink("27Q")
            End Select
            IfProcessNotDone = False
        End If
    End Sub

    ''' <summary>
    ''' 27EQ dispatch. The certificate node here is NodeRep27d, not NodeRep16a. OpenForthLink
    ''' switches to 27D when it receives "27EQ".
    ''' </summary>
    Private Sub RadTreeView8_NodeMouseClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles RadTreeView8.NodeMouseClick
        If Not IfProcessNotDone Then
            IfProcessNotDone = True
            Select Case e.Node.Name
                Case "ChlDet27EQ"
                    OpenChallan("27EQ")
                Case "NodeAnnI"
                    OpenTransaction("27EQ")
                Case "NodeRep27EQ"
                    ShowDataGridView("27EQ")
                Case "NodeRep27d"
                    OpenForthLink("27EQ")
            End Select
            IfProcessNotDone = False
        End If
    End Sub

    Private Sub RadMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem14.Click
        OpenChallan("26Q")
    End Sub

    Private Sub RadMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem21.Click
        OpenChallan("27Q")
    End Sub

    Private Sub RadMenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem27.Click
        OpenChallan("27EQ")
    End Sub
    ''' <summary>
    ''' Opens the annexure (transaction parameter) screen for a form code. The globals are set and
    ''' the previous form is closed before the new form is embedded, so the new screen reads the new
    ''' code. The challan and new-transaction flags are reset to False. Any exception is shown to
    ''' the user as a message box rather than propagated.
    ''' </summary>
    Public Sub OpenTransaction(ByVal FormCode As String)
        Try
            gCurrentFormCode = FormCode
            ClosePrvForms("")
            SectionSelectedONForm16A = FormCode
            whetherChallan = False
            NewTransaction = False
            FrmTransactionParameter.TopLevel = False
            Me.PnlMain.Controls.Add(FrmTransactionParameter)
            FrmTransactionParameter.BringToFront()
            FrmTransactionParameter.Dock = DockStyle.Fill
            FrmTransactionParameter.Show()
            Me.Text = sProdName & "-" & gCurrentOrgName & " - " & "Annexure Details "
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub RadMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem7.Click
        OpenTransaction("24Q")
    End Sub

    Private Sub RadMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem15.Click
        OpenTransaction("26Q")
    End Sub

    Private Sub RadMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem22.Click
        OpenTransaction("27Q")
    End Sub

    Private Sub RadMenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem28.Click
        OpenTransaction("27EQ")
    End Sub

    Private Sub RadMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem8.Click
        OpenAnnII()
    End Sub

    ''' <summary>
    ''' Opens the authorised-person report dialog for a form code, and only when an organisation is
    ''' selected (gCurrentOrgID is non-empty). Codes 12BA, 16/16AA, 16A and 27D also set
    ''' Auth12BACheck and pass the organisation id to the dialog as empid. 24Q, 24C, 26Q and 27Q
    ''' take the empty branch. Example: "27EQ" matches neither branch, so Auth12BACheck is left
    ''' unchanged and the dialog opens with FormType "27EQ".
    ''' </summary>
    Public Sub ShowDataGridView(ByVal FormCode As String)

        ClosePrvForms("")
        gCurrentFormCode = FormCode
        SectionSelectedONForm16A = FormCode
        If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then
            If Not IsDBNull(My.Settings.gCurrentOrgID.ToString()) Then
                If UCase(gCurrentFormCode) = "24Q" Or UCase(gCurrentFormCode) = "24C" Or UCase(gCurrentFormCode) = "26Q" Or UCase(gCurrentFormCode) = "27Q" Then
                ElseIf UCase(gCurrentFormCode) = "12BA" Or UCase(gCurrentFormCode) = "16/16AA" Or UCase(gCurrentFormCode) = "16A" Or UCase(gCurrentFormCode) = "27D" Then
                    Auth12BACheck = 1
                    frmAuthorisedReportInfo.empid = My.Settings.gCurrentOrgID.ToString()
                    My.Settings.gCurrentOrgID = Trim(My.Settings.gCurrentOrgID.ToString())
                End If
                Try
                    ' 24C opens nothing. Every other code shows the dialog modally, owned by this
                    ' window.
                    If UCase(gCurrentFormCode) = "24C" Then
                    Else
                        frmAuthorisedReportInfo.FormType = gCurrentFormCode
                        frmAuthorisedReportInfo.ShowDialog(Me)
                    End If
                Catch ex As Exception
                    ' Failures while showing the dialog are reported through getErrorMsg and
                    ' written to the log. They do not propagate.
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try
            End If
        End If
    End Sub

    Private Sub RadMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem4.Click
        RemoveOrg(True)
    End Sub

    Private Sub RadMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem9.Click
        ShowDataGridView("24Q")
    End Sub

    Private Sub RadMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem16.Click
        ShowDataGridView("26Q")
    End Sub

    Private Sub RadMenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem23.Click
        ShowDataGridView("27Q")
    End Sub

    Private Sub RadMenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem29.Click
        ShowDataGridView("27EQ")
    End Sub
    ''' <summary>
    ''' Opens the annual/quarterly certificate screen. The default is Form 16A for the given return,
    ''' with the section stored in single quotes. Example: "26Q" gives SelectedCode "26Q",
    ''' SectionSelectedONForm16A "'26Q'" and gCurrentFormCode "16A". "27EQ" (any case) is switched
    ''' to the 27D certificate: SelectedCode and gCurrentFormCode become "27D", and the section
    ''' becomes "'27EQ'".
    ''' </summary>
    Private Sub OpenForthLink(ByVal FormCode As String)
        ClosePrvForms("")
        Me.Text = sProdName & "-" & gCurrentOrgName & " -" & "Report Form No 16-A"
        frmAnnualQuarterReturns.SelectedCode = UCase(FormCode)
        SectionSelectedONForm16A = "'" & UCase(FormCode) & "'"
        gCurrentFormCode = "16A"
        If FormCode.ToLower = "27eq" Then
            frmAnnualQuarterReturns.SelectedCode = "27D"
            gCurrentFormCode = "27D"
            SectionSelectedONForm16A = "'27EQ'"
            Me.Text = sProdName & "-" & gCurrentOrgName & " -" & "Report Form No 27D"
        End If
        ' gAckFormName keeps the code exactly as passed, not the 16A/27D code.
        gAckFormName = FormCode
        frmAnnualQuarterReturns.TopLevel = False
        ' The border is removed so the embedded form fills the panel without its own frame.
        frmAnnualQuarterReturns.FormBorderStyle = FormBorderStyle.None
        Me.PnlMain.Controls.Add(frmAnnualQuarterReturns)
        frmAnnualQuarterReturns.Dock = DockStyle.Fill
        frmAnnualQuarterReturns.BringToFront()
        frmAnnualQuarterReturns.Show()
    End Sub
    Private Sub RadMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem18.Click
        OpenForthLink("26Q")
    End Sub
    Private Sub RadMenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem24.Click
        OpenForthLink("27Q")
    End Sub
    ''' <summary>
    ''' Prepares and opens the return-filing screen. SetFVUVersion runs first. GetCsiApp.exe is then
    ''' started, and any failure to start it, including a missing file, is ignored. The Java utility
    ''' and the previous form are then closed.
    ''' </summary>
    Private Sub GenerateFVU(ByVal FormCode As String)
        SetFVUVersion()
        Try
            Process.Start(Application.StartupPath & "\GetCsiApp.exe")
        Catch ex As Exception
        End Try
        CloseJavaUtility()
        ClosePrvForms("")

        ' For financial year 2026 and later, the return code is swapped for the new form number.
        ' Example: "26Q" becomes "140", so gCurrentFormCode, SectionSelectedONForm16A and the
        ' title all carry "140". Codes outside the four cases pass through unchanged.
        If gCurrentFinyear >= 2026 Then
            Select Case FormCode
                Case "24Q"
                    FormCode = "138"
                Case "26Q"
                    FormCode = "140"
                Case "27Q"
                    FormCode = "144"
                Case "27EQ"
                    FormCode = "143"
            End Select
        End If
        Me.Text = sProdName & "-" & gCurrentOrgName & " -" & FormCode & "Filling"
        gCurrentFormCode = FormCode
        SectionSelectedONForm16A = FormCode
        Try
            ' loaddetail is called before the form is embedded and shown, so it runs against the
            ' globals set just above.
            Frmfiling.loaddetail()
            Frmfiling.TopLevel = False
            Me.PnlMain.Controls.Add(Frmfiling)
            Frmfiling.Dock = DockStyle.Fill
            Frmfiling.BringToFront()
            Frmfiling.Show()
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    ''' <summary>
    ''' The filing tree sends each report node to GenerateFVU under the same re-entry guard as the
    ''' other trees.
    ''' </summary>
    Private Sub RadTreeView1_NodeMouseClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles RadTreeView1.NodeMouseClick
        If Not IfProcessNotDone Then
            IfProcessNotDone = True
            Select Case e.Node.Name.ToString
                Case "NodeRep24Q"
                    GenerateFVU("24Q")
                Case "NodeRep26Q"
                    GenerateFVU("26Q")
                Case "NodeRep27Q"
                    GenerateFVU("27Q")
                Case "NodeRep27EQ"
                    GenerateFVU("27EQ")
            End Select
            IfProcessNotDone = False
        End If
    End Sub

    Private Sub RadMenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem33.Click
        GenerateFVU("24Q")
    End Sub

    Private Sub RadMenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem34.Click
        GenerateFVU("26Q")
    End Sub

    Private Sub RadMenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem35.Click
        GenerateFVU("27Q")
    End Sub

    Private Sub RadMenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem36.Click
        GenerateFVU("27EQ")
    End Sub
    ''' <summary>
    ''' Opens the payee/deductee edit screen, unless a RadForm named FrmDeducteeMaster (any case) is
    ''' already hosted in PnlMain. In that case it returns without closing or changing anything.
    ''' FormName is assigned after the form is docked but before Show.
    ''' </summary>
    Private Sub OpenDeductee(Optional ByVal FormName As String = "")
        If Me.PnlMain.Controls.Count > 0 Then
            Dim IsDeducteeMasterExist As Boolean
            IsDeducteeMasterExist = False
            For Each i As Control In Me.PnlMain.Controls
                If TypeOf (i) Is Telerik.WinControls.UI.RadForm Then
                    Dim MyForm As Telerik.WinControls.UI.RadForm
                    MyForm = CType(i, Telerik.WinControls.UI.RadForm)
                    If UCase(MyForm.Name) = UCase("FrmDeducteeMaster") Then
                        IsDeducteeMasterExist = True
                        Exit For
                    End If
                End If
            Next
            If IsDeducteeMasterExist Then Exit Sub
        End If

        ClosePrvForms("")
        FrmEditDeductee.TopLevel = False
        Me.PnlMain.Controls.Add(FrmEditDeductee)
        FrmEditDeductee.Dock = DockStyle.Fill

        FrmEditDeductee.BringToFront()
        FrmEditDeductee.FormName = FormName
        FrmEditDeductee.Show()
        Me.Text = sProdName & "-" & gCurrentOrgName & " -" & " Payee / Deductee Details"
    End Sub
    ''' <summary>
    ''' Same as OpenDeductee for the 15G/H deductee screen. It returns early when a hosted RadForm
    ''' named FrmDeducteeMaster15GH is found.
    ''' </summary>
    Private Sub OpenDeductee15GH(Optional ByVal FormName As String = "")
        If Me.PnlMain.Controls.Count > 0 Then
            Dim IsDeducteeMasterExist As Boolean
            IsDeducteeMasterExist = False
            For Each i As Control In Me.PnlMain.Controls
                If TypeOf (i) Is Telerik.WinControls.UI.RadForm Then
                    Dim MyForm As Telerik.WinControls.UI.RadForm
                    MyForm = CType(i, Telerik.WinControls.UI.RadForm)
                    If UCase(MyForm.Name) = UCase("FrmDeducteeMaster15GH") Then
                        IsDeducteeMasterExist = True
                        Exit For
                    End If
                End If
            Next
            If IsDeducteeMasterExist Then Exit Sub
        End If
        ClosePrvForms("")
        FrmEditDeductee15GH.TopLevel = False
        Me.PnlMain.Controls.Add(FrmEditDeductee15GH)
        FrmEditDeductee15GH.Dock = DockStyle.Fill
        FrmEditDeductee15GH.BringToFront()
        FrmEditDeductee15GH.FormName = FormName
        FrmEditDeductee15GH.Show()
        Me.Text = sProdName & "-" & gCurrentOrgName & " -" & " Payee / Deductee Details"
    End Sub

    ' The trees of the FD-interest page open the FD-interest users' list (new entries start there).
    Private Sub RadTreeView9_NodeMouseClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles RadTreeView9.NodeMouseClick, RadTreeView10.NodeMouseClick
        OpenDeducteeTransactionFDIUsers()
    End Sub

    Sub OpenDeducteeTransactionFDIUsers(Optional ByVal FormName As String = "")
        If Me.PnlMain.Controls.Count > 0 Then
            Dim IsDeducteeMasterExist As Boolean
            IsDeducteeMasterExist = False
            For Each i As Control In Me.PnlMain.Controls
                If TypeOf (i) Is Telerik.WinControls.UI.RadForm Then
                    Dim MyForm As Telerik.WinControls.UI.RadForm
                    MyForm = CType(i, Telerik.WinControls.UI.RadForm)
                    If UCase(MyForm.Name) = UCase("FrmFDIGrid") Then
                        IsDeducteeMasterExist = True
                        Exit For
                    End If
                End If
            Next
        End If

        ' Unlike the two deductee openers, this always closes the previous form and re-embeds the
        ' FD-interest grid.
        ClosePrvForms("")
        FrmFDIGrid.TopLevel = False
        Me.PnlMain.Controls.Add(FrmFDIGrid)
        FrmFDIGrid.Dock = DockStyle.Fill

        ' The grid's binding is cleared before the form is shown, so no rows from an earlier
        ' showing remain visible.
        FrmFDIGrid.DgvOrgList.DataSource = Nothing
        FrmFDIGrid.BringToFront()
        FrmFDIGrid.Show()
        Me.Text = sProdName & "-" & gCurrentOrgName & " -" & " Payee / FD Interest Users Details"
    End Sub

End Class
