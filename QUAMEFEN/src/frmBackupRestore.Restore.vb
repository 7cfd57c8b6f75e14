' Backs up, repairs and restores the application's database from one form. tlsBackup_Click picks
' an action by the toolbar button's current caption. The three restore methods follow the same
' opening steps: confirm if other users are logged in, set Glpath, close the shared connection and
' pick a file with OFDialog. After that they differ: Restore swaps an Access .mdb file on disk,
' RestoreMdbToSqlDB restores a .bak through CreateRestoreProcedure, and RestoreMdbBackUpSqlDB
' hands an .mdb to MoveMdbToSqlDatabase. Option Compare Text makes every string comparison here
' case-insensitive, so an extension of "MDB" passes the "mdb" check.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports Telerik.WinControls.UI
Imports System.Windows.Forms
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports DataAccessLayer.General
Imports DataAccessLayer.ClsDLDataManager
Imports Scripting

Partial Public Class frmBackupRestore
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Only the Catch of Restore sets this, so a failed restore re-runs at most once. The Finally
    ''' there sets it back to False after the re-run returns, which gives the next restore its own
    ''' single retry.
    ''' </summary>
    Private blnRestoreRetried As Boolean = False

    ''' <summary>
    ''' Branches on the button caption with no Case Else, so a caption other than these three makes
    ''' the click do nothing except log the text.
    ''' </summary>
    Private Sub tlsBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBackup.Click
        Clslogger.LogInfo(tlsBackup.Text)
        Select Case tlsBackup.Text
            Case "Start Backup"
                Dim SFD As New SaveFileDialog
                With SFD
                    .DefaultExt = ".bak"
                    .Filter = "Backup files (*.bak)|*.bak"
                    ' BckPath is form-level state, so the chosen path stays set after this handler
                    ' returns. Cancelling leaves it as it was and skips the backup.
                    If SFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        BckPath = SFD.FileName
                    Else : Exit Sub
                    End If
                End With
                lblProcessing.Text = "  Backing up database ."
                ' DoEvents lets the label repaint before BackupSqlDB holds the UI thread.
                Application.DoEvents()
                FrmMDI.BackupSqlDB(BckPath)
                lblProcessing.Text = "  Database Backup complete."
                ShowMessage("Data Backup has been Completed", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Case "Restore Backup"
                Call RestoreBackUpSqlDB()
                With fTab
                    ' After the restore, the DgvOrg grid on fTab is refilled through
                    ' fillRaddataGridView with empty string arguments so it reflects the restored
                    ' data.
                    fillRaddataGridView(.DgvOrg, "", "", False, "")
                End With
            Case "Start Repair"
                lblProcessing.Text = "  Repairing database ."
                Application.DoEvents()
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' The connection is closed before Repair runs on the database under Glpath with
                ' the saved password, and it is reopened only after the cursor is reset.
                close_connect(True)
                Repair(Glpath, My.Settings.DBPassWord)
                lblProcessing.Text = ""
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Application.DoEvents()
                open_connect()

        End Select
    End Sub
    ''' <summary>
    ''' Restores an Access .mdb backup by copying it over the live Etds2012.mdb in ValrelixeData.
    ''' Before the swap it carries the version, update and registration tables from the current
    ''' database into the copy and saves the login table. After the swap it runs a fixed chain of
    ''' structure and data updates on the restored file.
    ''' </summary>
    Public Sub Restore()
        Try
            lblProcessing.Text = ""
            Application.DoEvents()
            If IsOtherLogin(strUser) = True Then
                ' Button2 makes No the default answer, and choosing No ends the method before the
                ' connection is closed.
                If ShowMessage("It seems other users are conneted with database." & vbCrLf & "You still want to restore your data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.No Then Exit Sub
            End If
            Clslogger.LogInfo("Restore start")
            ' With iUserClient = 1 the data folder sits beside the executable. Any other value
            ' reaches it through a UNC share named after Log_Server, e.g.
            ' \\SRV\ValrelixeData\BackUp as the dialog's starting folder.
            If iUserClient = 1 Then
                Glpath = My.Application.Info.DirectoryPath
            Else
                Glpath = "\\" & Log_Server
            End If
            Clslogger.LogInfo(Glpath)
            ' The connection is closed before any file work, so the live .mdb can be overwritten
            ' by File.Copy further down.
            close_connect(True)
            Dim objFSO As New Scripting.FileSystemObject
            Dim FilePath As String = Glpath & "\ValrelixeData\BackUp"
            Clslogger.LogInfo("File Path Before choosing File: " & FilePath)
            Dim Fext As String
            With OFDialog
                .DefaultExt = ".mdb"
                .Filter = "MDB files (*.mdb)|*.mdb"
                .Multiselect = False
                .InitialDirectory = FilePath
            End With
            If OFDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then FilePath = "" : Exit Sub
            FilePath = OFDialog.FileName
            Clslogger.LogInfo("File Path After choosing File: " & FilePath)
            If FilePath = "" Then Exit Sub
            lblProcessing.Font = New Font("Verdana", 9, FontStyle.Bold)
            lblProcessing.Text = " Restoring Backup ."
            Application.DoEvents()


            Fext = ""
            ' GetExtensionName returns the extension without its dot. For Back.MDB it gives "MDB",
            ' which equals "mdb" under Option Compare Text.
            Fext = objFSO.GetExtensionName(FilePath)

            Clslogger.LogInfo("File Extension is: " & Fext)
            If Fext <> "mdb" Then
                Clslogger.LogInfo("Invalid file selected!")
                ShowMessage("Invalid file selected!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim fileExist As Boolean = objFSO.FileExists(FilePath)

            Dim strBasesql As String = ""
            Dim iBaseVersion As String = ""

            strBasesql = "select BaseVersion from [BaseVersion]"
            Try
                ' A failed query leaves iBaseVersion empty. CInt("") then throws, which lands in
                ' the outer Catch and its one retry.
                iBaseVersion = GetScalarValue(strBasesql)
            Catch ex As Exception
                iBaseVersion = ""
            End Try

            ' Any BaseVersion below 2018 stops the restore, e.g. 2017 shows the message and exits.
            If (CInt(iBaseVersion) < 2018) Then
                ShowMessage("Please Select the current year/Previous year backup only", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                lblProcessing.Text = "Please Select the 2020 onwards backup only ."
                Application.DoEvents()
                Exit Sub
            End If

            strBasesql = ""
            strBasesql = "select max(LiveUpdateNo) from etdsLiveUpdate"
            Try
                Dim iLiveUpdate As String = GetScalarValue(strBasesql)
                ' A highest LiveUpdateNo under 1000 triggers CleanRevisedDB. Any error here,
                ' including a result CInt cannot convert, is ignored and the restore goes on.
                If (CInt(iLiveUpdate) < 1000) Then
                    CleanRevisedDB("")
                End If
            Catch ex As Exception
            End Try


            Clslogger.LogInfo("Function File exists returns value: " & fileExist)
            If fileExist = True Then
                ' The backup is copied to a temp file first, so the live Etds2012.mdb stays
                ' untouched until the user data has been written into the copy.
                System.IO.File.Copy(FilePath, Glpath & "\ValrelixeData\Etds2012_temp.mdb", True)
                Clslogger.LogInfo("File.Copy")
                Dim dsUsrInfo As DataSet
                ' The three named tables are read from the current live file, so their rows come
                ' from the installed database rather than from the backup.
                dsUsrInfo = Get_UserInfo_Bf_Restore(Glpath & "\ValrelixeData\Etds2012.mdb", "BaseVersion,etdsLiveUpdate,UserRegistrationInfo")
                ' Restore_UserInfo turns the saved rows into statements that execute_transaction
                ' runs against the temp copy. The live file is replaced only when this returns
                ' True; otherwise an error is shown and the live file is kept.
                If execute_transaction(Restore_UserInfo(dsUsrInfo), Glpath & "\ValrelixeData\Etds2012_temp.mdb") Then
                    ' In multi-user mode both fTab timers are stopped for the swap and restarted
                    ' at the end of the success path.
                    If My.Settings.App_Single_User = False Then
                        fTab.Timer2.Stop()
                    End If
                    If My.Settings.App_Single_User = False Then
                        fTab.Timer3.Stop()
                    End If
                    SetWorkingUser()
                    UserWorking()
                    Dim strSQL As String = "Select * From UserLoginChk"

                    Dim blnGetSchema As Boolean = True
                    Dim bError As Boolean = False
                    ' UserLoginChk is read into dtProps before the live file is overwritten, so
                    ' the current login rows can be written back into the restored database below.
                    Dim dtProps As DataTable = getTable(strSQL, blnGetSchema, bError)
                    ' Overwrites the live database with the prepared copy. The temp file is then
                    ' deleted and the connection reopened for the update steps.
                    System.IO.File.Copy(Glpath & "\ValrelixeData\Etds2012_temp.mdb", Glpath & "\ValrelixeData\Etds2012.mdb", True)

                    System.IO.File.Delete(Glpath & "\ValrelixeData\Etds2012_temp.mdb")
                    open_connect()
                    lblProcessing.Text = " Updating required changes."
                    Application.DoEvents()
                    ' These routines run in this fixed order on the restored file, each through
                    ' the reopened connection.
                    add_datafields()
                    insertrate()
                    CreateNewTable2013()
                    CreateGrpTable2013()
                    Add_datafields2013()
                    Createqueryruntime()
                    CreateRevisedReturnTable()
                    add_datafieldsRevised()
                    SetDefaultValuesRevised()
                    SetPrimaryKeyinRevisedTable()
                    AddDDTransactionTempReport()

                    UpdateTablesChanges2021()
                    SetTable2013()
                    Add_Grpfield()
                    Add_IsStandardDeductionField()

                    CreatequeryLandLordAndLenderViewruntime()

                    Dim cNewPickItemID As String
                    Dim cNewLadakhPickItemID As String

                    ' A COUNT check guards each insert, so repeated restores add no second
                    ' TELANGANA or LADAKH row. A new row gets a fresh GUID as PickItemID and the
                    ' same fixed PickID the updates below use.
                    If Val(GetScalarValue("Select COUNT(*) From PickCode Where [Text] = 'TELANGANA' AND [PickCode] = 4")) <= 0 Then
                        cNewPickItemID = System.Guid.NewGuid.ToString()
                        Dim strPickID As String = "B471188E-6D74-4864-AB4E-E5BA52B46644"
                        executequery("INSERT INTO PickCode ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode]) Values('" & cNewPickItemID & "', '" & strPickID & "', 4, 'TELANGANA', 36, 156)", True)
                    End If

                    If Val(GetScalarValue("Select COUNT(*) From PickCode Where [Text] = 'LADAKH' AND [PickCode] = 4")) <= 0 Then
                        cNewLadakhPickItemID = System.Guid.NewGuid.ToString()
                        Dim PickID As String = "B471188E-6D74-4864-AB4E-E5BA52B46644"
                        executequery("INSERT INTO PickCode ([PickItemID], [PickID], [PickCode], [Text], [Order1], [SysCode]) Values('" & cNewLadakhPickItemID & "','" & PickID & "' , 4, 'LADAKH', 37, 157)", True)
                    End If

                    ' These updates run every time, whether or not the inserts above ran. For
                    ' example, a backup that already has TELANGANA still ends with Order1 36 and
                    ' SysCode 156.
                    executequery("UPDATE PickCode SET [Order1] = 38 , [PickID] = 'B471188E-6D74-4864-AB4E-E5BA52B46644' Where [PickCode] = 4 AND [Text] = 'FOREIGN COUNTRY' AND [SysCode] = 1", True)
                    executequery("UPDATE PickCode SET [Order1] = 36, [PickID] = 'B471188E-6D74-4864-AB4E-E5BA52B46644', [SysCode] = 156 Where [PickCode] = 4 AND [Text] = 'TELANGANA'", True)
                    executequery("UPDATE PickCode SET [Text] = 'UNITED MEXICAN STATES' Where [Order1] = 160 AND [PickCode] = 29 AND [Text] = 'MEXICO'", True)

                    ' Rows holding 155 in these state columns are moved to 156, the SysCode given
                    ' to TELANGANA above. Rows already at 156 are unaffected.
                    executequery("UPDATE OrganizationMaster SET [State] = 156 Where [State] = 155", True)
                    executequery("UPDATE OrgAuthorisedPersons SET [PrState] = 156 Where [PrState] = 155", True)
                    executequery("UPDATE DeducteeMaster SET [State] = 156 Where [State] = 155", True)

                    UpdatePanRefNo()
                    chkAndCreateUserLoginTable(True)
                    chkAndCreateUserLoginTable(False)
                    ' Existing rows in the restored table are marked logged out before the saved
                    ' rows from dtProps are added.
                    executequery("UPDATE UserLoginChk SET [loggedIn] = 0 ", True)
                    ' Columns are read by position 1 to 7, so column 0 is not copied. Quotes in
                    ' every text value are doubled, e.g. a'b becomes 'a''b'. loggedIn is written
                    ' False for DBNull or 0 and True for anything else.
                    For Each row As System.Data.DataRow In dtProps.Rows
                        Dim strQueryUserLogin As String = ""
                        strQueryUserLogin = "INSERT INTO UserLoginChk ([UsrName], [pwd], [LoginTime], [ServerName], [loggedIn], [fileOpened], [ClientHostName]) Values(" &
                                            "'" & row(1).ToString.Replace("'", "''") & "', " &
                                            "'" & row(2).ToString.Replace("'", "''") & "', " &
                                            "'" & row(3).ToString.Replace("'", "''") & "', " &
                                            "'" & row(4).ToString.Replace("'", "''") & "', " & IIf(IsDBNull(row(5)), False, IIf(row(5) = 0, False, True)) & ", '" &
                                            row(6).ToString.Replace("'", "''") & "', '" & row(7).ToString.Replace("'", "''") &
                                            "')"
                        executequery(strQueryUserLogin, True)
                    Next
                    UserWorking()
                    ' UpdateDatabaseSQL runs after the login rows are back and before the timers
                    ' restart.
                    UpdateDatabaseSQL()
                    lblProcessing.Text = ""
                    If My.Settings.App_Single_User = False Then
                        fTab.Timer2.Start()
                    End If
                    If My.Settings.App_Single_User = False Then
                        fTab.Timer3.Start()
                    End If
                    ShowMessage("You have Successfully restore your data.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                Else
                    lblProcessing.Text = ""
                    ShowMessage("Error in restoring database. ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message)
            Clslogger.LogInfo(ex.StackTrace)
            Try
                ' Any exception silently re-registers scrrun.dll, which provides FileSystemObject,
                ' and then re-runs the whole restore once. The re-run shows the file dialog again.
                If Not blnRestoreRetried Then
                    blnRestoreRetried = True
                    ' Shell is given no Wait argument, so it returns without waiting for regsvr32.
                    ' Style 2 starts it minimized.
                    Shell("regsvr32 scrrun.dll /s", 2)
                    Restore()
                Else
                    lblProcessing.Text = ""
                    ShowMessage("Error in restoring database. ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                End If
            Catch
                ' Reached when Shell or the nested Restore throws out of this block.
                lblProcessing.Text = ""
                ShowMessage("Unable to register scrrun.dll", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Finally
                ' Runs after the nested Restore has returned as well, so the flag is False again
                ' once this call ends.
                blnRestoreRetried = False
            End Try
        End Try
        ' Runs whenever the method leaves the outer Try without an Exit Sub, including after an
        ' error. After a retry it runs once at the end of the nested call and again here.
        AlterTablesAfter2026()
    End Sub
    ''' <summary>
    ''' Restores a SQL Server .bak chosen by the user through CreateRestoreProcedure. It then writes
    ''' back the version, update and registration rows captured from the local Etds2012.mdb and
    ''' calls UpdateDatabaseSQL.
    ''' </summary>
    Public Sub RestoreMdbToSqlDB()
        Try
            lblProcessing.Text = ""
            Application.DoEvents()
            If IsOtherLogin(strUser) = True Then
                If ShowMessage("It seems other users are conneted with database." & vbCrLf & "You still want to restore your data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.No Then Exit Sub
            End If
            Clslogger.LogInfo("Restore start")
            If iUserClient = 1 Then
                Glpath = My.Application.Info.DirectoryPath
            Else
                Glpath = "\\" & Log_Server
            End If
            Clslogger.LogInfo(Glpath)
            close_connect(True)
            Dim objFSO As New Scripting.FileSystemObject
            Dim FilePath As String = Glpath & "\ValrelixeData\BackUp"
            Clslogger.LogInfo("File Path Before choosing File: " & FilePath)
            Dim Fext As String
            With OFDialog
                .DefaultExt = ".bak"
                .Filter = "Bak files (*.bak)|*.bak"
                .Multiselect = False
                .InitialDirectory = FilePath
            End With
            If OFDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then FilePath = "" : Exit Sub
            FilePath = OFDialog.FileName
            Clslogger.LogInfo("File Path After choosing File: " & FilePath)
            If FilePath = "" Then Exit Sub
            lblProcessing.Font = New Font("Verdana", 9, FontStyle.Bold)
            lblProcessing.Text = " Restoring Backup ."
            Application.DoEvents()


            Fext = ""
            ' The extension is only logged here; the dialog filter is what offers .bak files.
            Fext = objFSO.GetExtensionName(FilePath)


            Clslogger.LogInfo("File Extension is: " & Fext)
            Dim fileExist As Boolean = objFSO.FileExists(FilePath)

            Dim strBasesql As String = ""
            Dim iBaseVersion As String = ""

            strBasesql = "select BaseVersion from [BaseVersion]"
            Try
                ' On a local install an empty BaseVersion causes a row with CurrentBaseVersion to
                ' be inserted, and the query is then re-run. On other installs the loop exits with
                ' an empty value. CInt cannot convert that, so control goes to the outer Catch.
                Do
                    iBaseVersion = GetScalarValue(strBasesql)
                    If iBaseVersion <> "" Then
                        Exit Do
                    Else
                        If iUserClient = 1 Then
                            If iBaseVersion = "" Then
                                executequery("INSERT INTO BaseVersion(BaseVersion,[Desc],CurVer) VALUES('" & CurrentBaseVersion & "', 'As on 15 Feb, 2026', '" & CurrentBaseVersion & "')", True)
                            End If
                        Else
                            Exit Do
                        End If
                    End If
                Loop
            Catch ex As Exception
            End Try
            ' The threshold here is 2300, so a value such as 2299 shows the message and exits
            ' before any restore work.
            If (CInt(iBaseVersion) < 2300) Then
                ShowMessage("Please Select the current year/Previous year backup only", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                lblProcessing.Text = "Please Select the 2021 onwards backup only ."
                Application.DoEvents()
                Exit Sub
            End If

            strBasesql = ""
            strBasesql = "select max(LiveUpdateNo) from etdsLiveUpdate"
            Try
                Dim iLiveUpdate As String = GetScalarValue(strBasesql)
                If (CInt(iLiveUpdate) < 1000) Then
                    CleanRevisedDB("")
                End If
            Catch ex As Exception
            End Try

            Clslogger.LogInfo("Function File exists returns value: " & fileExist)
            If fileExist = True Then
                Dim dsUsrInfo As DataSet
                ' The rows are read from the .mdb under Application.StartupPath rather than
                ' Glpath, so this step always uses the executable's folder.
                dsUsrInfo = Get_UserInfo_Bf_Restore(Application.StartupPath & "\ValrelixeData\Etds2012.mdb", "BaseVersion,etdsLiveUpdate,UserRegistrationInfo")
                ' CreateRestoreProcedure must return True before anything else runs. A later
                ' failure of execute_transaction is reported as a restore with issues rather than
                ' a failed restore.
                If CreateRestoreProcedure(FilePath) = True Then
                    If execute_transaction(Restore_UserInfo(dsUsrInfo), Glpath & "\ValrelixeData\Etds2012_temp.mdb") Then
                        UpdateDatabaseSQL()
                        SetWorkingUser()
                        UserWorking()

                        Try
                            ' Any error deleting the temp file is swallowed, so it cannot turn a
                            ' successful restore into the error message.
                            System.IO.File.Delete(Glpath & "\ValrelixeData\Etds2012_temp.mdb")
                        Catch ex As Exception
                        End Try
                        ShowMessage("You have Successfully restore your data.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    Else
                        lblProcessing.Text = ""
                        ShowMessage("Database restored but some issue in database.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                Else
                    lblProcessing.Text = ""
                    ShowMessage("Error in restoring database. ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        Catch ex As Exception
            ' Errors are logged, the user is told, and the connection is reopened.
            Clslogger.LogInfo(ex.Message)
            Clslogger.LogInfo(ex.StackTrace)
            lblProcessing.Text = ""
            ShowMessage("Error in restoring database. ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            open_connect()
        End Try
    End Sub
    ''' <summary>
    ''' Sends a chosen .mdb to MoveMdbToSqlDatabase together with the Data Source value of the
    ''' current connection, then calls UpdateDatabaseSQL. Unlike the other restore methods, it
    ''' checks neither BaseVersion nor LiveUpdateNo.
    ''' </summary>
    Public Sub RestoreMdbBackUpSqlDB()
        Try
            lblProcessing.Text = ""
            Application.DoEvents()
            If IsOtherLogin(strUser) = True Then
                If ShowMessage("It seems other users are conneted with database." & vbCrLf & "You still want to restore your data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.No Then Exit Sub
            End If
            Clslogger.LogInfo("Restore start")
            If iUserClient = 1 Then
                Glpath = My.Application.Info.DirectoryPath
            Else
                Glpath = "\\" & Log_Server
            End If
            Clslogger.LogInfo(Glpath)
            close_connect(True)
            Dim objFSO As New Scripting.FileSystemObject
            Dim FilePath As String = Glpath & "\ValrelixeData\BackUp"
            Clslogger.LogInfo("File Path Before choosing File: " & FilePath)
            Dim Fext As String
            With OFDialog
                .DefaultExt = ".mdb"
                .Filter = "MDB files (*.mdb)|*.mdb"
                .Multiselect = False
                .InitialDirectory = FilePath
            End With
            If OFDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then FilePath = "" : Exit Sub
            FilePath = OFDialog.FileName
            Clslogger.LogInfo("File Path After choosing File: " & FilePath)
            If FilePath = "" Then Exit Sub
            lblProcessing.Font = New Font("Verdana", 9, FontStyle.Bold)
            lblProcessing.Text = " Restoring Backup ."
            Application.DoEvents()


            Fext = ""
            Fext = objFSO.GetExtensionName(FilePath)
            Clslogger.LogInfo("File Extension is: " & Fext)
            Dim fileExist As Boolean = objFSO.FileExists(FilePath)

            Dim strBasesql As String = ""

            Clslogger.LogInfo("Function File exists returns value: " & fileExist)
            If fileExist = True Then
                ' The overwrite confirmation is the only guard on this path. No is the default
                ' button, and answering No ends the method without calling MoveMdbToSqlDatabase.
                If ShowMessage("Restoring will overwrite your current database" & vbCrLf & "You still want to restore your data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' getConnAttributes("Data Source") takes the server part of the current
                    ' connection settings, so the .mdb goes into whatever server the application
                    ' is configured for.
                    MoveMdbToSqlDatabase(getConnAttributes("Data Source"), FilePath)
                    lblProcessing.Text = " Restoring done."
                    UpdateDatabaseSQL()
                    Application.DoEvents()
                    ShowMessage("You have Successfully restore your data.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                End If

            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message)
            Clslogger.LogInfo(ex.StackTrace)
            lblProcessing.Text = ""
            ShowMessage("Error in restoring database. ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            open_connect()
        End Try
    End Sub
End Class
