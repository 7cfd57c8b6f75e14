' Handles the main MDI window's menu behaviour: hover colouring of the menu bar, opening child
' forms for tax deposit editing, return filing and import, and a database clean that is preceded
' by a zipped backup. Top-level headings turn black on mouse enter and FloralWhite on leave, while
' dropdown entries recolour their mapped heading through two shared helpers, so that heading stays
' highlighted while the pointer is on those entries. Child forms are attached to this window,
' raised, other forms closed through closeOtherForm, and recorded by name in SCurrentFormList. The
' clean command calls BackUp first and reaches the data layer's CleanDatabase only when BackUp
' returns a non-empty path. The financial-year combo stores its choice in user settings and in
' both the form-level and data-layer year fields, and Option Compare Text makes string comparisons
' here case-insensitive.
Option Compare Text
Imports System.IO
Imports DataAccessLayer
Partial Public Class FrmTabMaster
    Inherits Telerik.WinControls.UI.RadForm

#Region "Menu"
    ''' <summary>
    ''' Restores the File heading to the bar's normal FloralWhite text once the pointer leaves it;
    ''' the black hover colour is applied through NewToolStripMenuItem's enter handler further down.
    ''' </summary>
    Private Sub FileMenu_MouseLeave(sender As Object, e As EventArgs) Handles FileMenu.MouseLeave
        FileMenu.ForeColor = Color.FloralWhite
    End Sub

    ''' <summary>
    ''' Each heading gets an enter and leave pair: black while hovered, FloralWhite otherwise.
    ''' ChangetoolStripColor and ChangetoolStripColorOnLostFocus use the same two colours, so a
    ''' palette change must be made in both places.
    ''' </summary>
    Private Sub ToolStripMenuItem11_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.MouseEnter
        ToolStripMenuItem11.ForeColor = Color.Black
    End Sub

    Private Sub ToolStripMenuItem11_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.MouseLeave
        ToolStripMenuItem11.ForeColor = Color.FloralWhite
    End Sub

    Private Sub ToolStripMenuItem15_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.MouseEnter
        ToolStripMenuItem15.ForeColor = Color.Black
    End Sub
    Private Sub ToolStripMenuItem15_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.MouseLeave
        ToolStripMenuItem15.ForeColor = Color.FloralWhite
    End Sub


    Private Sub ToolStripMenuItem12_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.MouseEnter
        ToolStripMenuItem12.ForeColor = Color.Black
    End Sub
    Private Sub ToolStripMenuItem12_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.MouseLeave
        ToolStripMenuItem12.ForeColor = Color.FloralWhite
    End Sub

    Private Sub ToolStripMenuItem1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.MouseEnter
        ToolStripMenuItem1.ForeColor = Color.Black
    End Sub
    Private Sub ToolStripMenuItem1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.MouseLeave
        ToolStripMenuItem1.ForeColor = Color.FloralWhite
    End Sub

    Private Sub ToolStripMenuItem17_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.MouseEnter
        ToolStripMenuItem17.ForeColor = Color.Black
    End Sub
    Private Sub ToolStripMenuItem17_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.MouseLeave
        ToolStripMenuItem17.ForeColor = Color.FloralWhite
    End Sub
    Private Sub ViewMenu_MouseEnter(sender As Object, e As EventArgs) Handles ViewMenu.MouseEnter
        ViewMenu.ForeColor = Color.Black
    End Sub

    Private Sub ViewMenu_MouseLeave(sender As Object, e As EventArgs) Handles ViewMenu.MouseLeave
        ViewMenu.ForeColor = Color.FloralWhite
    End Sub

    Private Sub ToolsMenu_MouseEnter(sender As Object, e As EventArgs) Handles ToolsMenu.MouseEnter
        ToolsMenu.ForeColor = Color.Black
    End Sub

    Private Sub ToolsMenu_MouseLeave(sender As Object, e As EventArgs) Handles ToolsMenu.MouseLeave
        ToolsMenu.ForeColor = Color.FloralWhite
    End Sub

    Private Sub ExitToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.MouseEnter
        ExitToolStripMenuItem.ForeColor = Color.Black
    End Sub
    Private Sub ExitToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.MouseLeave
        ExitToolStripMenuItem.ForeColor = Color.FloralWhite
    End Sub

    ''' <summary>
    ''' Called by the dropdown-entry handlers with the heading to highlight, not the hovered entry,
    ''' so the heading turns black while the pointer is on one of its mapped entries.
    ''' </summary>
    Private Sub ChangetoolStripColor(ByVal Tls As ToolStripMenuItem)


        Tls.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Counterpart of ChangetoolStripColor, putting FloralWhite back on the given heading; called
    ''' from the MouseLeave handlers of the mapped entries.
    ''' </summary>
    Private Sub ChangetoolStripColorOnLostFocus(ByVal Tls As ToolStripMenuItem)


        Tls.ForeColor = Color.FloralWhite
    End Sub

    Private Sub TaxCalculatorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TaxCalculatorToolStripMenuItem.Click

        gettaxcalculator()

    End Sub


    ''' <summary>
    ''' Opens the shared FrmDeleteChallan form in edit mode. When IsActiveOrganizationExists returns
    ''' True the message box is shown and the method exits, so the form opens only on a False
    ''' result.
    ''' </summary>
    Private Sub EditCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditCToolStripMenuItem.Click
        If ClsDLOrganization.IsActiveOrganizationExists() = True Then
            ShowMessage("There were no organization available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' ChallanEdit is not declared in this method, so it stays True after the handler returns;
        ' the toolbar switch then shows the edit button and hides the delete button on the shared
        ' form.
        ChallanEdit = True
        If ChallanEdit = True Then
            FrmDeleteChallan.TstrEditChallan.Visible = True
            FrmDeleteChallan.ToolStripButtonDelete.Visible = False
        End If
        ' Child-form sequence: attach to this MDI window, show, raise, close the other forms by
        ' name, then record the form in SCurrentFormList; the ContainsKey check keeps a second
        ' opening from adding the same name twice.
        FrmDeleteChallan.MdiParent = Me
        FrmDeleteChallan.Show()
        FrmDeleteChallan.BringToFront()
        closeOtherForm(FrmDeleteChallan.Name)
        If (Not SCurrentFormList.ContainsKey(FrmDeleteChallan.Name)) Then SCurrentFormList.Add(FrmDeleteChallan.Name, FrmDeleteChallan)

        ' The window title is set after the child opens, naming the task now on screen.
        Me.Text = sProdName & " - Update Tax Deposit"
    End Sub

    ''' <summary>
    ''' AutoTls and ManualTls are kept as an exclusive pair: clicking either one clears the other's
    ''' check mark.
    ''' </summary>
    Private Sub ManualTls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ManualTls.Click
        AutoTls.Checked = False
    End Sub

    Private Sub AutoTls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoTls.Click
        ManualTls.Checked = False
    End Sub

    ''' <summary>
    ''' Copies the Access database, hands the copy to CreateZipDynamic and returns the archive path,
    ''' or an empty string if any step throws; CleanDatabaseToolStripMenuItem_Click treats the empty
    ''' string as failure and does not clean.
    ''' </summary>
    Private Function BackUp() As String

        Try
            ' Starts empty so the function reports failure unless the later steps succeed; the
            ' catch block resets it to empty as well.
            BackUp = ""
            Dim SourceDBPAth As String
            Dim NewDate, datestring As String
            ' Glpath is reassigned to the executable's folder on every call, so other code reading
            ' it afterwards sees this folder.
            Glpath = My.Application.Info.DirectoryPath

            SourceDBPAth = Glpath + "\ValrelixeData\Etds2012.mdb"

            Dim DestinationDBPath As String, DestinationDBFullPath As String

            ' Dir with FileAttribute.Directory returns an empty string when the folder is absent,
            ' so both backup folders are created on first use; BackUp1 is only created here and
            ' nothing is written to it.
            If Dir(Glpath & "\ValrelixeData\BackUp", FileAttribute.Directory) = "" Then
                MkDir(Glpath & "\ValrelixeData\BackUp")
            End If


            If Dir(Glpath & "\ValrelixeData\BackUp1", FileAttribute.Directory) = "" Then
                MkDir(Glpath & "\ValrelixeData\BackUp1")
            End If

            ' The current time in the machine's culture format, with slashes and colons replaced
            ' by hyphens because Windows file names cannot contain them; the same stamp names the
            ' temporary folder, the copied .mdb and the archive.
            NewDate = Date.Now.ToString
            NewDate = Replace(NewDate, "/", "-")
            NewDate = Replace(NewDate, ":", "-")
            datestring = NewDate
            ' Backup here and BackUp above differ only in case, which the Windows file system
            ' treats as the same folder.
            DestinationDBPath = Application.StartupPath & "\ValrelixeData\Backup\Etds" & datestring

            If Directory.Exists(DestinationDBPath) Then
                Directory.Delete(DestinationDBPath)
            Else
                Directory.CreateDirectory(DestinationDBPath)
            End If

            ' With a stamp S the copy lands at ...\Backup\EtdsS\EtdsS.mdb; the string is built
            ' from non-empty parts, so the length check below passes.
            DestinationDBFullPath = DestinationDBPath & "\Etds" & datestring & ".mdb"

            If Len(DestinationDBFullPath) > 0 Then
                ' Overwrite is True, so an existing file of the same name is replaced instead of
                ' raising an error.
                Call File.Copy(SourceDBPAth, DestinationDBFullPath, True)
                BackUp = DestinationDBFullPath
            End If





            ' The prefix length comes from the system directory but is applied to the startup
            ' path: with a system directory of C:\Windows\System32, IndexOf gives 2, so a startup
            ' path of D:\App yields D: and the archive folder becomes D:\eTDSData2012.
            Dim b As String
            b = System.Environment.SystemDirectory

            Dim LocationName As String
            Dim pos As String

            pos = Application.StartupPath.Substring(0, b.IndexOf("\"))



            LocationName = pos & "\eTDSData2012"

            ' Created on demand so the archive call below has an existing destination folder.
            If (Not Directory.Exists(LocationName)) Then
                Directory.CreateDirectory(LocationName)

            End If
            ' Receives the folder holding the copied .mdb, the archive folder and the stamp; the
            ' copy and its folder are removed only after this returns, so an exception here leaves
            ' them in place and BackUp returns empty.
            CreateZipDynamic(DestinationDBPath, LocationName, datestring)

            If File.Exists(DestinationDBFullPath) Then
                File.Delete(DestinationDBFullPath)
                If Directory.Exists(DestinationDBPath) Then
                    Directory.Delete(DestinationDBPath)
                End If
            End If
            ' The archive folder plus Etds and the stamp, with no extension; the caller shows this
            ' path to the user as the place to restore from.
            BackUp = LocationName + "\Etds" & datestring
        Catch ex As Exception
            BackUp = ""

        End Try
    End Function



    ''' <summary>
    ''' Asks for confirmation, backs up, then empties the database through the data layer; any
    ''' answer other than Yes exits before anything is touched.
    ''' </summary>
    Private Sub CleanDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CleanDatabaseToolStripMenuItem.Click
        Try
            If ShowMessage("Action You are performing will delete complete the database from the application" & vbCrLf & "Are you sure to proceed", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub


            ' The wait cursor covers both the archive step and the clean; every path below,
            ' including the catch block, sets the default cursor back.
            Me.Cursor = Cursors.WaitCursor
            Dim BackupPath As String
            BackupPath = BackUp()
            ' An empty path means BackUp caught an exception, so the clean is skipped with no
            ' message and only the cursor is reset.
            If Len(BackupPath) > 0 Then
                ' CleanDatabase reports success as a Boolean; on True the user is told where the
                ' archive is for restoring.
                If DataAccessLayer.General.CleanDatabase Then
                    Me.Cursor = Cursors.Default

                    ShowMessage("Data Base cleaned Sucsessfully, However If you wish to restore back up, Unzip Database from: " & vbCrLf & BackupPath, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                Else
                    Me.Cursor = Cursors.Default
                    ShowMessage("Action Not completed Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                End If
            Else
                Me.Cursor = Cursors.Default
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            getErrorMsg()
        End Try
    End Sub


    ''' <summary>
    ''' Same open-and-register sequence as the tax deposit editor, applied to the single FVU import
    ''' form.
    ''' </summary>
    Private Sub ImportFromFVUToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportFromFVUToolStripMenuItem.Click
        FrmFVUImport.MdiParent = Me
        FrmFVUImport.Show()
        FrmFVUImport.BringToFront()
        closeOtherForm(FrmFVUImport.Name)
        If (Not SCurrentFormList.ContainsKey(FrmFVUImport.Name)) Then SCurrentFormList.Add(FrmFVUImport.Name, FrmFVUImport)
    End Sub


    ''' <summary>
    ''' Lets the user pick a folder and passes it with the current user's id to ImportMultipleFile;
    ''' any exception from the dialog through to the error list goes to getErrorMsg.
    ''' </summary>
    Private Sub ImportMultipleFVUToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportMultipleFVUToolStripMenuItem.Click
        Try
            If FolderBrowserDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

            ' Checked after the dialog returns OK, so a folder that no longer exists gets an error
            ' message instead of being passed to the importer.
            If Not Directory.Exists(FolderBrowserDialog1.SelectedPath) Then
                ShowMessage("Selected Directory Doesnot Exists", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            Dim clsDlImportOr As New DataAccessLayer.ClsDLImportFvu
            clsDlImportOr.ImportMultipleFile(FolderBrowserDialog1.SelectedPath, My.Settings.gCurrentUserID)

            ShowMessage("File import process Completed", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
            ' Logged only after ImportMultipleFile returns without throwing; the error list form
            ' is then shown non-modally and loaded with the Old_application key.
            DataAccessLayer.clsloggerDAL.Clslogger.LogInfo("---------------------------Import Mechanism completed------------------------------------")

            frmImportExcelErrorList.Show()
            frmImportExcelErrorList.ShowRichTextBox("Old_application")

        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Presets the shared import_Dialog for this import: file type index 2, type combo locked so it
    ''' cannot be changed, Start enabled.
    ''' </summary>
    Private Sub IMportFromOldApplicationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IMportFromOldApplicationToolStripMenuItem.Click
        import_Dialog.CmbFileType.SelectedIndex = 2
        import_Dialog.CmbFileType.Enabled = False
        import_Dialog.BtnStart.Enabled = True
        ' A True CloseIMportDialog suppresses the dialog for a single click only, because the flag
        ' is cleared straight after.
        If CloseIMportDialog = False Then
            import_Dialog.ShowDialog()
        End If
        CloseIMportDialog = False
        If import_Dialog.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub


    End Sub

    Private Sub ShortKeysDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShortKeysDetailsToolStripMenuItem.Click
        ShortcutKeys.ShowDialog()
        ShortcutKeys.BringToFront()
    End Sub


    Private Sub FeedBackToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FeedBackToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Uses the same IsActiveOrganizationExists check as the tax deposit editor and exits on True;
    ''' otherwise frmFillingOption opens as an MDI child without closeOtherForm or SCurrentFormList
    ''' registration.
    ''' </summary>
    Private Sub RevisedReturnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RevisedReturnToolStripMenuItem.Click
        If ClsDLOrganization.IsActiveOrganizationExists() = True Then
            ShowMessage("There were no organization available for filing", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        frmFillingOption.MdiParent = Me
        frmFillingOption.Show()
    End Sub

    ''' <summary>
    ''' Enter and leave pair for the import heading, which the three import entries further down
    ''' also recolour.
    ''' </summary>
    Private Sub ImportManagementToolStripMenuItem1_MouseEnter(sender As Object, e As EventArgs) Handles ImportManagementToolStripMenuItem1.MouseEnter
        ImportManagementToolStripMenuItem1.ForeColor = Color.Black
    End Sub

    Private Sub ImportManagementToolStripMenuItem1_MouseLeave(sender As Object, e As EventArgs) Handles ImportManagementToolStripMenuItem1.MouseLeave
        ImportManagementToolStripMenuItem1.ForeColor = Color.FloralWhite
    End Sub
#End Region

#Region "Change forecolor"

    ''' <summary>
    ''' Hovering New recolours FileMenu rather than the entry itself.
    ''' </summary>
    Private Sub NewToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.MouseEnter
        ChangetoolStripColor(FileMenu)
    End Sub

    Private Sub NewToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(FileMenu)
    End Sub

    Private Sub ToolStripMenuItem14_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.MouseEnter
        ChangetoolStripColor(ToolStripMenuItem11)
    End Sub

    Private Sub ToolStripMenuItem14_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.MouseLeave
        ChangetoolStripColorOnLostFocus(ToolStripMenuItem11)
    End Sub
    ''' <summary>
    ''' One handler serves both entries named in Handles; an entry that should also keep
    ''' ToolStripMenuItem15 highlighted has to be added to both this and the leave handler's Handles
    ''' clause.
    ''' </summary>
    Private Sub ToolStripMenuItem16_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.MouseEnter, TransactionNewToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ToolStripMenuItem15)
    End Sub

    Private Sub ToolStripMenuItem16_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.MouseLeave, TransactionNewToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ToolStripMenuItem15)
    End Sub

    ''' <summary>
    ''' ToolStripMenuItem13, DeleteTaxDeposit, Edit, EnterEducationCess and EditC all recolour
    ''' ToolStripMenuItem12, each through its own enter and leave pair.
    ''' </summary>
    Private Sub ToolStripMenuItem13_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.MouseEnter
        ChangetoolStripColor(ToolStripMenuItem12)
    End Sub

    Private Sub ToolStripMenuItem13_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.MouseLeave
        ChangetoolStripColorOnLostFocus(ToolStripMenuItem12)
    End Sub

    Private Sub DeleteTaxDepositToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles DeleteTaxDepositToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ToolStripMenuItem12)
    End Sub

    Private Sub DeleteTaxDepositToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles DeleteTaxDepositToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ToolStripMenuItem12)
    End Sub

    Private Sub EditToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles EditToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ToolStripMenuItem12)
    End Sub

    Private Sub EditToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles EditToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ToolStripMenuItem12)
    End Sub

    Private Sub EnterEducationCessToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles EnterEducationCessToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ToolStripMenuItem12)
    End Sub

    Private Sub EnterEducationCessToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles EnterEducationCessToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ToolStripMenuItem12)
    End Sub

    Private Sub EditCToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles EditCToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ToolStripMenuItem12)
    End Sub

    Private Sub EditCToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles EditCToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ToolStripMenuItem12)
    End Sub

    ''' <summary>
    ''' The three import entries each recolour ImportManagementToolStripMenuItem1.
    ''' </summary>
    Private Sub ImportFromFVUToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles ImportFromFVUToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ImportManagementToolStripMenuItem1)
    End Sub

    Private Sub ImportFromFVUToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles ImportFromFVUToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ImportManagementToolStripMenuItem1)
    End Sub

    Private Sub ImportMultipleFVUToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles ImportMultipleFVUToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ImportManagementToolStripMenuItem1)
    End Sub

    Private Sub ImportMultipleFVUToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles ImportMultipleFVUToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ImportManagementToolStripMenuItem1)
    End Sub

    Private Sub IMportFromOldApplicationToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles IMportFromOldApplicationToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ImportManagementToolStripMenuItem1)
    End Sub

    Private Sub IMportFromOldApplicationToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles IMportFromOldApplicationToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ImportManagementToolStripMenuItem1)
    End Sub

    ''' <summary>
    ''' Filing, revised return and the Auto and Manual options share this handler and keep
    ''' ToolStripMenuItem1 highlighted.
    ''' </summary>
    Private Sub ToolStripMenuItem2_MouseEnter(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.MouseEnter, RevisedReturnToolStripMenuItem.MouseEnter, FilingToolStripMenuItem.MouseEnter, AutoTls.MouseEnter, ManualTls.MouseEnter
        ChangetoolStripColor(ToolStripMenuItem1)
    End Sub

    Private Sub ToolStripMenuItem2_MouseLeave(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.MouseLeave, RevisedReturnToolStripMenuItem.MouseLeave, FilingToolStripMenuItem.MouseLeave, AutoTls.MouseLeave, ManualTls.MouseLeave
        ChangetoolStripColorOnLostFocus(ToolStripMenuItem1)
    End Sub

    ''' <summary>
    ''' The report entries share one enter and one leave handler that recolour ToolStripMenuItem17.
    ''' </summary>
    Private Sub QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem.MouseEnter, FormsQuarterlyReturnsToolStripMenuItem.MouseEnter, ChallanToolStripMenuItem.MouseEnter, SummaryOfTDSUnderSection192ToolStripMenuItem.MouseEnter, SummaryOfPymentsTDSToolStripMenuItem.MouseEnter, ListOfDeducteeToolStripMenuItem.MouseEnter, ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem.MouseEnter, LetterToPayeesForIntimatingPANToolStripMenuItem.MouseEnter, BlankFormsToolStripMenuItem.MouseEnter, DetailsOfTransactionsToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ToolStripMenuItem17)
    End Sub

    Private Sub QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem.MouseLeave, FormsQuarterlyReturnsToolStripMenuItem.MouseLeave, ChallanToolStripMenuItem.MouseLeave, SummaryOfTDSUnderSection192ToolStripMenuItem.MouseLeave, SummaryOfPymentsTDSToolStripMenuItem.MouseLeave, ListOfDeducteeToolStripMenuItem.MouseLeave, ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem.MouseLeave, LetterToPayeesForIntimatingPANToolStripMenuItem.MouseLeave, BlankFormsToolStripMenuItem.MouseLeave, DetailsOfTransactionsToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ToolStripMenuItem17)
    End Sub

    ''' <summary>
    ''' Backup, update, theme, import, user, log, the four colour entries and Clean Database all
    ''' recolour ViewMenu.
    ''' </summary>
    Private Sub BackupRestoreToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles BackupRestoreToolStripMenuItem.MouseEnter, LiveupdateToolStripMenuItem.MouseEnter, ChageThemeToolStripMenuItem.MouseEnter, ImportManagementToolStripMenuItem.MouseEnter, UserManagementToolStripMenuItem.MouseEnter, CreatLogToolStripMenuItem.MouseEnter, LightYellowToolStripMenuItem.MouseEnter, OceanBlueToolStripMenuItem.MouseEnter, SoftPinkToolStripMenuItem.MouseEnter, HoneyDewToolStripMenuItem.MouseEnter, CleanDatabaseToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ViewMenu)
    End Sub

    Private Sub BackupRestoreToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles BackupRestoreToolStripMenuItem.MouseLeave, LiveupdateToolStripMenuItem.MouseLeave, ChageThemeToolStripMenuItem.MouseLeave, ImportManagementToolStripMenuItem.MouseLeave, UserManagementToolStripMenuItem.MouseLeave, CreatLogToolStripMenuItem.MouseLeave, LightYellowToolStripMenuItem.MouseLeave, OceanBlueToolStripMenuItem.MouseLeave, SoftPinkToolStripMenuItem.MouseLeave, HoneyDewToolStripMenuItem.MouseLeave, CleanDatabaseToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ViewMenu)
    End Sub

    ''' <summary>
    ''' The reference, status and web entries, together with the tax calculator, shortcut list and
    ''' feedback, all recolour ToolsMenu.
    ''' </summary>
    Private Sub TaxCalculatorToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles TDSRatesToolStripMenuItem.MouseEnter, BSRCodeToolStripMenuItem.MouseEnter, PANInfoToolStripMenuItem.MouseEnter, TANInfToolStripMenuItem.MouseEnter, AboutUsToolStripMenuItem.MouseEnter, ValrelixWebsiteToolStripMenuItem.MouseEnter, BooksToolStripMenuItem.MouseEnter, KnowYourPANToolStripMenuItem.MouseEnter, PanStatusToolStripMenuItem.MouseEnter, KnowYourTANToolStripMenuItem.MouseEnter, TANStatusToolStripMenuItem.MouseEnter, ChallanStatusToolStripMenuItem.MouseEnter, OnlineChallanToolStripMenuItem.MouseEnter, TaxCalculatorToolStripMenuItem.MouseEnter, ShortKeysDetailsToolStripMenuItem.MouseEnter, FeedBackToolStripMenuItem.MouseEnter
        ChangetoolStripColor(ToolsMenu)
    End Sub

    Private Sub TaxCalculatorToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles TDSRatesToolStripMenuItem.MouseLeave, BSRCodeToolStripMenuItem.MouseLeave, PANInfoToolStripMenuItem.MouseLeave, TANInfToolStripMenuItem.MouseLeave, AboutUsToolStripMenuItem.MouseLeave, ValrelixWebsiteToolStripMenuItem.MouseLeave, BooksToolStripMenuItem.MouseLeave, KnowYourPANToolStripMenuItem.MouseLeave, PanStatusToolStripMenuItem.MouseLeave, KnowYourTANToolStripMenuItem.MouseLeave, TANStatusToolStripMenuItem.MouseLeave, ChallanStatusToolStripMenuItem.MouseLeave, OnlineChallanToolStripMenuItem.MouseLeave, TaxCalculatorToolStripMenuItem.MouseLeave, ShortKeysDetailsToolStripMenuItem.MouseLeave, FeedBackToolStripMenuItem.MouseLeave
        ChangetoolStripColorOnLostFocus(ToolsMenu)
    End Sub

#End Region

    ''' <summary>
    ''' Persists the chosen index and takes the text's first four characters as the year, so each
    ''' entry's text must begin with four digits for CInt to succeed.
    ''' </summary>
    Private Sub CmbFinYear_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbFinYear.SelectedIndexChanged
        My.Settings.GFiancialYear = CmbFinYear.SelectedIndex
        My.Settings.Save()
        gCurrentFinyear = CInt(CmbFinYear.Text.Substring(0, 4))
        ' Copied into the data layer's own shared field so both layers hold the same year.
        ClsDLDataManager.gCurrentFinyear = gCurrentFinyear
    End Sub

    ''' <summary>
    ''' Despite its name this runs on SelectedValueChanged, hiding the combo after any value change,
    ''' including one made from code.
    ''' </summary>
    Private Sub CmbFinYear_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CmbFinYear.SelectedValueChanged
        CmbFinYear.Visible = False
    End Sub


    Private Sub PANInfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PANInfoToolStripMenuItem.Click

    End Sub

    Private Sub TANInfToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TANInfToolStripMenuItem.Click

    End Sub

    Private Sub AboutUsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutUsToolStripMenuItem.Click

    End Sub
End Class
