' Hosts the main window: a tab strip of pages, several tree-view menus and an organisation grid,
' with one child form at a time docked into the main panel. Page changes, tree-node clicks and
' shortcut keys all lead to a small set of actions: open an organisation, create one, back up or
' restore, import, or launch the updater. These actions close the docked form first and then add a
' new one; removing the organisation form triggers a grid reload through the panel's
' ControlRemoved handler. Shared state runs through global settings such as the current
' organisation, financial year and group. Timers handle user tracking, banner blinking and the
' periodic service-pack check. Closing the window can prompt for a backup, log the user off and
' end the updater processes.
Option Compare Text
Imports System.IO
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Docking
Imports System.Resources
Imports System.Data.SqlClient
Imports System.IO.Compression
Imports GenricClass
Imports DataAccessLayer
Imports DigitalSignature
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Partial Public Class FrmMDI
	Inherits RadForm
	''' <summary>
	''' True while Load fills the year combo, so page changes skip closing forms and the year-change
	''' guard lets the initial selection through; Load sets it back to False afterwards.
	''' </summary>
	Private LoadType As Boolean
	''' <summary>
	''' When set, FormClosing returns at once, with no prompts, logoff or process cleanup.
	''' </summary>
	Public AppExit As Boolean
	''' <summary>
	''' Shared flag, raised only while the switch-user dialog is open; FormClosing returns early
	''' while it is True, so closing windows during a switch skips the exit prompts.
	''' </summary>
	Public Shared isSwitchUser As Boolean = False

	''' <summary>
	''' Lets the Telerik type resolver search this assembly, so theme and designer types declared
	''' here can be found by name before any instance is built.
	''' </summary>
	Shared Sub New()
		RadTypeResolver.Instance.ResolveTypesInCurrentAssembly = True
	End Sub


	''' <summary>
	''' Returns True as soon as any RadForm is found among the main panel's children, and False for
	''' an empty panel.
	''' </summary>
	Private Function CheckOtherChild() As Boolean
		Dim bStatus As Boolean = False
		Dim c As Control
		For Each c In Me.PnlMain.Controls
			If TypeOf c Is RadForm Then
				bStatus = True
				Exit For
			End If
		Next
		Return bStatus
	End Function

	''' <summary>
	''' Ends the three updater-related processes, then promotes a staged updater: if a file with the
	''' "N" suffix exists, it replaces the current updater executable and the staged copy is
	''' deleted.
	''' </summary>
	Private Sub KillLiveUpdateExe()
		Dim lProc As Process
		For Each lProc In Process.GetProcesses()
			Try ' a process that ends meanwhile has no name to read
			If UCase(lProc.ProcessName) = UCase("eTdsLiveUpdate") Then
				lProc.Kill()
				lProc.WaitForExit()
			End If
			If UCase(lProc.ProcessName) = UCase("eTDS2009Popup") Then
				lProc.Kill()
				lProc.WaitForExit()
			End If
			If UCase(lProc.ProcessName) = UCase("eTdsLiveUpdatePop") Then
				lProc.Kill()
				lProc.WaitForExit()
			End If
			Catch ex As InvalidOperationException
			End Try
		Next
		' The swap has to come after the kills, because a running executable cannot be deleted or
		' overwritten.
		Dim Letds2012Path As String = My.Application.Info.DirectoryPath & "\eTdsLiveUpdateN.exe"
		If System.IO.File.Exists(Letds2012Path) Then
			If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\eTdsLiveUpdate.exe") Then
				File.Delete(My.Application.Info.DirectoryPath & "\eTdsLiveUpdate.exe")
			End If
			File.Copy(My.Application.Info.DirectoryPath & "\eTdsLiveUpdateN.exe", My.Application.Info.DirectoryPath & "\eTdsLiveUpdate.exe")
			File.Delete(My.Application.Info.DirectoryPath & "\eTdsLiveUpdateN.exe")
		End If
	End Sub

	''' <summary>
	''' Most pages act as buttons: their action runs and e.Cancel keeps the previously selected
	''' page. The import, help and admin pages, and the service-pack and switch-user pages once
	''' their action ends, are handled differently as shown below.
	''' </summary>
	Public Sub RadPageView1_SelectedPageChanging(ByVal sender As Object, ByVal e As RadPageViewCancelEventArgs) Handles RadPageView1.SelectedPageChanging
		Dim p As RadPageViewPage
		' Resets every tab header to plain white before the chosen one is highlighted; styling
		' failures on items that are not LightVisualElement are swallowed.
		For Each p In RadPageView1.Controls
			Try
				CType(p.Item, LightVisualElement).GradientStyle = GradientStyles.Solid
				p.Item.BackColor = Color.White
			Catch ex As Exception
			End Try
		Next
		Try
			e.Page.Item.BackColor = Color.CornflowerBlue
			CType(e.Page.Item, LightVisualElement).DrawFill = True
			CType(e.Page.Item, LightVisualElement).GradientStyle = GradientStyles.Solid
		Catch ex As Exception
		End Try
		' Outside of Load, any docked form is closed and the grid panels shown again before the
		' selected action runs.
		If LoadType = False Then
			ClosePrvForms()
			ShowDefault()
		End If

		isSwitchUser = False

		Select Case e.Page.Name
			Case "PageOrg"
				e.Cancel = True
				NewOrg()
			Case "PageOpn"
				e.Cancel = True
				OpenSelectedRecord()
			Case "PageBack"
				e.Cancel = True
				Backrestore()
			' Import, help and admin are real tab pages, so their selection is allowed to proceed.
			Case "PageImport", "PageHelp"
			Case "PageAdmin"
			Case "PageLive"
				e.Cancel = True
				ShowLiveUpdate()
			Case "PageExit"
				e.Cancel = True
				Me.Close()
			Case "PageServicePack"
				' The custom dialog's optionSelected value, not its ShowDialog result, decides
				' whether the update runs.
				CustumMessage.ShowDialog()
				If CustumMessage.optionSelected = DialogResult.OK Then
					UpdateThroughServicePack()
				End If
				e.Cancel = True

			Case "PageSwitchUser"

				' Every MDI child is closed before the login dialog, so nothing from the previous
				' user stays open.
				For Each ChildForm As Form In MdiChildren
					ChildForm.Close()
				Next
				' The flag is raised around the dialog so that FormClosing ignores window closes
				' triggered during the switch.
				isSwitchUser = True
				FrmNewRegular.ShowDialog()
				isSwitchUser = False
				e.Cancel = True
			Case Else
				e.Cancel = True
				Exit Select
		End Select
	End Sub

	''' <summary>
	''' Opens a blank organisation form docked in the main panel. The current organisation ID is
	''' cleared and saved first, so later code does not treat the new form as an edit of the last
	''' opened organisation.
	''' </summary>
	Private Sub NewOrg()
		ClosePrvForms()
		My.Settings.gCurrentOrgID = ""
		My.Settings.Save()
		Dim NewForm As New frmOrganizationInfo()
		NewForm.TopLevel = False
		NewForm.FromReg = False
		' fTab hands the form a reference back to this window.
		NewForm.fTab = Me
		If cmbgroup.Items.Count > 0 Then cmbgroup.SelectedIndex = 0 ' empty until an organisation exists
		Me.PnlMain.Controls.Add(NewForm)
		NewForm.Dock = DockStyle.Fill
		NewForm.BringToFront()
		NewForm.Show()
	End Sub

	''' <summary>
	''' Docks the backup/restore form in the main panel, replacing whatever form was there.
	''' </summary>
	Private Sub Backrestore()
		ClosePrvForms()
		Dim NewForm As New frmBackupRestore()
		NewForm.TopLevel = False
		NewForm.fTab = Me
		Me.PnlMain.Controls.Add(NewForm)
		NewForm.Dock = DockStyle.Fill
		NewForm.Show()
	End Sub

	''' <summary>
	''' Closes the updater processes and promotes a staged updater before launching it, and only
	''' when a connection is available; any failure is shown to the user and logged.
	''' </summary>
	Private Sub ShowLiveUpdate()
		Try
			KillLiveUpdateExe()
			If IsConnectionAvailable() = True Then
				Glpath = Application.StartupPath
				Process.Start(Glpath & "\eTdsLiveUpdate.exe")
			End If
		Catch ex As Exception
			ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
			Clslogger.LogInfo(ex)

		End Try
	End Sub

	''' <summary>
	''' Closes every docked RadForm and shows the search and grid panels again; this is the state
	''' the window returns to after a docked form goes away.
	''' </summary>
	Private Sub ShowDefault()
		Dim c As Control
		For Each c In Me.PnlMain.Controls
			If TypeOf c Is RadForm Then
				Dim Rf As RadForm
				Rf = DirectCast(c, RadForm)
				Rf.Close()
			End If
		Next
		Me.PnlSearch.Visible = True
		Me.PnlDgv.Visible = True
	End Sub

	''' <summary>
	''' Closes every docked RadForm and hides the search and grid panels, clearing the area for a
	''' new docked form.
	''' </summary>
	Private Sub ClosePrvForms()
		Dim c As Control
		For Each c In Me.PnlMain.Controls
			If TypeOf c Is RadForm Then
				Dim Rf As RadForm
				Rf = DirectCast(c, RadForm)
				' When the organisation form is being closed, the grid and the group combo are
				' reloaded so a newly saved organisation or group is already listed.
				If Rf.Name = "frmOrganizationInfo" Then
					fillRaddataGridView(Me.DgvOrg, "", "", False, "")
					If Me.DgvOrg.RowCount > 0 Then
						Me.DgvOrg.Rows(0).IsSelected = True
						fillCombo(Me.cmbgroup, "select distinct GroupName from organizationmaster", "GroupName", "GroupName")
					End If
				End If
				Rf.Close()
				ReclaimMemory()
			End If
		Next


		Me.PnlSearch.Visible = False
		Me.PnlDgv.Visible = False
	End Sub

	''' <summary>
	''' Runs the shutdown sequence: an optional backup, a confirmation, logoff, ending helper
	''' processes, and applying a downloaded service pack.
	''' </summary>
	Private Sub FrmMDI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		If isSwitchUser = True Then
			Return
		End If
		If AppExit = True Then
			Return
		End If

		' The backup offer appears only when the backup-reminder setting is on and iUserClient is
		' 1, the mode in which BackupSqlDB writes beside the application.
		If My.Settings.GsBackupRem = True Then
			If iUserClient = 1 Then
				If ShowMessage("Do you wish to take Backup ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
					Dim sSavedBackup As String = BackupSqlDB()
					' BackupSqlDB returns an empty string on failure, so the success message
					' appears only when a path came back.
					If Len(sSavedBackup) > 0 Then
						ShowMessage("Back up has been successfully saved at " & sSavedBackup, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
					End If
				End If
			End If
		End If


		' When exitFromEntryTaxreort is set, the whole confirmation, logoff and cleanup block is
		' skipped and the close goes ahead.
		If exitFromEntryTaxreort = True Then
		Else
			' The default button is No, so pressing Enter keeps the application open.
			If ShowMessage("Do you want to Close the Application?", MessageBoxButtons.YesNo, sProdName, RadMessageIcon.Question, MessageBoxDefaultButton.Button2, Nothing) <> Windows.Forms.DialogResult.Yes Then
				e.Cancel = True
				Return
			End If
			If My.Settings.App_Single_User = True Then
			Else
				' Logoff is needed only in multi-user mode, where the user was registered as
				' working.
				UserLogoff("")
			End If
			Dim lProc As Process
			For Each lProc In Process.GetProcesses()
				Try
					If UCase(lProc.ProcessName) = UCase("eTdsLiveUpdate") Then
						lProc.Kill()
					End If
					If UCase(lProc.ProcessName) = UCase("eTds2012") Then
						lProc.Kill()
					End If
				Catch ex As Exception

				End Try
			Next
			UpdateIfServicePackDownloaded()
		End If
	End Sub

	''' <summary>
	''' Keyboard shortcuts for the main actions. Because And binds tighter than Or, the condition on
	''' the Keys.O branch is true for Alt+O and also for Enter pressed on its own.
	''' </summary>
	Private Sub FrmMDI_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.F9 Then
			Me.CmbSearch.Select()
		ElseIf e.Alt And e.KeyCode = Keys.A Then
			' Setting SelectedPage raises SelectedPageChanging, so the same handler logic runs as
			' for a mouse click.
			RadPageView1.SelectedPage = PageAdmin
		ElseIf e.Alt And e.KeyCode = Keys.I Then
			RadPageView1.SelectedPage = PageImport
		ElseIf e.Alt And e.KeyCode = Keys.H Then
			RadPageView1.SelectedPage = PageHelp
		ElseIf e.Alt And e.KeyCode = Keys.E Then
		ElseIf e.Alt And e.KeyCode = Keys.L Then
			Call ShowLiveUpdate()
		ElseIf e.Alt And e.KeyCode = Keys.W Then
			Call NewOrg()
		ElseIf e.Alt And e.KeyCode = Keys.O Or e.KeyCode = Keys.Enter Then
			Call OpenSelectedRecord()
		ElseIf e.Alt And e.KeyCode = Keys.B Then
			Call Backrestore()
		ElseIf e.Control And e.KeyCode = Keys.I Then
			ImportFvu()
		End If
	End Sub

	''' <summary>
	''' Reapplies page permissions after a user switch. Level 1 loses import and admin, level 2
	''' loses every action page, and any other level gets them all back; the else branch matters
	''' here because a new user may have more rights than the last one. The switch-user page is
	''' always left enabled.
	''' </summary>
	Public Shared Sub UserAuthLevelSwitchUser()
		If Not PageImport Is Nothing Then
			Select Case UserAuthLevel
				Case 1
					PageImport.Enabled = False
					PageAdmin.Enabled = False
				Case 2
					PageOrg.Enabled = False
					PageBack.Enabled = False
					PageLive.Enabled = False
					PageImport.Enabled = False
					PageAdmin.Enabled = False
					PageHelp.Enabled = False
				Case Else
					PageImport.Enabled = True
					PageOrg.Enabled = True
					PageBack.Enabled = True
					PageLive.Enabled = True
					PageImport.Enabled = True
					PageAdmin.Enabled = True
					PageHelp.Enabled = True
			End Select
			PageSwitchUser.Enabled = True
		End If
	End Sub

	''' <summary>
	''' Returns the spot 10 pixels to the right of Obj's right edge at Obj's top. For example, Left
	''' 20 and Width 80 give X = 110. Obj is late-bound, so it must expose Left, Width and Location.
	''' </summary>
	Public Function GetNewPoint(ByVal Obj As Object) As Point
		Dim strX As New Point
		strX = New Point(Obj.Left + Obj.Width + 10, Obj.Location.Y)
		GetNewPoint = strX
	End Function

	''' <summary>
	''' Walks the control tree recursively and gives every RadTreeView a flat light-blue background,
	''' with black text on its top-level nodes.
	''' </summary>
	Public Sub ChangeBackgroundColor(ByVal Cntr As Control)
		Dim c As Control
		For Each c In Cntr.Controls
			Try
				' This block runs for every control; the casts throw for controls that are not
				' tree views, and the empty Catch absorbs that.
				CType(CType(c, RadTreeView).TreeViewElement, LightVisualElement).GradientStyle = GradientStyles.Solid
				CType(c, RadTreeView).TreeViewElement.BackColor = Color.FromArgb(190, 220, 250)
				CType(c, RadTreeView).TreeViewElement.ForeColor = Color.White
			Catch ex As Exception
			End Try
			Try
				If TypeOf c Is RadTreeView Then
					CType(CType(c, RadTreeView).TreeViewElement, LightVisualElement).GradientStyle = GradientStyles.Solid
					Dim Rn As RadTreeNode
					' Only the root nodes are recoloured; child nodes keep their theme colours.
					For Each Rn In CType(c, RadTreeView).Nodes

						Rn.BackColor = Color.FromArgb(190, 220, 250)
						Rn.ForeColor = Color.Black
					Next
				End If
			Catch ex As Exception
			End Try

			' Recursion reaches tree views nested at any depth inside panels and pages.
			If c.Controls.Count > 0 Then
				ChangeBackgroundColor(c)
			End If
		Next
	End Sub

	''' <summary>
	''' Sets up the window: styling and layout, permissions by client mode and user level, the demo
	''' or update banner, the year, search and group combos, and the TranIDTable work table.
	''' </summary>
	Public Sub FrmMDI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		AppExit = False
		GlobalRevisedFunction.ChangeBackGroundImage(Me)
		' Years from 2026 on are labelled "Tax Year"; the constructor and the year combo apply the
		' same threshold.
		If gCurrentFinyear >= 2026 Then
			Me.RadLabel1.Text = "Tax Year"
		End If
		For Each R As RadPageViewPage In RadPageView1.Controls
			Try
				CType(R.Item, LightVisualElement).GradientStyle = GradientStyles.Solid
				R.Item.BackColor = Color.White
			Catch ex As Exception
			End Try
			ChangeBackgroundColor(R)
		Next
		' Lays the toolbar controls out left to right, each 10 pixels after the previous one, so
		' their widths decide the positions.
		Me.CmbFinYear.Location = GetNewPoint(Me.RadLabel1)
		Me.RadLabel2.Location = GetNewPoint(Me.CmbFinYear)
		Me.CmbSearch.Location = GetNewPoint(Me.RadLabel2)
		Me.TxtSearch.Location = GetNewPoint(Me.CmbSearch)
		Me.RadButton1.Location = GetNewPoint(Me.TxtSearch)
		Me.RadLabel3.Location = GetNewPoint(Me.RadButton1)
		Me.cmbgroup.Location = GetNewPoint(Me.RadLabel3)
		CreateContextMenu(Me)
		Try
			' Writes a DWORD value, named after this executable, under the current user's
			' browser-emulation feature key. This sets the rendering mode for browser controls
			' hosted in this process. A failure, such as no registry access, is ignored.
			My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION", IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath).ToString & ".exe", "11000", Microsoft.Win32.RegistryValueKind.DWord)
		Catch ex As Exception
		End Try
		Me.ToolWindow1.AllowedDockState = AllowedDockState.AutoHide Or AllowedDockState.Floating Or AllowedDockState.Docked
		Me.lblVer.Text = "Version : " & GetVersion()
		' When iUserClient is not 1, backup and live update are disabled before the user-level
		' rules apply; the rules below can only disable further.
		If iUserClient = 1 Then
			Me.PageLive.Enabled = True
		Else
			Me.PageBack.Enabled = False
			Me.PageLive.Enabled = False
		End If
		Select Case UserAuthLevel
			Case 1
				Me.PageImport.Enabled = False
				Me.PageAdmin.Enabled = False
			Case 2
				Me.PageOrg.Enabled = False
				Me.PageBack.Enabled = False
				Me.PageLive.Enabled = False
				Me.PageImport.Enabled = False
				Me.PageAdmin.Enabled = False
				Me.PageHelp.Enabled = False
		End Select


		LoadType = True
		' The user-tracking timers run only in multi-user mode.
		If My.Settings.App_Single_User = False Then
			Me.Timer2.Start()
			Me.Timer3.Start()
		End If
		' This selection happens while LoadType is True, so the changing handler does not close
		' forms or reset the grid.
		RadPageView1.SelectedPage = PageAdmin
		sProdName = "Valrelix's eTDS Returns"
		Me.RadLabelElement1.Text = Now.Date.ToString("dd-MMM-yyyy")
		' Unregistered copies show a colour-cycling demo banner driven by Timer1.
		If bRegisteredUser = False Then
			Me.DemoBar.Visibility = ElementVisibility.Visible
			Me.DemoLabel.Visibility = ElementVisibility.Visible
			Me.Timer1.Start()
		Else
			' Reads the version text stored in the database. When it is empty, the application's
			' own version is used, so the comparison below comes out equal and no banner appears.
			Dim CurVersion As String = ClsDLDataManager.GetScalarValue("SELECT [Text] FROM pickcode WHERE pickcode=0")
			If CurVersion = "" Then
				CurVersion = GetVersion()
			End If
			' Both version strings must parse as numbers or Load throws. Both are compared as
			' Double values.
			If CDbl(CurVersion) > CDbl(GetVersion()) Then
				' The update banner is suppressed under the debugger.
				If System.Diagnostics.Debugger.IsAttached Then
				Else
					myTimer.Interval = 1000
					AddHandler myTimer.Tick, AddressOf Timer_Tick
					Me.DemoLabel.Text = "New Update " & CurVersion & " Available."
					Me.DemoBar.Visibility = ElementVisibility.Visible
					Me.DemoLabel.Visibility = ElementVisibility.Visible
					myTimer.Start()
				End If
			End If
		End If
		CmbFinYear.Items.Clear()
		fillradyear(Me.CmbFinYear)
		Me.CmbFinYear.ForeColor = Color.Black
		' From here on, page and year selections behave as user actions.
		LoadType = False
		CmbSearch.Items.Clear()
		CmbSearch.Items.Add("By Organization")
		CmbSearch.Items.Add("By PAN")
		CmbSearch.Items.Add("By TAN")
		CmbSearch.SelectedIndex = 0
		CmbSearch.ForeColor = Color.Black
		' The list holds a blank entry meaning all groups, "ID-Name" entries only for groups that
		' some organisation uses, and the fixed "99999-Unassigned" entry. The UNION removes the
		' duplicate blank and unassigned rows produced per organisation.
		fillCombo(cmbgroup, "Select '' As GroupName From OrganizationMaster UNION select (ID + '-' + Name) As GroupName from GroupMaster where ID IN (Select DISTINCT GroupName From OrganizationMaster where groupname is not null) union select '99999-Unassigned' from organizationmaster", "GroupName", "GroupName")
		If bRegisteredUser = True Then
			' GsFinYear is stored one-based, so it is converted to a combo index. Otherwise the
			' text is rebuilt from the stored year; 2024 becomes "2024" & "-" &
			' "2025".Substring(2,2) = "2024-25".
			If My.Settings.GsFinYear > 0 Then
				CmbFinYear.SelectedIndex = My.Settings.GsFinYear - 1
			Else
				CmbFinYear.Text = CStr(My.Settings.GFiancialYear) & "-" & CStr(My.Settings.GFiancialYear + 1).Substring(2, 2)
			End If
		End If
		Dim oTbl As New DataTable
		Try
			oTbl = ClsDLDataManager.GetDataBaseTable()
			' TranIDTable is emptied if present and created if missing, so each session starts
			' with an empty table of transaction GUIDs.
			If oTbl.Select("TABLE_NAME='TranIDTable'").Length > 0 Then
				ClsDLDataManager.executequery("TRUNCATE TABLE TranIDTable", True)
			Else
				ClsDLDataManager.executequery("CREATE TABLE TranIDTable (TID UNIQUEIDENTIFIER)", True)
			End If
			oTbl.Dispose()
		Catch ex As Exception
			Clslogger.LogInfo("Error in Create Table TranIDTable")
			oTbl.Dispose()
		End Try
		If iUserClient = 2 Then
			' Find may return Nothing, for example if the node text differs, so the node is only
			' disabled when found.
			Dim fn As RadTreeNode = Me.RadTreeView2.Find("Clean Database")
			If Not (IsNothing(fn)) Then
				fn.Enabled = False
			End If
		End If
	End Sub

	''' <summary>
	''' Only the import node triggers an action; the rest of the handler resets the tab headers and
	''' highlights the page that hosts this tree.
	''' </summary>
	Public Sub RadTreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As RadTreeViewEventArgs) Handles RadTreeView1.NodeMouseClick
		Dim p As RadPageViewPage
		For Each p In RadPageView1.Controls
			Try
				CType(p.Item, LightVisualElement).GradientStyle = GradientStyles.Solid
				p.Item.BackColor = Color.White
			Catch ex As Exception
			End Try
		Next
		Select Case e.Node.Name
			Case "NodeImport"
				ImportFvu()

		End Select
		Try
			CType(CType(e.TreeView.Parent, RadPageViewPage).Item, RadPageViewItem).BackColor = Color.CornflowerBlue
			CType(CType(e.TreeView.Parent, RadPageViewPage).Item, RadPageViewItem).DrawFill = True
			CType(CType(e.TreeView.Parent, RadPageViewPage).Item, RadPageViewItem).GradientStyle = GradientStyles.Solid
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Docks the single default FrmFVUImport instance, so its state persists between openings;
	''' focus goes to the file browse button.
	''' </summary>
	Private Sub ImportFvu()

		ClosePrvForms()
		My.Forms.FrmFVUImport.TopLevel = False
		My.Forms.FrmFVUImport.fTab = Me
		Me.PnlMain.Controls.Add(My.Forms.FrmFVUImport)
		My.Forms.FrmFVUImport.Dock = DockStyle.Fill
		My.Forms.FrmFVUImport.Show()
		My.Forms.FrmFVUImport.BtnFileBrowse.Focus()
		My.Forms.FrmFVUImport.BringToFront()
	End Sub

	''' <summary>
	''' Dispatches the help tree nodes: calculators, rate PDF, status lookups and web pages. Each
	''' page that needs the web is opened only after a connectivity check.
	''' </summary>
	Public Sub RadTreeView3_NodeMouseClick(ByVal sender As Object, ByVal e As RadTreeViewEventArgs) Handles RadTreeView3.NodeMouseClick
		Dim p As RadPageViewPage
		For Each p In RadPageView1.Controls
			Try
				CType(p.Item, LightVisualElement).GradientStyle = GradientStyles.Solid
				p.Item.BackColor = Color.White
			Catch ex As Exception
			End Try
		Next
		Try
			CType(CType(e.TreeView.Parent, RadPageViewPage).Item, RadPageViewItem).BackColor = Color.FromArgb(74, 159, 216)
			CType(CType(e.TreeView.Parent, RadPageViewPage).Item, RadPageViewItem).DrawFill = True
			CType(CType(e.TreeView.Parent, RadPageViewPage).Item, RadPageViewItem).GradientStyle = GradientStyles.Solid
		Catch ex As Exception
		End Try
		Select Case e.Node.Name
			Case "NodeTaxCal"
				modCommon.gettaxcalculator()
			Case "NodeTdsRate"
				modCommon.Gapplicationpath = My.Application.Info.DirectoryPath
				' Unregistered users see the demo form instead of the rates PDF.
				If modCommon.bRegisteredUser = False Then
					Dim objfrmdemo As New frmDemo()
					objfrmdemo.ShowDialog(Me)
					Return
				End If
				Try
					System.Diagnostics.Process.Start(modCommon.Gapplicationpath & "\TDSManual\Taxrates.pdf")
				Catch ex As Exception
					modCommon.ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
				End Try
			Case "NodeBsr"
				Try
					If IsConnectionAvailable() = True Then
						Process.Start("https://www.rbi.org.in/Scripts/bs_viewcontent.aspx?Id=2009")
					Else
						ShowMessage("Internet connection is required to open the list of BSR Code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
					End If
				Catch ex As Exception

					getErrorMsg()
					Clslogger.LogInfo(ex)
				End Try
			Case "NodeChlStat"
				modCommon.GETChallanstatus()
			Case "NodePanInfo"
				modCommon.GETstatusinfoNew(1)
			Case "NodeTanInfo"
				modCommon.GETstatusinfoNew(2)

			Case "NodeSupport"

				Try
					If IsConnectionAvailable() = True Then
						' The chat page is generated before the support URL is opened.
						modCommon.CreateChatHtml()
						Process.Start(modCommon.SupportChatlinkUrl)
					Else
						ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
					End If
				Catch ex As Exception

					getErrorMsg()
					Clslogger.LogInfo(ex)
				End Try

			Case "NodeServPack"

				Try
					If IsConnectionAvailable() = True Then
						Process.Start("https://www.vendor.example/downloads/software-updates")
					Else
						ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
					End If
				Catch ex As Exception

					getErrorMsg()
					Clslogger.LogInfo(ex)
				End Try

			Case "NodeAbout"

				Try
					If IsConnectionAvailable() = True Then
						Process.Start("https://www.vendor.example/aboutus")
					Else
						ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
					End If
				Catch ex As Exception

					getErrorMsg()
					Clslogger.LogInfo(ex)
				End Try

			Case "NodeUserInfo"
				Try
					Dim frmUserInfo As New FrmUserInfoDetails()
					frmUserInfo.BringToFront()
					frmUserInfo.ShowDialog(Me)
				Catch ex As Exception

					getErrorMsg()
					Clslogger.LogInfo(ex)

				End Try
		End Select
	End Sub

	''' <summary>
	''' Reacts to a docked form being removed from the main panel, including by Close. The grid
	''' panels always come back; when the organisation form is the one removed, the grid is also
	''' reloaded for the current group and that group is saved.
	''' </summary>
	Private Sub PnlMain_ControlRemoved(ByVal sender As Object, ByVal e As ControlEventArgs) Handles PnlMain.ControlRemoved
		If TypeOf e.Control Is RadForm Then
			Dim blnOrgfrm As Boolean = False
			If DirectCast(e.Control, RadForm).Name = "frmOrganizationInfo" Then
				blnOrgfrm = True
			End If
			ShowDefault()
			If blnOrgfrm = True Then
				' The combo text reads "System.Data.DataRowView" while the binding shows the row
				' object rather than its value, and reloading is skipped in that state.
				If Me.cmbgroup.Text <> "System.Data.DataRowView" Then
					If Me.cmbgroup.Text = "" Then
						fillRaddataGridView(Me.DgvOrg, "", "", False, "")
						If Me.DgvOrg.RowCount > 0 Then
							Me.DgvOrg.Rows(0).IsSelected = True
						End If
					ElseIf Me.cmbgroup.Text = "99999-Unassigned" Then
						fillRaddataGridView(Me.DgvOrg, "", "GroupName='" & Replace(cmbgroup.Text, "'", "''") & "' or  groupname is null and orgname is not null", False, "")
						If Me.DgvOrg.RowCount > 0 Then
							Me.DgvOrg.Rows(0).IsSelected = True
						End If
					Else
						' The group filter uses the first five characters of the entry as the
						' group ID; "00012-North" filters on '00012'.
						fillRaddataGridView(Me.DgvOrg, "", "GroupName='" & Replace(Mid(cmbgroup.Text, 1, 5), "'", "''") & "'", False, "")
						If Me.DgvOrg.RowCount > 0 Then
							Me.DgvOrg.Rows(0).IsSelected = True
						End If
					End If
					My.Settings.GroupName = cmbgroup.Text()
					My.Settings.Save()
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Picks the year label, turns on double buffering and a composited extended style, loads the
	''' theme package from the startup folder, and suppresses the dock's context menu.
	''' </summary>
	Public Sub New()
		InitializeComponent()
		If gCurrentFinyear >= 2026 Then
			Me.RadLabel1.Text = "Tax Year"
		Else
			Me.RadLabel1.Text = "Financial Year"
		End If
		Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
		Me.SetStyle(ControlStyles.UserPaint, True)
		Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
		Me.UpdateStyles()

		'Paint the MDIclientArea
		Dim tglobalwinstyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
		'Enable or apply wsexcomposited style on the existing CS
		tglobalwinstyle = tglobalwinstyle Or NativeWinAPI.WS_EX_COMPOSITED

		'Apply the new style 
		NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, tglobalwinstyle)

		' The theme package must be in the startup folder; it is loaded before the theme name is
		' set so that the name can resolve.
		ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\ValrelixETDS.tssp")
		ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"


		Dim menuService As Docking.ContextMenuService = Me.RadDock1.GetService(Of Docking.ContextMenuService)()
		AddHandler menuService.ContextMenuDisplaying, AddressOf menuService_ContextMenuDisplaying
	End Sub

	''' <summary>
	''' Adds an extended style flag to the creation parameters, so every window handle created for
	''' this form carries it from the start, unlike the SetWindowLong call in New, which changes a
	''' handle that already exists.
	''' </summary>
	Protected Overrides ReadOnly Property CreateParams() As CreateParams
		Get
			Dim cp As CreateParams = MyBase.CreateParams
			cp.ExStyle = cp.ExStyle Or &H2000000
			Return cp
		End Get
	End Property

	''' <summary>
	''' Cancelling here hides every dock context menu.
	''' </summary>
	Private Sub menuService_ContextMenuDisplaying(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Docking.ContextMenuDisplayingEventArgs)
		e.Cancel = True
	End Sub


	''' <summary>
	''' Drives the blinking "new update" banner; its Tick handler is added in Load only when a newer
	''' version is found.
	''' </summary>
	Private WithEvents myTimer As New Timer
	''' <summary>
	''' Reentrancy guard: a double-click and an Enter key arriving together open at most one
	''' ReturnType dialog.
	''' </summary>
	Private IsSelectedOpened As Boolean = False
	''' <summary>
	''' Opens the selected organisation for the chosen year. It stores the organisation ID, year,
	''' group, TAN and round-off flags in settings and globals, then shows the return-type dialog
	''' modally.
	''' </summary>
	Private Sub OpenSelectedRecord()
		If IsSelectedOpened = True Then Exit Sub
		Try
			IsSelectedOpened = True
			ORIGNALrrr = ""
			PREVIOUSrrr = ""

			If DgvOrg.Visible = False Then
				Return
			End If
			' Nothing happens unless the grid has more than five columns, because the organisation
			' ID is read from cell index 5.
			If DgvOrg.ColumnCount <= 5 Then
			Else
				If Len(CmbFinYear.Text) = 0 Then
					If gCurrentFinyear >= 2026 Then
						Call ShowMessage("Kindly select Tax Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

					Else
						Call ShowMessage("Kindly select Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
					End If
				Else
					If Not (IsNothing(DgvOrg.CurrentRow)) Then
						GC.Collect()
						Dim ReturntypeForm As New ReturnType()
						My.Settings.gCurrentOrgID = Convert.ToString(DgvOrg.Rows(DgvOrg.CurrentRow.Index).Cells(5).Value)
						' The first four characters of the year text give the start year;
						' "2024-25" gives 2024, which is copied to the data layer too.
						My.Settings.GFiancialYear = CmbFinYear.Text.Substring(0, 4)
						gCurrentFinyear = CmbFinYear.Text.Substring(0, 4)
						ClsDLDataManager.gCurrentFinyear = gCurrentFinyear
						gCurrentOrgName = DgvOrg.Rows(DgvOrg.CurrentRow.Index).Cells(0).Value.ToString
						My.Settings.Save()
						Try
							Dim GroupValue As String = ClsDLDataManager.GetScalarValue("Select GM.ID + '-' + GM.NAME from GroupMaster GM INNER JOIN OrganizationMaster OM ON GM.ID=OM.GroupName WHERE OM.OrgID='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")
							' The group setting is only overwritten when the organisation belongs
							' to a group; otherwise the previous value stays.
							If GroupValue.Trim <> "" Then
								My.Settings.GroupName = GroupValue
							End If
						Catch ex As Exception
						End Try
						My.Settings.Save()
						Try
						Catch ex As Exception
						End Try
						gCurrentTaNNo = ""
						gCurrentTaNNo = ClsDLDataManager.GetScalarValue("Select tan from OrgTDSDetail where orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' ")
						Dim ojb As New DataAccessLayer.ClsDLOrganization(My.Settings.gCurrentOrgID, False)
						roundoffanxflag = False
						roundoffsalflag = False
						' Round-off flags default to False and are taken from the organisation
						' record only when the stored value is not DBNull.
						If Not IsDBNull(ojb.ORoundOffAnx) Then
							roundoffanxflag = ojb.ORoundOffAnx
						End If
						If Not IsDBNull(ojb.ORoundOffSal) Then
							roundoffsalflag = ojb.ORoundOffSal
						End If
						ReturntypeForm.fTab = Me
						Me.Text = sProdName & "-" & gCurrentOrgName
						OrgOnParent = False
						ReturntypeForm.ShowDialog(Me)
					End If
				End If
			End If
		Finally
			' The Finally clears the guard on every path, including the early Return and any
			' exception.
			IsSelectedOpened = False
		End Try
	End Sub
	''' <summary>
	''' A click on a hyperlink cell in a data row opens the account form. That form gets the
	''' organisation ID from cell 5, the TAN from cell 2, the stored acknowledgement number, and a
	''' comma-separated list of every year in the combo.
	''' </summary>
	Private Sub DgvOrg_CellClick(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles DgvOrg.CellClick
		If TypeOf e.Column Is GridViewHyperlinkColumn And e.RowIndex >= 0 Then
			Dim ofrmTracesAccount As New FrmTracesAccount()
			ofrmTracesAccount.UserID = ""
			ofrmTracesAccount.Pwd = ""
			ORIGNALrrr = ""
			PREVIOUSrrr = ""
			ofrmTracesAccount.tOrgID = Me.DgvOrg.Rows(e.RowIndex).Cells(5).Value.ToString()
			ofrmTracesAccount.PrnNo = ClsDLDataManager.GetScalarValue("Select RegularAcknowNo From TDSRevisedDataFile Where OrgID = '" & Replace(Me.DgvOrg.Rows(e.RowIndex).Cells(5).Value.ToString, "'", "''") & "'")
			ofrmTracesAccount.TanNo = Me.DgvOrg.Rows(e.RowIndex).Cells(2).Value.ToString()
			ofrmTracesAccount.iFinYear = Me.CmbFinYear.Text
			Dim strFY As String = ""
			Dim iCntrls As Integer
			' Builds, for example, "2023-24,2024-25" from two combo items, with no leading comma.
			For iCntrls = 0 To Me.CmbFinYear.Items.Count - 1
				If Len(Trim(strFY)) = 0 Then
					strFY = Me.CmbFinYear.Items.Item(iCntrls).Text
				Else
					strFY = strFY & "," & Me.CmbFinYear.Items.Item(iCntrls).Text
				End If
			Next

			ofrmTracesAccount.FinYearList = strFY
			ofrmTracesAccount.ShowDialog(Me)
		End If

	End Sub
	''' <summary>
	''' Errors from opening the record are swallowed here, so a double-click never surfaces an
	''' exception.
	''' </summary>
	Private Sub DgvOrg_CellDoubleClick(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles DgvOrg.CellDoubleClick
		Try
			Call OpenSelectedRecord()
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Dispatches the admin tree nodes. UpdateEmployeeMaster runs on every node click before the
	''' node is examined.
	''' </summary>
	Private Sub RadTreeView2_NodeMouseClick(ByVal sender As Object, ByVal e As RadTreeViewEventArgs) Handles RadTreeView2.NodeMouseClick
		Dim p As RadPageViewPage
		For Each p In RadPageView1.Controls
			Try
				CType(p.Item, LightVisualElement).GradientStyle = GradientStyles.Solid
				p.Item.BackColor = Color.White
			Catch ex As Exception
			End Try
		Next
		Try
			CType(CType(e.TreeView.Parent, RadPageViewPage).Item, RadPageViewItem).BackColor = Color.CornflowerBlue

			CType(CType(e.TreeView.Parent, RadPageViewPage).Item, RadPageViewItem).DrawFill = True
			CType(CType(e.TreeView.Parent, RadPageViewPage).Item, RadPageViewItem).GradientStyle = GradientStyles.Solid
		Catch ex As Exception
		End Try
		Call FrmRegular.UpdateEmployeeMaster()
		Select Case e.Node.Name
			Case "NodeUserMan"
				' Docks the default frmUserinfo instance in the main panel.
				ClosePrvForms()
				My.Forms.frmUserinfo.TopLevel = False
				Me.PnlMain.Controls.Add(My.Forms.frmUserinfo)
				My.Forms.frmUserinfo.Dock = DockStyle.Fill
				My.Forms.frmUserinfo.Show()
				My.Forms.frmUserinfo.BringToFront()
			Case "NodeCreateLog"

				ExportZipFile()
			Case "NodeCleanDB"
				Try
					If ShowMessage("Action You are performing will delete complete the database from the application" & vbNewLine & "Are you sure to proceed", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) <> Windows.Forms.DialogResult.Yes Then
						Exit Sub
					End If
					Me.Cursor = Cursors.WaitCursor
					Dim strBackUp As String
					' The database is only cleaned after BackupSqlDB returns a non-empty path, so
					' a failed backup leaves the data untouched.
					strBackUp = BackupSqlDB()
					If Len(strBackUp) > 0 Then
						If DataAccessLayer.General.CleanDatabase() Then
							Me.Cursor = Cursors.Default
							ShowMessage("Data Base cleaned Sucsessfully, However If you wish to restore back up, Unzip Database from: " & vbNewLine & strBackUp, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
							Me.Cursor = Cursors.Default
						Else
							Me.Cursor = Cursors.Default
							ShowMessage("Action Not completed Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
						End If
					End If
					Me.Cursor = Cursors.Default
					' The grid is reloaded whether or not the clean ran, so it always matches the
					' database.
					fillRaddataGridView(Me.DgvOrg, "", "", False, "")
					If Me.DgvOrg.RowCount > 0 Then
						Me.DgvOrg.Rows(0).IsSelected = True
					End If

				Catch ex As Exception
					Me.Cursor = Cursors.Default
					getErrorMsg()
					Clslogger.LogInfo(ex)
				End Try
			Case "NodeGenSet"
				Dim objFrmGenSetting As New FrmGenSetting()
				objFrmGenSetting.ShowDialog(Me)
			Case "NodeChangeUser"
		End Select
	End Sub

	''' <summary>
	''' Writes a SQL Server backup of eTDS2021 and returns its path, or "" on any error after
	''' logging it. With no argument, the file goes to a timestamped folder under eTDS2021Backup on
	''' the application's drive. With a path, the backup goes to C:\Temp first and is then moved to
	''' that path.
	''' </summary>
	Public Function BackupSqlDB(Optional ByVal BackupPath As String = "") As String

		Try
			If iUserClient = 1 Then
				Glpath = My.Application.Info.DirectoryPath
			Else

				' When iUserClient is not 1, the data folders are created on the log server share
				' instead of locally.
				Glpath = "\\" & Log_Server
			End If

			If Dir(Glpath & "\ValrelixeData\BackUp", vbDirectory) = "" Then
				MkDir(Glpath & "\ValrelixeData\BackUp")
			End If
			If Dir(Glpath & "\ValrelixeData\BackUp1", vbDirectory) = "" Then
				MkDir(Glpath & "\ValrelixeData\BackUp1")
			End If
			' Timestamp characters that paths forbid are replaced; with the current culture's
			' format, a time such as 14:07:09 becomes 14-07-09, and spaces become underscores.
			Dim a As String = DateTime.Now.ToString
			a = Replace(a, "/", "-")
			a = Replace(a, ":", "-")
			Dim bkupname As String = a.Replace(" ", "_")
			Dim strftcv As String
			If Not (System.IO.Directory.Exists("C:\Temp")) Then
				System.IO.Directory.CreateDirectory("C:\Temp")
			End If
			strftcv = System.Windows.Forms.Application.StartupPath.ToString.Substring(0, 2) & "\eTDS2021Backup\Etds" & bkupname
			If BackupPath.Trim <> "" Then
				strftcv = IO.Path.GetDirectoryName(BackupPath)
			End If
			If Not (System.IO.Directory.Exists(strftcv)) Then
				System.IO.Directory.CreateDirectory(strftcv)
			End If
			Dim strDest As String
			strDest = strftcv & "\Etds" & bkupname & ".bak"
			If BackupPath.Trim <> "" Then
				strDest = "C:\Temp\" & IO.Path.GetFileName(BackupPath)
			End If
			If IO.File.Exists(strDest) Then
				IO.File.Delete(strDest)
			End If
			' Single quotes are doubled so the path stays a valid T-SQL string literal.
			ClsDLDataManager.executequery("BACKUP DATABASE eTDS2021 TO DISK = '" & Replace(strDest, "'", "''") & "'", True)
			' This moves the backup only when a target path was given; with an empty BackupPath
			' the checked name is just "C:\Temp\", which does not exist as a file.
			If IO.File.Exists("C:\Temp\" & IO.Path.GetFileName(BackupPath)) Then
				System.IO.File.Move("C:\Temp\" & IO.Path.GetFileName(BackupPath), BackupPath)
			End If
			If BackupPath = "" Then
				BackupPath = strDest
			End If
			Return BackupPath

		Catch ex As Exception
			Clslogger.LogInfo(ex)
			getErrorMsg()
		End Try
		Return ""

	End Function

	''' <summary>
	''' Copies the Access database file into a timestamped folder, zips that folder into
	''' eTDSData2012 on the drive of the system directory, removes the unzipped copy and returns the
	''' zip base path. The connection is closed first so the file can be copied.
	''' </summary>
	Private Function BackUp(Optional ByVal isRetry As Boolean = False) As String
		BackUp = ""
		Try
			If iUserClient = 1 Then
				Glpath = My.Application.Info.DirectoryPath
			Else
				Glpath = "\\" & Log_Server
			End If
			If conn.State = ConnectionState.Open Then conn.Close()
			Dim SourceDb As String
			SourceDb = Glpath & "\ValrelixeData\" & "Etds2012" & ".mdb"
			If Dir(Glpath & "\ValrelixeData\BackUp", vbDirectory) = "" Then
				MkDir(Glpath & "\ValrelixeData\BackUp")
			End If
			If Dir(Glpath & "\ValrelixeData\BackUp1", vbDirectory) = "" Then
				MkDir(Glpath & "\ValrelixeData\BackUp1")
			End If
			Dim a As String = DateTime.Now.ToString
			a = Replace(a, "/", "-")
			a = Replace(a, ":", "-")
			Dim bkupname As String = a
			Dim strftcv As String
			strftcv = Application.StartupPath & "\ValrelixeData\Backup\Etds" & bkupname
			If Directory.Exists(strftcv) Then
				Directory.Delete(strftcv)
			Else
				Directory.CreateDirectory(strftcv)
			End If
			Dim strDest As String
			strDest = strftcv & "\Etds" & bkupname & ".mdb"
			If Len(strDest) > 0 Then
				File.Copy(SourceDb, strDest, True)
				BackUp = strDest
			End If

			Dim tPath As String
			tPath = System.Environment.SystemDirectory
			Dim PPATH As String
			' The prefix length is the position of the first backslash in the system directory;
			' for "C:\Windows\system32" it is 2, so two characters of the startup path give the
			' drive, such as "D:".
			PPATH = Application.StartupPath.Substring(0, tPath.IndexOf("\"))
			PPATH = PPATH & "\eTDSData2012"
			If Not (System.IO.Directory.Exists(PPATH)) Then
				System.IO.Directory.CreateDirectory(PPATH)
			End If
			CreateZipDynamic(strftcv, PPATH, a)

			If File.Exists(strDest) Then
				File.Delete(strDest)
				If Directory.Exists(strftcv) Then
					Directory.Delete(strftcv)
				End If
			End If
			BackUp = PPATH & "\Etds" & a
		Catch ex As Exception

			Try
				' On the first failure the zip component DLL is registered silently and the backup
				' retried once; a failure on the retry falls through to logging and "".
				If isRetry Then Throw ex
				Shell("regsvr32 -s " & Chr(34) & Glpath & "\PolarZIPLight.dll" & Chr(34), AppWinStyle.MinimizedFocus, False)
				BackUp = BackUp(True)
			Catch ex1 As Exception
				Clslogger.LogInfo(ex)
				getErrorMsg()
				BackUp = ""
			End Try
		End Try
	End Function

	''' <summary>
	''' Loads the organisation grid once the window is visible, then fixes the current size as the
	''' minimum and disables maximizing; DoEvents lets layout settle before Size is read.
	''' </summary>
	Private Sub FrmMDI_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
		If bRegisteredUser = False Then
			Me.RadLabelElement2.Visibility = ElementVisibility.Collapsed
		End If
		fillRaddataGridView(Me.DgvOrg, "", "", False, "")
		If Me.DgvOrg.RowCount > 0 Then
			Me.DgvOrg.Rows(0).IsSelected = True
		End If
		Application.DoEvents()
		Me.MaximizeBox = False

		Application.DoEvents()
		Me.MinimumSize = Me.Size
		Me.DgvOrg.Focus()
	End Sub

	''' <summary>
	''' Opens the add-group dialog modally.
	''' </summary>
	Private Sub btnAddGrp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddGrp.Click
		Dim objfrgadd As New FrmAddGroup()
		objfrgadd.ShowDialog(Me)

	End Sub

	''' <summary>
	''' Filters the grid by the chosen group and saves it: blank shows all rows, the unassigned
	''' entry shows rows with a null or empty group, and any other entry filters on its
	''' five-character ID prefix.
	''' </summary>
	Public Sub cmbgroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbgroup.SelectedIndexChanged
		If Me.cmbgroup.Text <> "System.Data.DataRowView" Then
			If Me.cmbgroup.Text = "" Then
				fillRaddataGridView(Me.DgvOrg, "", "", False, "")
				If Me.DgvOrg.RowCount > 0 Then
					Me.DgvOrg.Rows(0).IsSelected = True
				End If
			ElseIf Me.cmbgroup.Text = "99999-Unassigned" Then
				fillRaddataGridView(Me.DgvOrg, "", "groupname is null or groupname=''", False, "")
				If Me.DgvOrg.RowCount > 0 Then
					Me.DgvOrg.Rows(0).IsSelected = True
				End If
			Else
				fillRaddataGridView(Me.DgvOrg, "", "GroupName='" & Replace(Mid(cmbgroup.Text, 1, 5), "'", "''") & "'", False, "")
				If Me.DgvOrg.RowCount > 0 Then
					Me.DgvOrg.Rows(0).IsSelected = True
				End If
			End If
			My.Settings.GroupName = cmbgroup.Text()
			My.Settings.Save()
		End If
	End Sub

	''' <summary>
	''' Searches the grid by the mode in CmbSearch: organisation name contains the text, while PAN
	''' and TAN start with it. Quotes are doubled for SQL. Empty text reloads every row.
	''' </summary>
	Private Sub RadButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RadButton1.Click
		If Len(Trim(Me.TxtSearch.Text)) = 0 Then
			fillRaddataGridView(Me.DgvOrg, "", "", False, "")
			If Me.DgvOrg.RowCount > 0 Then
				Me.DgvOrg.Rows(0).IsSelected = True
			End If
			Return
		End If
		Select Case CmbSearch.SelectedIndex
			Case 0
				fillRaddataGridView(Me.DgvOrg, "", " M.OrgName LIKE '%" & Replace(Me.TxtSearch.Text.Trim, "'", "''") & "%'", False, "")
				If Me.DgvOrg.RowCount > 0 Then
					Me.DgvOrg.Rows(0).IsSelected = True
				End If
			Case 1
				fillRaddataGridView(Me.DgvOrg, "", " D.PAN LIKE '" & Replace(Me.TxtSearch.Text.Trim, "'", "''") & "%'", False, "")
				If Me.DgvOrg.RowCount > 0 Then
					Me.DgvOrg.Rows(0).IsSelected = True
				End If
			Case 2
				fillRaddataGridView(Me.DgvOrg, "", " D.TAN LIKE '" & Replace(Me.TxtSearch.Text.Trim, "'", "''") & "%'", False, "")
				If Me.DgvOrg.RowCount > 0 Then
					Me.DgvOrg.Rows(0).IsSelected = True
				End If
		End Select
	End Sub

	''' <summary>
	''' Stores the chosen start year globally, in settings and in the data layer, relabels the year
	''' caption at the 2026 threshold, fixes the combo's size and position, then reloads the grid
	''' and reapplies the current search.
	''' </summary>
	Private Sub CmbFinYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbFinYear.SelectedIndexChanged
		gCurrentFinyear = CInt(Mid(CmbFinYear.Text, 1, 4))
		If CmbFinYear.Text <> "" Then
			If CInt(Mid(CmbFinYear.Text, 1, 4)) >= 2026 Then
				Me.RadLabel1.Text = "Tax Year"
			Else
				Me.RadLabel1.Text = "Financial Year"
			End If
			My.Settings.GFiancialYear = gCurrentFinyear
			ClsDLDataManager.gCurrentFinyear = gCurrentFinyear
			My.Settings.Save()
			CmbFinYear.Width = 100
			CmbFinYear.Location = New Point(101, 6)
			Me.Refresh()
			Application.DoEvents()
		End If
		fillRaddataGridView(Me.DgvOrg, "", "", False, "")
		Call RadButton1_Click(sender, e)
	End Sub

	''' <summary>
	''' Gives the demo label a new random colour on every tick.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		Dim r As Random = New Random()
		Me.DemoLabel.ForeColor = Color.FromArgb(r.Next(0, 256), r.Next(0, 256), r.Next(0, 256))
	End Sub

	''' <summary>
	''' Hides the grid's context menu on row header cells only.
	''' </summary>
	Private Sub DgvOrg_ContextMenuOpening(ByVal sender As Object, ByVal e As ContextMenuOpeningEventArgs) Handles DgvOrg.ContextMenuOpening
		If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
			e.Cancel = True
		End If
	End Sub

	''' <summary>
	''' For unregistered users, any year other than the first is refused: selection returns to index
	''' 0, the year globals follow it, and the demo form is shown. During Load the guard is
	''' bypassed.
	''' </summary>
	Private Sub CmbFinYear_SelectedIndexChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CmbFinYear.SelectedIndexChanging
		If bRegisteredUser = True Then
			Exit Sub
		End If
		Dim iNd As Integer = e.Position
		If iNd = 0 Then
			Exit Sub
		End If
		If LoadType = True Then
			Exit Sub
		Else
			CmbFinYear.SelectedIndex = 0
			gCurrentFinyear = CInt(Mid(CmbFinYear.Text, 1, 4))
			ClsDLDataManager.gCurrentFinyear = gCurrentFinyear
			e.Cancel = True
			Dim frmDem As New frmDemo()
			frmDem.ShowDialog(Me)
		End If
	End Sub

	''' <summary>
	''' Each tick records user activity; for single-user mode with auto-update on, Timer4 is armed
	''' to fire every 900000 ms, that is 15 minutes.
	''' </summary>
	Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
		UserWorking()
		If iUserClient = 1 Then
			If My.Settings.AutoUpdateServicePack Then
				Timer4.Interval = 900000
				Timer4.Enabled = True
			End If
		End If
	End Sub

	''' <summary>
	''' Refreshes the working-user record and raises the UI thread to highest priority on every
	''' tick.
	''' </summary>
	Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer3.Tick
		SetWorkingUser()
		System.Threading.Thread.CurrentThread.Priority = Threading.ThreadPriority.Highest
	End Sub

	''' <summary>
	''' The FD-calculation page appears only when the group name contains "ZALTAREL BANK" and the
	''' year is 2020 or later. Otherwise FrmRegular is recreated without it.
	''' </summary>
	Public Sub UpdateFDInterestMenu()
		Try
			' The match is case-insensitive because the group name is upper-cased before Contains.
			If My.Settings.GroupName.ToUpper.Contains("ZALTAREL BANK") And gCurrentFinyear >= 2020 Then
				IsZaltarelBankUser = True
			Else
				IsZaltarelBankUser = False
			End If
		Catch ex As Exception

		End Try
		If Not (IsZaltarelBankUser) Then
			Try
				Try
					' The form is replaced with a fresh instance before removing the page, so no
					' earlier state of the form stays.
					If Not (FrmRegular Is Nothing) Then
						FrmRegular.Dispose()
						My.Forms.FrmRegular = New FrmRegular()

					End If
				Catch ex As Exception

				End Try
				My.Forms.FrmRegular.RadPageView1.Controls.Remove(My.Forms.FrmRegular.PageFDCal)
			Catch ex As Exception

			End Try
		Else
			' Any existing copy of the page is removed first so the Add below never leaves it in
			' twice.
			For Each RCtrl In My.Forms.FrmRegular.RadPageView1.Controls
				If RCtrl.Name = "PageFDCal" Then
					Try
						My.Forms.FrmRegular.RadPageView1.Controls.Remove(My.Forms.FrmRegular.PageFDCal)
					Catch ex As Exception

					End Try

				End If
			Next
			Try
				My.Forms.FrmRegular.RadPageView1.Controls.Add(My.Forms.FrmRegular.PageFDCal)
				' The page is moved to index 6 in the page order.
				My.Forms.FrmRegular.RadPageView1.Pages.ChangeIndex(My.Forms.FrmRegular.PageFDCal, 6)
			Catch ex As Exception

			End Try
		End If

	End Sub

	''' <summary>
	''' Accepts a server certificate only when TLS validation reported no policy errors.
	''' </summary>
	Public Function CertificateValidationCallBack(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
		Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None

	End Function

	''' <summary>
	''' Holds the background service-pack thread. It is created unstarted, and Timer4 replaces it
	''' with a new thread each time the previous one is no longer running.
	''' </summary>
	Private _threadServicePack As New Threading.Thread(AddressOf UpdateThroughServicePack)
	Dim SelectedTextBox As String = "messagedisplay"
	''' <summary>
	''' Starts a service-pack update in the background on each tick, but only for single-user mode
	''' with auto-update on, and never while an earlier update thread is still alive.
	''' </summary>
	Private Sub Timer4_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer4.Tick
		If iUserClient = 1 Then
			If My.Settings.AutoUpdateServicePack Then
				If Not _threadServicePack.IsAlive Then
					_threadServicePack.Abort()
					_threadServicePack = New Threading.Thread(AddressOf UpdateThroughServicePack)
					_threadServicePack.Start()
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' KeyUp fires after the text changes, so each search uses the text including this key.
	''' </summary>
	Private Sub TxtSearch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TxtSearch.KeyUp
		Call RadButton1_Click(sender, e)
	End Sub

	''' <summary>
	''' Alternates the banner colour between white and yellow; the first tick changes the interval
	''' from Load's 1000 ms to 900 ms.
	''' </summary>
	Private Sub Timer_Tick(ByVal sender As Object,
					ByVal e As EventArgs)
		myTimer.Interval = 900
		If Me.DemoLabel.ForeColor <> Color.White Then
			Me.DemoLabel.ForeColor = Color.White
		Else
			Me.DemoLabel.ForeColor = Color.Yellow
		End If
		Application.DoEvents()
	End Sub

End Class
