' Restores the application's SQL Server database from a .bak file the user picks, and lays out the
' form's backup, restore and repair options. RestoreBackUpSqlDB drives the restore: it confirms
' when other users are logged in, calls the data layer's close_connect, saves two tables as XML,
' copies the chosen file to C:\Temp and checks the version of the database still attached. It then
' calls CreateRestoreProcedure to run RESTORE through master. After that it writes back user data
' read beforehand from an Access file, runs upgrade steps on local installs, and finishes with
' schema, index and working-user steps. The three CheckedChanged handlers share the labels, button
' text and page states, and each sets them for whichever option is checked now.
Option Compare Text

Imports System.IO

Partial Public Class frmBackupRestore
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The outer Try only logs an unexpected exception's message and stack trace; the user sees no
    ''' message. The method can stop early on a "No" answer, a cancelled dialog, an unreadable
    ''' version or a version below CurrentBaseVersion.
    ''' </summary>
    Public Sub RestoreBackUpSqlDB()
        Try
            lblProcessing.Text = ""
            Application.DoEvents()
            ' The confirmation's default button is the second one (No), so pressing Enter cancels
            ' the restore rather than overwriting a database others are using.
            Dim IsOtherUserLogin As Boolean = IsOtherLogin(strUser)
            If IsOtherUserLogin = True Then
                Dim dsrt As DialogResult = ShowMessage("It seems other users are conneted with database." & vbNewLine & "You still want to restore your data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing)
                If dsrt = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            Clslogger.LogInfo("Restore start")

            ' iUserClient = 1 makes the application folder the base path; any other value uses a
            ' share on Log_Server. For example, Log_Server "SRV" gives a backup folder of
            ' \\SRV\ValrelixeData\BackUp.
            If iUserClient = 1 Then
                Glpath = My.Application.Info.DirectoryPath
            Else
                Glpath = "\\" & Log_Server
            End If
            Clslogger.LogInfo(Glpath)

            DataAccessLayer.ClsDLDataManager.close_connect(True)
            Dim blnNewerVersion As Object
            Dim obj As New Scripting.FileSystemObjectClass()
            Dim sFilePath = Glpath & "\ValrelixeData\BackUp"

            ' A failure to create the folder is ignored; the dialog still opens with this folder
            ' as its initial directory.
            If Not Directory.Exists(sFilePath) Then
                Try
                    Directory.CreateDirectory(sFilePath)
                Catch ex As Exception

                End Try
            End If
            Clslogger.LogInfo("File Path Before choosing File: " & sFilePath)

            With OFDialog
                .DefaultExt = ".bak"
                .Filter = "Bak files (*.bak)|*.bak"
                .Multiselect = False
                .InitialDirectory = sFilePath
            End With

            ' The export runs when GetVersion() is not below the saved GsCurrentVersion. For
            ' example, 5 against 5 exports, while 5 against 6 skips it. WriteXml uses fixed file
            ' names, so each restore replaces the earlier XML copies. The export happens before
            ' the dialog, so it still happens when the user cancels.
            If (Not CInt(GetVersion()) < My.Settings.GsCurrentVersion) Then
                Dim dt1 As New DataTable
                dt1 = DataAccessLayer.ClsDLDataManager.ReturnDT("SELECT * FROM etdsLiveUpdate")
                dt1.TableName = "etdsLiveUpdate"
                dt1.WriteXml(sFilePath & "\etdsLiveUpdate.XML")
                Dim bdt As New DataTable
                bdt = DataAccessLayer.ClsDLDataManager.ReturnDT("SELECT * FROM BaseVersion")
                bdt.TableName = "BaseVersion"
                bdt.WriteXml(sFilePath & "\BaseVersion.XML")

            End If
            ' On Cancel the path is cleared and the method leaves before any label change or
            ' database work.
            If (OFDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel) Then
                sFilePath = ""
                Exit Sub
            Else
                sFilePath = OFDialog.FileName
                ' The chosen file is copied under its own name to C:\Temp, replacing any earlier
                ' copy, and the restore reads that copy from then on. The copy is deleted again
                ' after a successful restore. If the folder cannot be created, File.Copy throws
                ' and the outer Catch ends the method.
                If Not System.IO.Directory.Exists("C:\Temp") Then
                    System.IO.Directory.CreateDirectory("C:\Temp")
                End If
                If System.IO.Directory.Exists("C:\Temp") Then
                    System.IO.File.Copy(sFilePath, "C:\Temp\" & OFDialog.SafeFileNames(0), True)
                    sFilePath = "C:\Temp\" & OFDialog.SafeFileNames(0)

                End If
                Clslogger.LogInfo("File Path After choosing File: " & sFilePath)
            End If
            If sFilePath = "" Then
                Exit Sub
            End If

            lblProcessing.Font = New Font("Verdana", 9, FontStyle.Bold)
            lblProcessing.Text = " " & "Restoring Backup ."
            Application.DoEvents()

            Dim strExtn As String = ""
            ' GetExtensionName returns the extension without its dot; the value is only written to
            ' the log.
            strExtn = obj.GetExtensionName(sFilePath)
            Clslogger.LogInfo("File Extension is: " & strExtn)

            ' The check is made on the temp copy. If it is False, the version checks below still
            ' run, but the restore block is skipped and no message is shown.
            Dim MDBExists As Boolean = obj.FileExists(sFilePath)

            Dim strVersionDetl As String = ""
            Dim strVersion As String = ""
            strVersionDetl = "select BaseVersion from [BaseVersion]"
            Try
                ' The version is read from the database that is attached now, before the restore
                ' replaces it. On a local install an empty BaseVersion table gets a seed row and
                ' is read again. Any exception is logged and the restore stops with a message.
                While (True)
                    strVersion = DataAccessLayer.ClsDLDataManager.GetScalarValue(strVersionDetl)
                    If strVersion = "" Then
                        If iUserClient = 1 Then
                            If strVersion = "" Then
                                DataAccessLayer.ClsDLDataManager.executequery("INSERT INTO BaseVersion(BaseVersion,[Desc],CurVer) VALUES('" & CurrentBaseVersion & "', 'As on 18 Feb, 2026', '" & CurrentBaseVersion & "')", True)
                                Continue While
                            End If
                            If Convert.ToDouble(strVersion) < CurrentBaseVersion Then
                                strVersion = CurrentBaseVersion
                                DataAccessLayer.ClsDLDataManager.executequery("UPDATE BaseVersion SET BaseVersion='" & CurrentBaseVersion & "', [Desc]='As on 18 Feb, 2025', CurVer='" & CurrentBaseVersion & "'", True)
                            End If
                        End If
                    End If
                    Exit While
                End While
            Catch ex As Exception
                Clslogger.LogInfo(ex.Message)
            End Try
            If strVersion = "" Then
                ShowMessage("Unable to read the database version.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Both strings are converted with CInt. For example, a stored version of 20 against
            ' CurrentBaseVersion 21 shows the message and stops before the database is touched.
            If CInt(strVersion) < CurrentBaseVersion Then
                ShowMessage("Please Select the current year/Previous year backup only", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                lblProcessing.Text = "Please Select the 2021 onwards backup only ."
                Application.DoEvents()
                Exit Sub
            End If

            strVersionDetl = ""
            ' Reads the highest LiveUpdateNo from the database still attached, before the restore.
            ' On a local install an empty table gets a seed row and is read again. A value below
            ' 1000 (999, say) empties the revised tables, while 1000 or more leaves them. Any
            ' exception, including CInt on an empty value on a non-local install, ends the loop
            ' with no cleanup.
            While (True)
                strVersionDetl = "select max(LiveUpdateNo) from etdsLiveUpdate"
                Try
                    Dim sVersion As String = DataAccessLayer.ClsDLDataManager.GetScalarValue(strVersionDetl)
                    If (sVersion = "") Then
                        If iUserClient = 1 Then
                            If sVersion = "" Then
                                DataAccessLayer.ClsDLDataManager.executequery("INSERT INTO [etdsLiveUpdate] values('" & CurrentBaseVersion & "', 'As on Feb 18, 2026', '18/02/2026')", True)
                                Continue While
                            End If
                        End If
                    End If
                    If (CInt(sVersion) < 1000) Then
                        CleanRevisedDB("")
                    End If
                    Exit While
                Catch ex As Exception
                    Exit While
                End Try
            End While

            Clslogger.LogInfo("Function File exists returns value: " & MDBExists)

            If MDBExists Then
                Dim ds As DataSet

                ' The three named tables are read from the Access file under the startup path
                ' before the restore runs. Their DataSet goes to Restore_UserInfo, and that result
                ' is executed as one transaction against the temp Access file in Glpath.
                ds = DataAccessLayer.General.Get_UserInfo_Bf_Restore(Application.StartupPath & "\ValrelixeData\Etds2012.mdb", "BaseVersion,etdsLiveUpdate,UserRegistrationInfo")
                If (CreateRestoreProcedure(sFilePath)) Then
                    ' A False result from the transaction gives the "restored but some issue"
                    ' message and skips the upgrade, index and cleanup steps.
                    If DataAccessLayer.General.execute_transaction(DataAccessLayer.General.Restore_UserInfo(ds), Glpath & "\ValrelixeData\Etds2012_temp.mdb") = True Then
                        Dim blnUpgradeFailed As Boolean = False
                        Try
                            ' Post-restore upgrades run on local installs only. Any exception here
                            ' is logged and reported at the end; the schema, index and user steps
                            ' below still run.
                            If iUserClient = 1 Then
                                UpdateDatabaseForPrimaryKey()
                                ' The two script files run only when the scalar from
                                ' GetLastQuery() trims to an empty string.
                                Dim strstring As String = DataAccessLayer.ClsDLDataManager.GetScalarValue(GetLastQuery())
                                If (strstring.Trim() = "") Then
                                    DataAccessLayer.ClsDLDataManager.executequery(getScriptText("TextFile1.txt"), False)
                                    DataAccessLayer.ClsDLDataManager.executequery(getScriptText("TextFileScript.txt"), False)
                                End If
                                OldDatabaseRemove()
                                If (CInt(GetVersion()) > My.Settings.GsCurrentVersion) Then
                                    blnNewerVersion = True
                                End If
                                ' A backup is taken right after the upgrade only when the program
                                ' version is newer than the saved setting and GsUpdateBackup is
                                ' on.
                                If (CInt(GetVersion()) > My.Settings.GsCurrentVersion And My.Settings.GsUpdateBackup = True) Then
                                    FrmMDI.BackupSqlDB("")
                                End If
                                ' The saved setting is brought in line with GetVersion() and
                                ' persisted, so the export check at the start of the next restore
                                ' compares against this value.
                                If Not CInt(GetVersion()) = My.Settings.GsCurrentVersion Then
                                    My.Settings.GsCurrentVersion = CInt(GetVersion())
                                    My.Settings.Save()

                                End If
                                insertrate()
                                AlterTablesAfter2026()
                            End If

                        Catch ex As Exception
                            Clslogger.LogInfo(ex.Message)
                            blnUpgradeFailed = True
                        End Try

                        ' These steps run on every install type, and also after a failed upgrade
                        ' block, because blnUpgradeFailed is only checked further down.
                        UpdateDatabaseSQL()


                        CreateIndexOnTables()
                        SetWorkingUser()
                        UserWorking()

                        Try
                            ' Both deletes share one Try, so if the first throws, the temp Access
                            ' file is left in place; neither failure is reported.
                            File.Delete(sFilePath)
                            File.Delete(Glpath & "\ValrelixeData\Etds2012_temp.mdb")
                        Catch ex As Exception

                        End Try


                        ' A failed upgrade block still counts as a restore, but the label is
                        ' cleared and the softer warning is shown instead of the success message.
                        If blnUpgradeFailed Then
                            lblProcessing.Text = ""
                            ShowMessage("Database restored but some issue in database.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Sub
                        End If
                        lblProcessing.Text = " " & "Restoring Backup done."
                        Application.DoEvents()
                        ShowMessage("You have Successfully restore your data.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    Else
                        lblProcessing.Text = ""
                        ShowMessage("Database restored but some issue in database.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                Else
                    lblProcessing.Text = ""
                    ShowMessage("Error in restoring database. ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the RESTORE batch ran without an exception; errors are shown to the
    ''' user. CommandTimeout is 0, so the restore is not cut off by a time limit.
    ''' </summary>
    Public Function CreateRestoreProcedure(ByVal backfilepath As String) As Boolean
        Dim strRestoreProcedure As String = ""
        Try
            ' The live-update program is stopped before the restore and started again only after
            ' RESTORE succeeds; the early Return False skips the restart.
            KillLiveUpdateExe()
            Dim conString As String = ""
            conString = DataAccessLayer.ClsDLDataManager.filepath
            ' The restore must run from master, so the catalog is swapped by plain text
            ' replacement. String.Replace matches exactly, so a connection string without that
            ' literal text keeps its original catalog.
            conString = conString.Replace("Initial Catalog=etds2021;", "Initial Catalog=master;")
            Dim objcm As OleDb.OleDbCommand
            Dim objConnection As New OleDb.OleDbConnection
            objConnection = New OleDb.OleDbConnection(conString)
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If

            ' The path sits inside RESTORE's DISK literal, which sits inside the EXEC string, so
            ' each quote is doubled twice. For example, C:\Temp\a'b.bak becomes a''''b in this
            ' batch, a''b inside EXEC, and a'b in the DISK literal.
            Dim safeBackFilePath As String = Replace(backfilepath, "'", "''''")
            ' The batch puts the database in single-user mode, rolling back open transactions, and
            ' builds the data and log file paths from the instance's default data path. It
            ' restores backup set 1 with REPLACE, moves the logical files etds2021 and
            ' etds2021_log to those paths, and then sets multi-user again.
            strRestoreProcedure = "EXEC('USE [master]; ALTER DATABASE [eTDS2021] SET SINGLE_USER WITH ROLLBACK IMMEDIATE; DECLARE @SqlMdfPath as varchar(Max)='''';  DECLARE @SqlLogPath as varchar(Max)='''';  SET @SqlMdfPath = Convert(varchar(max), (SELECT SERVERPROPERTY(''InstanceDefaultDataPath''))) + ''etds2021.mdf''; SET @SqlLogPath = Convert(varchar(max), (SELECT SERVERPROPERTY(''InstanceDefaultDataPath''))) + ''etds2021_log.ldf''; RESTORE DATABASE [eTDS2021] FROM  DISK = ''" & safeBackFilePath & "'' WITH  FILE = 1,  MOVE N''etds2021'' TO @SqlMdfPath, MOVE N''etds2021_log'' TO @SqlLogPath, NOUNLOAD,  STATS = 5, REPLACE; USE [master]; ALTER DATABASE [eTDS2021] SET MULTI_USER WITH ROLLBACK IMMEDIATE;')"

            objcm = New OleDb.OleDbCommand(strRestoreProcedure, objConnection)
            objcm.CommandTimeout = 0

            Try
                objcm.ExecuteNonQuery()
            Catch ex As Exception
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            Finally
                objcm.Dispose()
                objConnection.Dispose()
            End Try

            ' A failure to start the helper program is ignored and does not change the True
            ' result.
            Try
                Dim dirpath As String = My.Application.Info.DirectoryPath
                Dim wordApp As New Process()
                wordApp.StartInfo.FileName = dirpath & "\eTdsLiveUpdatePop.exe"
                wordApp.StartInfo.Arguments = "Server"
                wordApp.Start()
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Runs whenever optBackUp's checked state changes. Page 1 is enabled only for backup and page
    ''' 2 only for restore, and disabled pages get white text. ChkDrop is cleared and hidden for
    ''' restore and repair and shown only for backup.
    ''' </summary>
    Private Sub optBackUp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBackUp.CheckedChanged
        If optRestore.Checked = True Then
            Label1.Text = "Restore the Data 2020 Onwards"
            lblPath.Text = ""
            Label1.Refresh()
            lblGuidance.Text = "To restore the data press Restore Backup button. And select the backup file from the open dialog box." & vbNewLine & vbNewLine & "Restoring will overwrite your current database"
            tlsBackup.Text = "Restore Backup"
            RadPageView1.Pages(1).Enabled = False
            RadPageView1.Pages(1).ForeColor = Color.White
            RadPageView1.Pages(2).Enabled = True
            RadPageView1.Pages(2).ForeColor = Color.Black
            lblProcessing.Text = ""
            Application.DoEvents()
            ChkDrop.Checked = False
            ChkDrop.Visible = False
        End If

        If optRepair.Checked = True Then
            Label1.Text = "To ensure optimal performance repair your database on regular basis."
            lblPath.Text = ""
            Label1.Refresh()
            lblGuidance.Text = ""
            tlsBackup.Text = "Start Repair"
            RadPageView1.Pages(1).Enabled = False
            RadPageView1.Pages(1).ForeColor = Color.White
            RadPageView1.Pages(2).Enabled = False
            RadPageView1.Pages(2).ForeColor = Color.White
            ChkDrop.Checked = False
            ChkDrop.Visible = False
        End If
        If optBackUp.Checked = True Then
            ChkDrop.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Sets up the same labels, button text and page states as the other handlers, here for the
    ''' backup or repair option, whichever is checked when optRestore changes.
    ''' </summary>
    Private Sub optRestore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRestore.CheckedChanged
        If optBackUp.Checked = True Then
            lblPath.Text = ""
            Label1.Text = "Backup should be taken on regular basis to Safe guard your data"
            lblGuidance.Text = "To take Backup press Start Backup button."
            Label1.Refresh()
            tlsBackup.Text = "Start Backup"
            RadPageView1.Pages(1).Enabled = True
            RadPageView1.Pages(1).ForeColor = Color.Black
            RadPageView1.Pages(2).Enabled = False
            RadPageView1.Pages(2).ForeColor = Color.White
            lblProcessing.Text = ""
            Application.DoEvents()
        End If
        If optRepair.Checked = True Then
            Label1.Text = "To ensure optimal performance repair your database on regular basis."
            Label1.Refresh()
            lblPath.Text = ""
            lblGuidance.Text = ""
            lblProcessing.Text = ""
            tlsBackup.Text = "Start Repair"

            RadPageView1.Pages(1).Enabled = False
            RadPageView1.Pages(1).ForeColor = Color.White
            RadPageView1.Pages(2).Enabled = False
            RadPageView1.Pages(2).ForeColor = Color.White
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Handles the backup and restore layouts when optRepair's state changes. The restore text here
    ''' omits the overwrite warning that optBackUp_CheckedChanged adds.
    ''' </summary>
    Private Sub optRepair_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRepair.CheckedChanged
        If optBackUp.Checked = True Then
            Label1.Text = "Backup should be taken on regular basis to Safe guard your data"
            lblGuidance.Text = "To take Backup press Start Backup button."
            Label1.Refresh()
            lblPath.Text = ""
            tlsBackup.Text = "Start Backup"
            RadPageView1.Pages(1).Enabled = True
            RadPageView1.Pages(1).ForeColor = Color.Black
            RadPageView1.Pages(2).Enabled = False
            RadPageView1.Pages(2).ForeColor = Color.White
        End If
        If optRestore.Checked = True Then
            Label1.Text = ""
            lblPath.Text = ""
            Label1.Refresh()
            lblGuidance.Text = "To restore the data press Restore Backup button. And select the backup file from the open dialog box."
            tlsBackup.Text = "Restore Backup"
            RadPageView1.Pages(1).Enabled = False
            RadPageView1.Pages(1).ForeColor = Color.White
            RadPageView1.Pages(2).Enabled = True
            RadPageView1.Pages(2).ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' The default button is No. Close is followed by an explicit Dispose only after the user
    ''' confirms.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dsrt As DialogResult = ShowMessage("Do you want to Close the Form?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing)
        If dsrt = Windows.Forms.DialogResult.Yes Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three options. The Enter key's character code (13) equals Keys.Enter,
    ''' so pressing Enter on any option clicks tlsBackup as if the button were pressed.
    ''' </summary>
    Private Sub optBackUp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles optBackUp.KeyPress, optRestore.KeyPress, optRepair.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            tlsBackup.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Nineteen DELETE statements, indices 0 to 18, are passed together to executeTransaction.
    ''' Besides the Revised tables, the list also empties EmployeeAllowances and GratuityAllowances.
    ''' </summary>
    Private Sub CleanRevisedDB(Optional ByVal sConnn As String = "")
        Dim cmd(18) As String
        cmd(0) = "delete from deducteetransactionsRevised"
        cmd(1) = "delete from EmployeeChapVIADetailsRevised"
        cmd(2) = "delete from HeadEntryTaxDepositRevised"
        cmd(3) = "delete from deducteeMasterRevised"
        cmd(4) = "delete from OrgAuthorisedPersonsRevised"
        cmd(5) = "delete from OrgTDSDetailRevised"
        cmd(6) = "delete from OrganizationMasterRevised"
        cmd(7) = "delete from EmployeeAllowances"
        cmd(8) = "delete from EmployeeAllowancesRevised"
        cmd(9) = "delete from EmployeesalaryDetailsRevised"
        cmd(10) = "delete from ChallanSerialRevised"
        cmd(11) = "delete from ChallanTranSerialRevised"
        cmd(12) = "delete from TDSRevisedDataFile"
        cmd(13) = "delete from EmployeeHousePropertyLenderPANRevised"
        cmd(14) = "delete from EmployeeHRAWithLandLordPANRevised"
        cmd(15) = "delete from EmployeeSuperAnnuationAdditionalRevised"
        cmd(16) = "delete from EmployeePensionDetailsRevised"
        cmd(17) = "delete from GratuityAllowances"
        cmd(18) = "delete from GratuityAllowancesRevised"
        DataAccessLayer.ClsDLDataManager.executeTransaction(cmd)
    End Sub


    ''' <summary>
    ''' Setting WS_EX_COMPOSITED on the window's extended style makes Windows paint the form and its
    ''' child controls double-buffered, bottom to top, which reduces flicker. Reading Me.Handle
    ''' creates the window handle, so this has to follow InitializeComponent.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Dim currentExStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        currentExStyle = currentExStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, currentExStyle)
        ' Add any initialization after the InitializeComponent() call.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub


    ''' <summary>
    ''' Cancelling DropDownOpening keeps the command bar's customize menu from ever opening.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

End Class
