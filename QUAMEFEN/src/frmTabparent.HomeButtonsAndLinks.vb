' Runs the handlers for the home-screen buttons, link labels and form menu items of the tab parent
' form. Most handlers first close any open challan form and clear pnlMain, then embed a child form
' into pnlMain filled to its size. Each embedded form is registered once in SCurrentFormList and
' passed to closeOtherForm. The link labels change what they do with the shared btnClick value, so
' one label runs a different action for each of the values 1 to 4. Option Compare Text makes every
' = and <> string comparison in this file case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports System.Data.OleDb
Imports System.IO


Partial Public Class frmTabParent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Swaps the side menu for the main panel, hides the organization grid and sets OrgOnParent to
    ''' True before NewOrg runs; the edit path sets the same flag to False.
    ''' </summary>
    Private Sub btnCreateOrganization_Click(sender As System.Object, e As System.EventArgs) Handles btnCreateOrganization.Click
        ClosePreviousCHallanForm()
        PnlMenu1.Visible = False
        pnlMain.Visible = True
        pnlMain.Dock = DockStyle.Fill
        DgvOrg.Visible = False
        OrgOnParent = True
        NewOrg()
    End Sub

    ''' <summary>
    ''' Opens a record only while the organization grid is showing. pnlMain is emptied first so the
    ''' opened record does not stack on a previously embedded form.
    ''' </summary>
    Private Sub btnOpenOrganization_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenOrganization.Click

        If DgvOrg.Visible = True Then
            pnlMain.Controls.Clear()
            OpenSelectedRecord()
        End If


    End Sub

    ''' <summary>
    ''' Shows the backup and restore form modally and keeps it off the taskbar, so this handler
    ''' waits until that form closes.
    ''' </summary>
    Private Sub btnBackupRestore_Click(sender As System.Object, e As System.EventArgs) Handles btnBackupRestore.Click



        ClosePreviousCHallanForm()
        frmBackupRestore.ShowInTaskbar = False
        frmBackupRestore.ShowDialog()
        frmBackupRestore.BringToFront()

    End Sub
    ''' <summary>
    ''' Ends any live update process that is already running before starting a new one. The updater
    ''' is started from the application's startup folder only when a connection is available; with
    ''' no connection nothing happens and no message is shown.
    ''' </summary>
    Private Sub btnLiveUpdate_Click(sender As Object, e As System.EventArgs) Handles btnLiveUpdate.Click
        Try
            KillLiveUpdateExe()
            ClosePreviousCHallanForm()
            If IsConnectionAvailable() = True Then
                Glpath = Application.StartupPath
                Process.Start(Glpath + "\" + "eTdsLiveUpdate.exe")
            End If
        Catch ex As Exception
            ' Failures are both shown to the user and logged.
            ShowMessage(ex.Message)
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        ' With btnClick 1 this imports a whole Access database into the current one; with btnClick
        ' 3 it runs the tax calculator. Values 2 and 4 do nothing.
        If btnClick = 1 Then

            OpenFileDialog1.Filter = "Microsoft Access Files (*.mdb)|*.mdb"
            OpenFileDialog1.Title = "Select File to be imported"
            Dim trgSysDet As DialogResult
            trgSysDet = OpenFileDialog1.ShowDialog()
            ' Any result other than OK, such as Cancel or closing the dialog, ends the import
            ' before anything is read.
            If trgSysDet = Windows.Forms.DialogResult.OK Then

            Else
                Return
            End If

            Try
                ' The flag is set before any of the checks below, so it stays set even when the
                ' import is refused.
                FrmTabMaster.CloseIMportDialog = True
                Dim eTDSQuery As String = "select orgid from [OrganizationMaster]"
                ' Any orgid already in OrganizationMaster stops the import, so the import only
                ' ever runs into an empty organization table.
                Dim eTDSData As String = ClsDLDataManager.GetScalarValue(eTDSQuery)
                If eTDSData <> "" Then
                    ShowMessage("Data already exists Please clean your database to import data ")
                    Exit Sub
                End If

                ' The bracketed [MS Access;Database=...] form lets Access SQL read a table
                ' straight from another .mdb file. The selected path is placed in the query text
                ' without changes.
                eTDSQuery = "select BaseVersion from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[BaseVersion]"
                eTDSData = ClsDLDataManager.GetScalarValue(eTDSQuery)
                ' A BaseVersion of 2011 is refused and 2012 or later goes on. CInt throws on text
                ' that is not a number, and the catch below reports that as a wrong file
                ' selection.
                If CInt(eTDSData) < 2012 Then
                    ShowMessage("Please Select The database of etds2012 package")
                    Exit Sub
                End If
                Me.Refresh()

                eTDSQuery = "select Max(LiveUpdateNo) from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[etdsLiveUpdate]"
                eTDSData = ClsDLDataManager.GetScalarValue(eTDSQuery)
                ' Val reads text that is not a number as 0, so a missing or empty maximum is
                ' refused. For example 306 is refused and 307 goes on.
                If Val(eTDSData) <= 306 Then
                    ShowMessage("Please upgrade your previous application version first.")
                    Exit Sub
                End If

                ' Every statement copies all rows of one source table into the table of the same
                ' name using select *, so the columns of each pair of tables must line up. The
                ' statements are kept in the order they are added and handed over together as one
                ' list.
                Dim alsql As New ArrayList
                Dim Sql As String


                Sql = "Insert into [ChallanSerial] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[ChallanSerial]"
                alsql.Add(Sql)

                Sql = "Insert into [ChallanTranSerial] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[ChallanTranSerial]"
                alsql.Add(Sql)

                Sql = "Insert into [DeducteeMaster] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[DeducteeMaster]"
                alsql.Add(Sql)

                Sql = "Insert into [DeducteeTransactions] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[DeducteeTransactions]"
                alsql.Add(Sql)

                Sql = "Insert into [EmployeeAllowances] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[EmployeeAllowances]"
                alsql.Add(Sql)

                Sql = "Insert into [EmployeeChapVIADetails] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[EmployeeChapVIADetails]"
                alsql.Add(Sql)

                Sql = "Insert into [EmployeesalaryDetails] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[EmployeesalaryDetails]"
                alsql.Add(Sql)

                Sql = "Insert into [HeadEntryTaxDeposit] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[HeadEntryTaxDeposit]"
                alsql.Add(Sql)

                Sql = "Insert into [MasterOtherTaxRate_1] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[MasterOtherTaxRate_1]"
                alsql.Add(Sql)

                Sql = "Insert into [MasterOtherTaxRate_old] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[MasterOtherTaxRate_old]"
                alsql.Add(Sql)

                Sql = "Insert into [OrganizationMaster] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[OrganizationMaster]"
                alsql.Add(Sql)

                Sql = "Insert into [OrgAuthorisedPersons] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[OrgAuthorisedPersons]"
                alsql.Add(Sql)

                Sql = "Insert into [OrgBankDetails] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[OrgBankDetails]"
                alsql.Add(Sql)

                Sql = "Insert into [OrgLog] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[OrgLog]"
                alsql.Add(Sql)

                Sql = "Insert into [OrgSeriesDetail] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[OrgSeriesDetail]"
                alsql.Add(Sql)

                Sql = "Insert into [OrgTDSDetail] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[OrgTDSDetail]"
                alsql.Add(Sql)

                Sql = "Insert into [AcknowledgementMaster] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[AcknowledgementMaster]"
                alsql.Add(Sql)

                Sql = "Insert into [ChallanSerialRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[ChallanSerialRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [ChallanTranSerialRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[ChallanTranSerialRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [DeducteeMasterRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[DeducteeMasterRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [DeducteeTransactionsRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[DeducteeTransactionsRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [EmployeeAllowancesRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[EmployeeAllowancesRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [EmployeeChapVIADetailsRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[EmployeeChapVIADetailsRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [EmployeesalaryDetailsRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[EmployeesalaryDetailsRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [HeadEntryTaxDepositRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[HeadEntryTaxDepositRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [OrganizationMasterRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[OrganizationMasterRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [OrgAuthorisedPersonsRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[OrgAuthorisedPersonsRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [OrgTDSDetailRevised] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[OrgTDSDetailRevised]"
                alsql.Add(Sql)

                Sql = "Insert into [TDSRevisedDataFile] select * from [MS Access;Database=" & OpenFileDialog1.FileName & ";pwd=ACCESS_DB_PASSWORD].[TDSRevisedDataFile]"
                alsql.Add(Sql)

                ' The success message and the grid refresh happen only when executeTransaction
                ' returns True; on False nothing is shown.
                If ClsDLDataManager.executeTransaction(alsql) = True Then
                    ShowMessage("Data successfully Imported.")
                    filldataGridView(DgvOrg)
                End If

            Catch ex As Exception
                ' Every exception in the import, including a failed version read, ends up here
                ' with the same message, and it is not logged.
                ShowMessage(" Wrong File Selection")
            End Try

        ElseIf btnClick = 2 Then


        ElseIf btnClick = 3 Then
            gettaxcalculator()

        ElseIf btnClick = 4 Then

        End If

    End Sub

    ''' <summary>
    ''' With btnClick 2 this embeds the user information form in pnlMain; with btnClick 3 it opens
    ''' the tax rates PDF from the TDSManual folder beside the program, using the file's default
    ''' viewer.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked

        Try
            If btnClick = 2 Then
                pnlMain.Controls.Clear()
                frmUserinfo.MdiParent = Me
                pnlMain.Controls.Clear()
                DgvOrg.Visible = False
                pnlMain.Visible = True
                pnlMain.Dock = DockStyle.Fill
                pnlMain.Controls.Add(frmUserinfo)
                frmUserinfo.Dock = DockStyle.Fill
                frmUserinfo.Show()
                frmUserinfo.BringToFront()

            ElseIf btnClick = 3 Then
                Gapplicationpath = My.Application.Info.DirectoryPath
                System.Diagnostics.Process.Start(Gapplicationpath + "\TDSManual\" + "Taxrates.pdf")

            ElseIf btnClick = 4 Then

            End If
        Catch ex As Exception
            ' Unlike the import above, errors here are logged as well as reported.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' With btnClick 1 this embeds the FVU import form and puts focus on its browse button. Value 2
    ''' exports a zip file, 3 opens the BSR code list in a browser when a connection is available,
    ''' and 4 shows the deductee information form as a normal window, not modally.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        If btnClick = 1 Then

            pnlMain.Controls.Clear()
            FrmFVUImport.MdiParent = Me
            pnlMain.Controls.Clear()
            DgvOrg.Visible = False
            pnlMain.Visible = True
            pnlMain.Dock = DockStyle.Fill
            pnlMain.Controls.Add(FrmFVUImport)
            FrmFVUImport.Dock = DockStyle.Fill
            FrmFVUImport.Show()
            FrmFVUImport.BtnFileBrowse.Focus()
            FrmFVUImport.BringToFront()
            closeOtherForm(FrmFVUImport.Name)
            ' Adding to the form list with a key that is already there would throw, so the form is
            ' added only when its name is not yet a key. Opening it a second time then reuses the
            ' existing entry.
            If Not SCurrentFormList.ContainsKey(FrmFVUImport.Name) = True Then
                SCurrentFormList.Add(FrmFVUImport.Name, FrmFVUImport)


            End If


        ElseIf btnClick = 2 Then
            ExportZipFile()
        ElseIf btnClick = 3 Then
            Try
                If IsConnectionAvailable() = True Then
                    Process.Start("https://tin-nsdl.com/bank-center.php")
                Else
                    ShowMessage("Internet connection is required to open the list of BSR Code")
                    Exit Sub
                End If
            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        ElseIf btnClick = 4 Then

            frmDeducteeinfo.Show()
            frmDeducteeinfo.BringToFront()


        End If
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked


        ' With btnClick 1 this imports every file from a chosen folder; with btnClick 2 it backs
        ' up and then cleans the database. Value 3 gets challan status and 4 shows the revised
        ' salary details form.
        If btnClick = 1 Then

            Try
                Dim mMultipleSelect As DataAccessLayer.ClsDLImportFvu

                ' Cancelling the folder dialog ends the handler before any import work starts.
                If FolderBrowserDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                Dim sFolderBasePath As String = FolderBrowserDialog1.SelectedPath

                ' Directory.Exists returns False for an empty path.
                If Not Directory.Exists(sFolderBasePath) Then
                    ShowMessage("Selected Directory Doesnot Exists")
                    Exit Sub

                End If
                mMultipleSelect = New DataAccessLayer.ClsDLImportFvu
                ' The import is tied to the current user ID from the settings. After it, the
                ' organization grid is refilled and the error list is shown with the
                ' "Old_application" text.
                mMultipleSelect.ImportMultipleFile(sFolderBasePath, My.Settings.gCurrentUserID)
                filldataGridView(DgvOrg)

                ShowMessage("File import process Completed")
                clsloggerDAL.Clslogger.LogInfo("---------------------------Import Mechanism completed------------------------------------")
                frmImportExcelErrorList.Show()
                frmImportExcelErrorList.ShowRichTextBox("Old_application")
            Catch ex As Exception

                getErrorMsg()
                Clslogger.LogInfo(ex)

            End Try


        ElseIf btnClick = 2 Then
            Try

                ' Nothing is deleted unless the user answers Yes to the warning.
                If ShowMessage("Action You are performing will delete complete the database from the application" & vbCrLf & "Are you sure to proceed", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None) = Windows.Forms.DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor
                    Dim BackupPath As String
                    BackupPath = BackUp()
                    ' The database is cleaned only after BackUp returns a path; Len gives 0 for
                    ' both an empty string and Nothing, so a failed backup skips the clean and
                    ' shows no message.
                    If Len(BackupPath) > 0 Then
                        If General.CleanDatabase() Then
                            Cursor = Cursors.Default
                            ' The backup path is put in the message so the user knows where to
                            ' restore from.
                            ShowMessage("Data Base cleaned Sucsessfully, However If you wish to restore back up, Unzip Database from: " & vbCrLf & BackupPath)
                            Cursor = Cursors.Default

                        Else
                            Cursor = Cursors.Default
                            ShowMessage("Action Not completed Successfully")

                        End If

                    End If

                    ' The cursor is reset on every path, including the catch, so a failure cannot
                    ' leave the wait cursor showing.
                    Cursor = Cursors.Default
                    filldataGridView(DgvOrg)
                Else
                    Exit Sub
                End If
            Catch ex As Exception
                Cursor = Cursors.Default
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try

        ElseIf btnClick = 3 Then

            GETChallanstatus()
        ElseIf btnClick = 4 Then

            FrmSalaryDetailsRevised.Show()
            FrmSalaryDetailsRevised.BringToFront()
        End If


    End Sub

    Private Sub LinkLabel5_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        ' With btnClick 2 this shows the bank master modally; with btnClick 3 it gets status
        ' information.
        If btnClick = 2 Then

            frmbankMaster.ShowDialog()
            frmbankMaster.BringToFront()


        ElseIf btnClick = 3 Then
            GETstatusinfo()

        ElseIf btnClick = 4 Then

        End If
    End Sub

    Private Sub LinkLabel7_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        ' Only btnClick 3 does anything here. The chat page is a local HTML file, but it is opened
        ' only when a connection is available.
        If btnClick = 3 Then
            Try


                If IsConnectionAvailable() = True Then
                    Process.Start(My.Application.Info.DirectoryPath + "\Chat.html")
                Else
                    ShowMessage("Internet connection is required to open the Site")
                    Exit Sub
                End If
            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Each of the four form menu items runs the same steps and differs only in the form code
    ''' passed to GenerateFVU: 24Q, 26Q, 27Q or 27EQ.
    ''' </summary>
    Private Sub Form24QToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles Form24QToolStripMenuItem1.Click
        ClosePreviousCHallanForm()
        Text = sProdName & "-" & gCurrentOrgName
        pnlMain.Controls.Clear()
        GenerateFVU("24Q")
    End Sub

    ''' <summary>
    ''' Sets the window title and gCurrentFormCode first, so both are updated even when no filing
    ''' form opens afterwards.
    ''' </summary>
    Private Sub GenerateFVU(ByVal FormCode As String)
        Text = sProdName & "-" & gCurrentOrgName & " -" & FormCode & "Filling"
        gCurrentFormCode = FormCode
        Try
            If ClsDLOrganization.IsActiveOrganizationExists() Then
                ShowMessage("There were no organization available for filing")
            Else
                ' Any open MDI child whose text matches "frmfiling" in any case causes Frmfiling
                ' to close, so loaddetail below runs on a freshly shown form.
                For Each open_Frm As Object In Me.MdiChildren
                    If open_Frm.ToString.ToLower = "frmfiling" Then
                        Frmfiling.Close()

                    End If
                Next
                ' loaddetail runs before the form is parented and shown. The form is then embedded
                ' in pnlMain and registered once in the form list, in the same way as the FVU
                ' import form.
                Frmfiling.loaddetail()
                Frmfiling.MdiParent = Me
                pnlMain.Controls.Add(Frmfiling)
                Frmfiling.Dock = DockStyle.Fill
                Frmfiling.Show()
                Frmfiling.BringToFront()
                closeOtherForm(Frmfiling.Name)
                If Not SCurrentFormList.ContainsKey(Frmfiling.Name) = True Then
                    SCurrentFormList.Add(Frmfiling.Name, Frmfiling)
                End If
            End If


        Catch ex As Exception
            ' Errors here are reported but not logged.
            getErrorMsg()

        End Try

    End Sub

    Private Sub Form26QToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles Form26QToolStripMenuItem1.Click
        ClosePreviousCHallanForm()
        Text = sProdName & "-" & gCurrentOrgName
        pnlMain.Controls.Clear()
        GenerateFVU("26Q")
    End Sub

    Private Sub Form27QToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles Form27QToolStripMenuItem1.Click
        ClosePreviousCHallanForm()
        Text = sProdName & "-" & gCurrentOrgName
        pnlMain.Controls.Clear()
        GenerateFVU("27Q")
    End Sub

    Private Sub Form27EQToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles Form27EQToolStripMenuItem1.Click
        ClosePreviousCHallanForm()
        Text = sProdName & "-" & gCurrentOrgName
        pnlMain.Controls.Clear()
        GenerateFVU("27EQ")
    End Sub

    Private Sub NameAddressPanOfDeducteeBuyerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NameAddressPanOfDeducteeBuyerToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()

        ' pnlMain was cleared above, so the deductee form is added to an empty panel.
        OpenDeductee()

    End Sub

    ''' <summary>
    ''' Returns at once when the active MDI child is named FrmDeducteeMaster. The IsNothing check is
    ''' needed because ActiveMdiChild is Nothing when no child is active, and reading its Name would
    ''' then throw.
    ''' </summary>
    Private Sub OpenDeductee()
        If Not IsNothing(ActiveMdiChild) Then
            If ActiveMdiChild.Name = "FrmDeducteeMaster" Then
                Exit Sub
            End If
        End If

        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available")
        Else
            FrmEditDeductee.MdiParent = Me
            pnlMain.Controls.Add(FrmEditDeductee)
            FrmEditDeductee.Dock = DockStyle.Fill
            FrmEditDeductee.Show()
            FrmEditDeductee.BringToFront()
            closeOtherForm(FrmEditDeductee.Name)
            If Not SCurrentFormList.ContainsKey(FrmEditDeductee.Name) = True Then
                SCurrentFormList.Add(FrmEditDeductee.Name, FrmEditDeductee)
            End If
            ' The title is changed only on the path that actually shows the deductee form.
            Text = sProdName & "-" & gCurrentOrgName & " - Payee / Deductee Details"
        End If

    End Sub


    Private Sub EditOrganizationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EditOrganizationToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        ' OrgOnParent is set False here, while the create button sets it True, before the
        ' organization form is loaded.
        OrgOnParent = False
        EditOrg()
    End Sub

    ''' <summary>
    ''' Does nothing when the current organization ID setting turns into an empty string.
    ''' </summary>
    Private Sub EditOrg()
        If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then
            ' Windows Forms refuses to add a top-level form to another control's Controls
            ' collection, so TopLevel must be turned off before the form is added to pnlMain. The
            ' other embedded forms here set MdiParent instead.
            frmOrganizationInfo.TopLevel = False
            pnlMain.Controls.Add(frmOrganizationInfo)
            frmOrganizationInfo.Show()
            frmOrganizationInfo.BringToFront()

        End If
    End Sub

End Class
