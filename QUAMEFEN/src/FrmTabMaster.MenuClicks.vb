' Menu-click handlers for the main MDI form: each one opens a child form, a dialog, a file or a
' web page, or saves a setting. Most form-opening handlers follow one sequence: set MdiParent to
' this form, show the child and bring it forward, call closeOtherForm with the child's name, then
' register the child in the shared SCurrentFormList under that name. Many handlers first call
' ClsDLOrganization.IsActiveOrganizationExists; when it returns True they show a message and open
' nothing. The flags whetherChallan, NewTransaction and ChallanEdit are shared state set here
' before the related form is shown. Option Compare Text makes every string comparison in the file
' case-insensitive, including the ActiveMdiChild name checks.
Option Compare Text
Imports DataAccessLayer
Imports LicenseModule
Imports MergePdfs
Imports System
Imports Newtonsoft.Json
Imports QUAMEFEN.eTDS_Traces

Partial Public Class FrmTabMaster
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Enables or disables the main menus from the current user's access level, which is read from
    ''' the database for My.Settings.gCurrentUserID. Level 0 enables every listed item. Level 1
    ''' matches level 0 except that ViewMenu and the import item are disabled. Level 2 disables
    ''' everything except ToolStripMenuItem17. Any other value leaves every item as it was.
    ''' </summary>
    Private Sub Enable_disable_toolStrip()
        Dim sltschqry As String
        Dim AccessLevel As String
        sltschqry = ClsDLDataManager.ReturnQueryStr("AccessLevel", My.Settings.gCurrentUserID, "", "", "", "", False, "")
        ' The scalar comes back as a string. The If tests compare it with numbers, so VB converts
        ' it to a number before each comparison.
        AccessLevel = Convert.ToString(ClsDLDataManager.GetScalarValue(sltschqry))

        If AccessLevel = 0 Then
            FileMenu.Enabled = True
            ToolStripMenuItem11.Enabled = True
            ToolStripMenuItem15.Enabled = True
            ToolStripMenuItem12.Enabled = True
            ToolStripMenuItem1.Enabled = True
            ToolStripMenuItem17.Enabled = True
            ViewMenu.Enabled = True
            ToolsMenu.Enabled = True
            ImportManagementToolStripMenuItem1.Enabled = True
        ElseIf AccessLevel = 1 Then

            FileMenu.Enabled = True
            ToolStripMenuItem11.Enabled = True
            ToolStripMenuItem15.Enabled = True
            ToolStripMenuItem12.Enabled = True
            ToolStripMenuItem1.Enabled = True
            ToolStripMenuItem17.Enabled = True
            ViewMenu.Enabled = False
            ViewMenu.Enabled = False
            ToolsMenu.Enabled = True
            ImportManagementToolStripMenuItem1.Enabled = False
        ElseIf AccessLevel = 2 Then
            FileMenu.Enabled = False
            ToolStripMenuItem11.Enabled = False
            ToolStripMenuItem15.Enabled = False
            ToolStripMenuItem12.Enabled = False
            ToolStripMenuItem1.Enabled = False
            ToolStripMenuItem17.Enabled = True
            ViewMenu.Enabled = False
            ToolsMenu.Enabled = False
            ImportManagementToolStripMenuItem1.Enabled = False

        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Dim returnval As DialogResult
        ' Backup is only offered. The form closes on either answer, and after the backup when the
        ' user chooses Yes.
        returnval = ShowMessage("Do you wish to take Backup ?2", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        If returnval = Windows.Forms.DialogResult.Yes Then
            FrmMDI.BackupSqlDB("")
        End If
        Me.Close()


    End Sub
    Private Sub NewToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripMenuItem.Click
        ' Returns early when the active MDI child is already named "frmOrganizationInfo", so the
        ' organization form is not opened again over it. With Option Compare Text, the name match
        ' ignores case.
        If (IsNothing(ActiveMdiChild) = False) Then
            If (ActiveMdiChild.Name = "frmOrganizationInfo") Then
                Exit Sub
            End If
        End If
        FrmEditOrganization.MdiParent = Me
        FrmEditOrganization.Show()
        FrmEditOrganization.BringToFront()
        ' closeOtherForm is passed the name of the form just shown.
        closeOtherForm(FrmEditOrganization.Name)
        ' The ContainsKey guard keeps the form registered only once under its name, however many
        ' times the menu is clicked.
        If Not SCurrentFormList.ContainsKey(FrmEditOrganization.Name) Then
            SCurrentFormList.Add(FrmEditOrganization.Name, FrmEditOrganization)
        End If
        Text = sProdName & " - Organization Details"
    End Sub


    Private Sub ToolStripMenuItem14_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem14.Click
        If (IsNothing(ActiveMdiChild) = False) Then
            ' Same early exit as the organization handler, keyed on the name "FrmDeducteeMaster".
            If (ActiveMdiChild.Name = "FrmDeducteeMaster") Then
                Exit Sub
            End If
        End If
        ' When this returns True, a message appears and the deductee form is not opened. The same
        ' gate is used by most handlers below.
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else
            FrmEditDeductee.MdiParent = Me
            FrmEditDeductee.Show()
            FrmEditDeductee.BringToFront()
            closeOtherForm(FrmEditDeductee.Name)
            If Not SCurrentFormList.ContainsKey(FrmEditDeductee.Name) Then
                SCurrentFormList.Add(FrmEditDeductee.Name, FrmEditDeductee)
            End If
            Text = sProdName & " - Payee / Deductee Details"
        End If
    End Sub

    Private Sub ToolStripMenuItem16_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem16.Click
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' This handler and TransactionNewToolStripMenuItem_Click open the same
            ' FrmTransactionParameter. They differ only in NewTransaction, which is False here and
            ' True there. whetherChallan is False for both; the challan handler sets it to True.
            whetherChallan = False
            NewTransaction = False
            FrmTransactionParameter.MdiParent = Me
            FrmTransactionParameter.Show()
            FrmTransactionParameter.BringToFront()
            closeOtherForm(FrmTransactionParameter.Name)
            If Not SCurrentFormList.ContainsKey(FrmTransactionParameter.Name) Then
                SCurrentFormList.Add(FrmTransactionParameter.Name, FrmTransactionParameter)
            End If
            Text = sProdName & " - Annexure Details "
        End If

    End Sub
    Private Sub ToolStripMenuItem13_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem13.Click
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' Marks the challan path before FrmChallanParameter is shown. NewTransaction is left
            ' at whatever value it last had.
            whetherChallan = True

            FrmChallanParameter.MdiParent = Me
            FrmChallanParameter.Show()
            FrmChallanParameter.BringToFront()
            closeOtherForm(FrmChallanParameter.Name)
            If Not SCurrentFormList.ContainsKey(FrmChallanParameter.Name) Then
                SCurrentFormList.Add(FrmChallanParameter.Name, FrmChallanParameter)
            End If
            Me.Text = sProdName & " - Challan Details"
        End If
    End Sub
    Private Sub ToolStripMenuItem2_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available for filing", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else
            Frmfiling.MdiParent = Me
            ' Unlike the other handlers, this one calls BringToFront before Show and leaves the
            ' window title unchanged.
            Frmfiling.BringToFront()
            Frmfiling.Show()
            closeOtherForm(Frmfiling.Name)
            If Not SCurrentFormList.ContainsKey(Frmfiling.Name) Then
                SCurrentFormList.Add(Frmfiling.Name, Frmfiling)
            End If


        End If

    End Sub
    Private Sub DeleteTaxDepositToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteTaxDepositToolStripMenuItem.Click
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' ChallanEdit is set to False just before it is tested, so the branch always runs
            ' here. The edit button is hidden and the delete button shown, which makes
            ' FrmDeleteChallan a delete-only view when opened from this menu.
            ChallanEdit = False
            If ChallanEdit = False Then
                FrmDeleteChallan.TstrEditChallan.Visible = False
                FrmDeleteChallan.ToolStripButtonDelete.Visible = True
            End If

            FrmDeleteChallan.MdiParent = Me
            FrmDeleteChallan.Show()
            FrmDeleteChallan.BringToFront()
            closeOtherForm(FrmDeleteChallan.Name)
            If Not SCurrentFormList.ContainsKey(FrmDeleteChallan.Name) Then
                SCurrentFormList.Add(FrmDeleteChallan.Name, FrmDeleteChallan)
            End If
            Text = sProdName & " - Delete Tax Deposit"
        End If
    End Sub


    ''' <summary>
    ''' Opens user management without the organization check. It also skips the closeOtherForm call
    ''' and the SCurrentFormList registration, so other open children stay as they are.
    ''' </summary>
    Private Sub UserManagementToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UserManagementToolStripMenuItem.Click
        frmUserinfo.MdiParent = Me
        frmUserinfo.Show()
        frmUserinfo.BringToFront()

    End Sub

    Private Sub ImportManagementToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportManagementToolStripMenuItem.Click

        ' ShowDialog blocks until the import dialog closes. Its result is then read from the
        ' dialog's DialogResult property.
        import_Dialog.ShowDialog()

        If import_Dialog.DialogResult = DialogResult.Cancel Then
            Exit Sub

        End If
    End Sub

    Private Sub TransactionNewToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TransactionNewToolStripMenuItem.Click

        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' NewTransaction = True is the only difference from ToolStripMenuItem16_Click.
            NewTransaction = True
            whetherChallan = False

            FrmTransactionParameter.MdiParent = Me
            FrmTransactionParameter.Show()
            FrmTransactionParameter.BringToFront()
            closeOtherForm(FrmTransactionParameter.Name)
            If Not SCurrentFormList.ContainsKey(FrmTransactionParameter.Name) Then
                SCurrentFormList.Add(FrmTransactionParameter.Name, FrmTransactionParameter)
            End If
            Text = sProdName & " - Annexure Details "
        End If
    End Sub

    Private Sub TDSRatesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TDSRatesToolStripMenuItem.Click

        ' Refreshes the shared Gapplicationpath with the executable's folder before building the
        ' PDF path. The PDF is then opened through the shell's file association.
        Gapplicationpath = My.Application.Info.DirectoryPath

        Diagnostics.Process.Start(Gapplicationpath & "\TDSManual\Taxrates.pdf")


    End Sub

    Private Sub BSRCodeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BSRCodeToolStripMenuItem.Click
        Try
            ' The connection check comes first, so no browser launch is tried when offline. Any
            ' exception from the launch is reported through getErrorMsg and logged.
            If IsConnectionAvailable() Then
                Diagnostics.Process.Start("https://tin.nsdl.com/OLTASListOfBSR.asp")
            Else

                ShowMessage("Internet connection is required to open the list of BSR Code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub BooksToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BooksToolStripMenuItem.Click
        Try
            ' Same pattern as the BSR code handler: check the connection, launch the browser,
            ' report and log any failure.
            If IsConnectionAvailable() Then
                Diagnostics.Process.Start("https://www.publisher.example/BookShop/JournalBookshop.aspx")
            Else

                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub ValrelixWebsiteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ValrelixWebsiteToolStripMenuItem.Click
        Try
            ' Same connection-check-then-launch pattern as the two handlers above.
            If IsConnectionAvailable() Then
                Diagnostics.Process.Start("https://www.publisher.example")
            Else

                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    Private Sub BackupRestoreToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BackupRestoreToolStripMenuItem.Click
        ' Like user management, this opens without the organization check, closeOtherForm or
        ' registration.
        frmBackupRestore.MdiParent = Me
        frmBackupRestore.Show()
        frmBackupRestore.BringToFront()

    End Sub

    Private Sub FormsQuarterlyReturnsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FormsQuarterlyReturnsToolStripMenuItem.Click

        ' Opens without the organization check, but does run closeOtherForm and register the form.
        frmAnnualQuarterReturns.MdiParent = Me
        frmAnnualQuarterReturns.Show()
        frmAnnualQuarterReturns.BringToFront()
        closeOtherForm(frmAnnualQuarterReturns.Name)
        If Not SCurrentFormList.ContainsKey(frmAnnualQuarterReturns.Name) Then
            SCurrentFormList.Add(frmAnnualQuarterReturns.Name, frmAnnualQuarterReturns)
        End If

    End Sub

    Private Sub ListOfDeducteeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ListOfDeducteeToolStripMenuItem.Click

        ' Same unguarded open-and-register sequence as the quarterly returns handler.
        frmOrgEmployees.MdiParent = Me
        frmOrgEmployees.Show()
        frmOrgEmployees.BringToFront()
        closeOtherForm(frmOrgEmployees.Name)
        If Not SCurrentFormList.ContainsKey(frmOrgEmployees.Name) Then
            SCurrentFormList.Add(frmOrgEmployees.Name, frmOrgEmployees)
        End If


    End Sub

    Private Sub ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem.Click
        ' Same unguarded open-and-register sequence, for the PAN listing form.
        frmPanOrganisation.MdiParent = Me
        frmPanOrganisation.Show()
        frmPanOrganisation.BringToFront()
        closeOtherForm(frmPanOrganisation.Name)
        If Not SCurrentFormList.ContainsKey(frmPanOrganisation.Name) Then
            SCurrentFormList.Add(frmPanOrganisation.Name, frmPanOrganisation)
        End If

    End Sub

    Private Sub LetterToPayeesForIntimatingPANToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LetterToPayeesForIntimatingPANToolStripMenuItem.Click
        ' Gated like the data-entry handlers, but with a different message text.
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("Please Create an Orgsnisation first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else

            frmLetterToPayeePan.MdiParent = Me
            frmLetterToPayeePan.Show()
            frmLetterToPayeePan.BringToFront()
            closeOtherForm(frmLetterToPayeePan.Name)

            If Not SCurrentFormList.ContainsKey(frmLetterToPayeePan.Name) Then
                SCurrentFormList.Add(frmLetterToPayeePan.Name, frmLetterToPayeePan)
            End If
        End If


    End Sub

    Private Sub LiveupdateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LiveupdateToolStripMenuItem.Click

        Try
            ' The updater executable is expected in the application's startup folder. Launch
            ' errors are shown to the user with the exception text and then logged.
            Const cMyConstant As String = "eTdsLiveUpdate.exe"
            If IsConnectionAvailable() Then
                Process.Start(Application.StartupPath & "\" & cMyConstant)

            Else
                'get message stating there is not internet connection

                ShowMessage("Internet connection is required to Start Live update.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            End If
        Catch exception As Exception
            'get message of exception
            ShowMessage(exception.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Clslogger.LogInfo(exception)

        End Try

    End Sub

    Private Sub KnowYourPANToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles KnowYourPANToolStripMenuItem.Click
        ' Calls the PAN lookup helper with every argument empty, so no value is prefilled from
        ' this menu.
        GETPANINFO("", "", "", "", "")
    End Sub

    Private Sub PanStatusToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PanStatusToolStripMenuItem.Click
        ' PAN status and TAN status both call the same GETstatusinfo helper with no arguments.
        GETstatusinfo()
    End Sub

    Private Sub KnowYourTANToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles KnowYourTANToolStripMenuItem.Click
        ' TAN lookup with both arguments empty.
        gettaninfo("", "")
    End Sub

    Private Sub TANStatusToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TANStatusToolStripMenuItem.Click
        GETstatusinfo()
    End Sub
    Private Sub ChallanStatusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChallanStatusToolStripMenuItem.Click
        ' Challan status lookup, delegated with no arguments.
        Call GETChallanstatus()
    End Sub

    Private Sub ChallanToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ChallanToolStripMenuItem.Click
        ' Here registration happens before MdiParent is set and before Show, the reverse of the
        ' other handlers. The form is made borderless and sized to the parent minus 5 pixels on
        ' each axis; for example, a 1024×768 parent gives 1019×763.
        frmTaxChallanInfo.BringToFront()
        closeOtherForm(frmTaxChallanInfo.Name)
        If Not SCurrentFormList.ContainsKey(frmTaxChallanInfo.Name) Then
            SCurrentFormList.Add(frmTaxChallanInfo.Name, frmTaxChallanInfo)
        End If
        frmTaxChallanInfo.MdiParent = Me
        frmTaxChallanInfo.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frmTaxChallanInfo.Width = Me.Width - 5
        frmTaxChallanInfo.Height = Me.Height - 5
        frmTaxChallanInfo.Show()
    End Sub

    Private Sub BlankFormsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BlankFormsToolStripMenuItem.Click
        ShowMessage("Forms yet to provided by Testing Team", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub DetailsOfTransactionsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DetailsOfTransactionsToolStripMenuItem.Click
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available for filing", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else

            ' The report is pinned borderless at the top-left of the client area. Its width is the
            ' parent width minus 12, and its height is the parent height minus the menu strip
            ' height minus 68. For example, a 1024×768 parent with a 24-pixel menu gives 1012×676.
            frmEntryTaxReport.MdiParent = Me
            frmEntryTaxReport.FormBorderStyle = Windows.Forms.FormBorderStyle.None

            frmEntryTaxReport.Top = 0
            frmEntryTaxReport.Left = 0
            frmEntryTaxReport.Width = Me.Width - 12
            frmEntryTaxReport.Height = Me.Height - MenuStrip.Height - 68
            frmEntryTaxReport.BringToFront()
            frmEntryTaxReport.Show()
            closeOtherForm(frmEntryTaxReport.Name)
            If Not SCurrentFormList.ContainsKey(frmEntryTaxReport.Name) Then
                SCurrentFormList.Add(frmEntryTaxReport.Name, frmEntryTaxReport)
            End If

        End If
    End Sub

    Private Sub CreatLogToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CreatLogToolStripMenuItem.Click
        ' Delegates to ExportZipFile with no arguments.
        ExportZipFile()
    End Sub

    Private Sub LightYellowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LightYellowToolStripMenuItem.Click
        ' Only the theme name is stored; My.Settings.Save persists it across runs. Nothing in this
        ' handler applies the theme to open forms.
        My.Settings.SelectedThemeName = "Light Yellow"
        My.Settings.Save()
    End Sub

    Private Sub OceanBlueToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OceanBlueToolStripMenuItem.Click
        ' Same store-and-save as the other theme handlers.
        My.Settings.SelectedThemeName = "Ocean Blue"
        My.Settings.Save()
    End Sub

    Private Sub SoftPinkToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SoftPinkToolStripMenuItem.Click
        ' Same store-and-save as the other theme handlers.
        My.Settings.SelectedThemeName = "Soft Pink"
        My.Settings.Save()
    End Sub

    Private Sub HoneyDewToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HoneyDewToolStripMenuItem.Click
        ' Same store-and-save as the other theme handlers.
        My.Settings.SelectedThemeName = "Honey Dew"
        My.Settings.Save()
    End Sub

    Private Sub FileMenu_MouseEnter(sender As System.Object, e As System.EventArgs) Handles FileMenu.MouseEnter
        ' Sets the File menu text to black on hover. No handler in this file sets it back on mouse
        ' leave.
        FileMenu.ForeColor = Color.Black
    End Sub
End Class
