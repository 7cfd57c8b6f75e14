' Imports organizations, with their deductee and challan records, into the current database from
' data kept by an older application. CmbFileType picks the source: index 1 imports every file of a
' chosen folder through ClsDLImportFvu, index 0 hands over to FrmFVUImport, and index 2 asks for
' an etds2009.mdb file and bulk-copies its tables. The Start handler then walks the grid rows
' ticked in column 0. It uses the same index to select the matching CmbOldOrg entry, creates the
' organization when its TAN is new, adds its PAN records and, if RdbWithData is checked, its
' challans. Progress is written through Clslogger and shown afterwards in frmImportExcelErrorList.
Option Compare Text
Imports System.IO
Imports DataAccessLayer
Imports Telerik.WinControls.UI.Data
Imports System.Data.SqlClient
Imports DataAccessLayer.clsloggerDAL
Public Class import_Dialog
    Friend IsFilingEntered As Boolean = False
    ''' <summary>
    ''' These seven fields go to UpdateDatasetOfOrg as one string array, in the order PaoCode,
    ''' DDoCode, MinistryName, MinistryNameOther, PaoregisNum, DDoRegisNum, OrgType1. This class
    ''' never assigns them, so they carry whatever other code set, and PaoregisNum goes as "0" when
    ''' unset.
    ''' </summary>
    Friend PaoCode As String
    Friend OrgType1 As String
    Friend DDoCode As String
    Friend DDoRegisNum As String
    Friend PaoregisNum As Integer
    Friend MinistryName As String
    Friend MinistryNameOther As String
    ''' <summary>
    ''' While False, the OrgTypeForImport dialog is shown before each new organization is created;
    ''' when True, the field values above are reused as they stand.
    ''' </summary>
    Friend FilingEntered As Boolean = False
    ''' <summary>
    ''' Closes and then disposes the form, so this instance cannot be shown again.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub import_Dialog_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Character code 13 is Enter, so pressing it on the form runs the same handler as clicking
        ' BtnStart.
        If Asc(e.KeyChar) = 13 Then
            BtnStart.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Fixes the dialog at 863 by 417 pixels and hides Panel3 on every load.
    ''' </summary>
    Private Sub import_Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Width = 863
        Me.Height = 417
        Me.BtnStart.Focus()
        Panel3.Visible = False
    End Sub

    ''' <summary>
    ''' Neither the folder branch (index 1) nor the hand-over branch (index 0) exits, so after
    ''' Me.Close() control still continues into the grid loop below.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        Try
            If CmbFileType.SelectedIndex = 1 Then
                ' Cancelling the folder picker leaves silently, with nothing imported.
                If FolderBrowserDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' An empty path fails this check.
                If Not Directory.Exists(FolderBrowserDialog1.SelectedPath) Then
                    ShowMessage("Selected Directory Doesnot Exists", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim o As ClsDLImportFvu = New ClsDLImportFvu
                ' Every file in the folder is imported under the current user's id.
                o.ImportMultipleFile(FolderBrowserDialog1.SelectedPath, My.Settings.gCurrentUserID)

                ShowMessage("File import process Completed", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                clsloggerDAL.Clslogger.LogInfo("---------------------------Import Mechanism completed------------------------------------")
                frmImportExcelErrorList.TopLevel = True
                frmImportExcelErrorList.BringToFront()
                ' ShowDialog blocks until the list window is closed, so ShowRichTextBox runs only
                ' after that.
                frmImportExcelErrorList.ShowDialog(Me)
                frmImportExcelErrorList.ShowRichTextBox("Old_application")

                Me.Close()
            End If
            ' Index 0 closes this dialog and opens FrmFVUImport as an MDI child of frmTabParent.
            If CmbFileType.SelectedIndex = 0 Then
                Me.Close()
                FrmFVUImport.MdiParent = frmTabParent
                FrmFVUImport.Show()
            End If
            Try
                Me.Cursor = Cursors.WaitCursor
                ' The log is cleared first, so the report shown at the end holds only this run's
                ' entries.
                clsloggerDAL.Clslogger.clearlog()
                clsloggerDAL.Clslogger.LogInfo("---------------------------IMPORT DATA STATUS REPORT------------------------------------")
                clsloggerDAL.Clslogger.LogInfo(" ")
                clsloggerDAL.Clslogger.LogInfo("---------------------------Import Mechanism Started------------------------------------")
                ' Selecting index 0 throws when the combo is empty, and the inner catch then only
                ' logs and resets the cursor.
                CmbOldOrg.SelectedIndex = 0
                Dim k As Integer

                Dim TempFlag As Boolean = False
                ' The bound comes from CmbOldOrg while the cells come from DataGridView1. Item k
                ' of the combo and row k of the grid must therefore describe the same
                ' organization, and the grid needs at least as many rows as the combo.
                For k = 0 To CmbOldOrg.Items.Count - 1
                    ' Column 0 holds the strings "True" and "False", and Option Compare Text makes
                    ' this test ignore case.
                    If DataGridView1.Item(0, k).Value = "True" Then

                        CmbOldOrg.SelectedIndex = k
                        Clslogger.LogInfo("Importing data for " & CmbOldOrg.SelectedValue)
                        ' Column 2 holds the TAN. A match here means the TAN is already known, and
                        ' the Else branch only logs the organization as existing.
                        If Not GetCompare(General.ReturnTAN(CStr(DataGridView1.Item(2, k).Value)), CStr(DataGridView1.Item(2, k).Value), True, True) Then

                            Dim H As New DataAccessLayer.ClsDLOrganization("")
                            ' The dialog stays hidden while OrgTypeForImport is modal and during
                            ' the data update that follows.
                            Me.Visible = False
                            If FilingEntered = False Then
                                Dim t As New OrgTypeForImport
                                t.SourceForm = Me.Name
                                t.lblOrgName.Text = "Current Organization: " + CmbOldOrg.Text
                                t.WindowState = FormWindowState.Normal
                                t.ShowDialog(Me)
                                t.Activate()
                                t.BringToFront()
                                Me.Visible = False
                            End If

                            Me.Cursor = Cursors.WaitCursor

                            H.UpdateDatasetOfOrg(CmbOldOrg.SelectedValue, My.Settings.gCurrentUserID, New String() {PaoCode, DDoCode, MinistryName, MinistryNameOther, CStr(PaoregisNum), DDoRegisNum, OrgType1})

                            Me.Cursor = Cursors.Default
                            Dim EObj As ClsDLDeductee = New ClsDLDeductee("", "")
                            Dim ec As DataTable = New DataTable

                            ' PAN rows of the old organization are used by position: column 0 is
                            ' the record id passed on, column 1 the PAN, and column 2 the name
                            ' used in log messages.
                            ec = ReturnDTFromOld("", OpenFileDialog1.FileName, "PANMaster", CmbOldOrg.SelectedValue)

                            Clslogger.LogInfo("select ID,Panno,EmployeeName from PANMaster where org = '" & CmbOldOrg.SelectedValue & "'")
                            If ec.Rows.Count > 0 Then


                                For I = 0 To ec.Rows.Count - 1
                                    Dim orgotdsid As String
                                    ' Finds the organization id by its TAN, with single quotes
                                    ' doubled, and saves it as gCurrentOrgID before each deductee
                                    ' is handled.
                                    orgotdsid = GeScaler("select org.orgid from organizationMaster org inner join OrgTDSDetail D on D.orgid = org.Orgid where D.Tan = '" & Replace(CStr(DataGridView1.Item(2, k).Value), "'", "''") & "'")
                                    My.Settings.gCurrentOrgID = orgotdsid
                                    My.Settings.Save()
                                    ' A DBNull PAN is replaced by an empty string before the
                                    ' lookup. The row is imported only if no deductee with that
                                    ' PAN exists yet in the organization; otherwise it is logged
                                    ' as existing.
                                    If Not GetCompare(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("PAN_Deductee", IIf(IsDBNull(ec.Rows(I)(1)), "", ec.Rows(I)(1)), orgotdsid, "", "", "", False, ""), IIf(IsDBNull(ec.Rows(I)(1)), "", ec.Rows(I)(1)), orgotdsid), IIf(IsDBNull(ec.Rows(I)(1)), "", ec.Rows(I)(1)), True, True) Then
                                        ' Rows without a PAN are logged and skipped rather than
                                        ' imported.
                                        If ec.Rows(I)(1) = "" Then
                                            clsloggerDAL.Clslogger.LogInfo("Deductee " & CStr(ec.Rows(I)(2)) & " consists no PAN detail hence will not be imported")
                                        Else

                                            Dim orgote As String
                                            orgote = GeScaler("select org.orgid from organizationMaster org inner join OrgTDSDetail D on D.orgid = org.Orgid where D.Tan = '" & Replace(CStr(DataGridView1.Item(2, k).Value), "'", "''") & "'")
                                            My.Settings.gCurrentOrgID = orgote
                                            My.Settings.Save()
                                            ' I + 1 gives the data layer a 1-based position, so
                                            ' the first PAN row is passed as 1.
                                            EObj.UpdateDataTableOfDeductee(ec.Rows(I)(0), CmbOldOrg.SelectedValue, I + 1, orgote, My.Settings.gCurrentUserID)
                                        End If

                                    Else
                                        Me.Cursor = Cursors.Default
                                        Clslogger.LogInfo("Deductee " & CStr(ec.Rows(I)(2)) & " already exist and will not be imported")
                                        clsloggerDAL.Clslogger.LogInfo("Deductee " & CStr(ec.Rows(I)(2)) & " already exist and will not be imported")
                                        Me.Cursor = Cursors.WaitCursor
                                    End If
                                Next
                                Me.Cursor = Cursors.Default
                            End If

                        Else

                            ' An existing organization skips the PAN import, but its challans
                            ' below are still imported when RdbWithData is checked.
                            Me.Cursor = Cursors.Default
                            clsloggerDAL.Clslogger.LogInfo("Organization " & CmbOldOrg.SelectedValue & " already exist and will not be imported")
                            Clslogger.LogInfo("Organization Already Exist")
                        End If
                        Clslogger.LogInfo(k)
                        ' Challans are imported per selected organization, whether the
                        ' organization was just created or already existed.
                        If RdbWithData.Checked = True Then
                            Dim tds1 As DataTable = New DataTable
                            Dim tds2 As DataTable = New DataTable
                            tds1 = ReturnDTFromOld("", OpenFileDialog1.FileName, "Challandump", CmbOldOrg.SelectedValue)

                            Dim OrgID As String
                            OrgID = GeScaler("select org.orgid from organizationMaster org inner join OrgTDSDetail D on D.orgid = org.Orgid where D.Tan = '" & Replace(CStr(DataGridView1.Item(2, k).Value), "'", "''") & "'")
                            My.Settings.gCurrentOrgID = OrgID
                            My.Settings.Save()

                            If tds1.Rows.Count > 0 Then

                                For p = 0 To tds1.Rows.Count - 1
                                    tds2 = New DataTable

                                    ' Builds the key that ties annexure rows to this challan. For
                                    ' example, SerialNo 12, FormNo 26Q, SectionCode A, Quarter 2
                                    ' and FYID 7 give "12;26Q;A;2;7".
                                    Dim strser As String = tds1.Rows(p)("SerialNo").ToString & ";" & tds1.Rows(p)("FormNo").ToString & ";" & tds1.Rows(p)("SectionCode").ToString & ";" & tds1.Rows(p)("Quarter").ToString & ";" & tds1.Rows(p)("FYID").ToString

                                    If tds1.Rows(p)("FormNo").ToString = "24Q" Then
                                        ShowMessage("", MessageBoxButtons.OK)
                                    End If
                                    ' Only annexure rows matching this challan's key are read into
                                    ' tds2.
                                    tds2 = ReturnDTFromOld("", OpenFileDialog1.FileName, "2627_Annexure", CmbOldOrg.SelectedValue, strser)

                                    Dim Dtsds As New DataTable
                                    ' Receives the whole challan table together with index p
                                    ' rather than the single row, plus that challan's annexure
                                    ' rows.
                                    DataAccessLayer.General.ImportChallanFromOldApplication(tds1, tds2, My.Settings.gCurrentOrgID, p)

                                Next
                            End If
                        End If
                        Me.Cursor = Cursors.Default

                        ' Set once any ticked row has been handled; it decides between the
                        ' completion message and the "nothing selected" message.
                        TempFlag = True

                    End If
                Next

                ' If this changes the toggle state, ChekSelect_CheckedChanged runs and rewrites
                ' every tick according to the button's current text.
                ChekSelect.Checked = False
                If TempFlag = True Then
                    ShowMessage("Import Mechanism Completed", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)

                Else
                    Me.Cursor = Cursors.Default
                    ShowMessage("No Organization Selected to Import", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    ' With nothing selected, the dialog stays open so the user can tick rows and
                    ' retry.
                    Exit Sub
                End If
                ' The method keeps running after Dispose, to refresh the parent's organization
                ' grid and show the report.
                Me.Close()
                Me.Dispose()
                filldataGridView(frmTabParent.DgvOrg, "", "")

                clsloggerDAL.Clslogger.LogInfo("---------------------------Import Mechanism completed------------------------------------")
                ' Unlike the folder path, the error list here is embedded as a child of
                ' frmTabParent and shown modelessly.
                frmImportExcelErrorList.TopLevel = False
                frmImportExcelErrorList.Parent = frmTabParent
                frmImportExcelErrorList.TopMost = True
                frmImportExcelErrorList.BringToFront()
                frmImportExcelErrorList.Show()
                frmImportExcelErrorList.ShowRichTextBox("Old_application")

            Catch ex As Exception
                ' The inner catch also restores the cursor; the outer one only logs.
                Clslogger.LogInfo(ex)
                Me.Cursor = Cursors.Default
            End Try

        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub CmbOldOrg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbOldOrg.SelectedIndexChanged
        CmbOldOrg.Refresh()

    End Sub

    ''' <summary>
    ''' Index 1 shows "Select Folder" and index 0 shows "Start", both enabled. Index 2 runs the file
    ''' copy, and the button is left disabled. Any other index disables it and shows "Select
    ''' Organization".
    ''' </summary>
    Private Sub CmbFileType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbFileType.SelectedIndexChanged
        If CmbFileType.SelectedIndex = 1 Then
            BtnStart.Text = "Select Folder"
            BtnStart.Enabled = True
            Exit Sub
        Else
            BtnStart.Enabled = False
        End If
        BtnStart.Text = "Start"
        If CmbFileType.SelectedIndex = 0 Then
            BtnStart.Enabled = True
            Exit Sub
        Else
            BtnStart.Enabled = False
        End If
        If CmbFileType.SelectedIndex = 2 Then


            lblOrganization.Visible = True
            CmbOldOrg.Visible = True


            lblOrganization.Text = "List of Organization to be imported"
            OpenFileDialog1.Filter = "Microsoft Access Files (*.mdb)|"
            OpenFileDialog1.Title = "Select File to be imported"
            ' Cancelling the file picker marks the import dialog as closed on frmTabParent and
            ' closes this form.
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Else
                frmTabParent.CloseIMportDialog = True
                Me.Close()
                Exit Sub
            End If
            Dim dataFileName As String = "etds2009.mdb"
            ' Only the last 12 characters are compared, case-insensitively, with the 12-character
            ' "etds2009.mdb". So "C:\data\ETDS2009.MDB" passes, and so does any path ending in
            ' those characters, such as "xetds2009.mdb".
            Dim FileName As String = Strings.Right(OpenFileDialog1.FileName, 12)

            If UCase(FileName) <> UCase(dataFileName) Then
                If Len(FileName) > 0 Then
                    ShowMessage(" Wrong File Selection", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
                FrmTabMaster.CloseIMportDialog = True

                Exit Sub
            End If

            FrmTabMaster.CloseIMportDialog = True
            ' The array has nineteen slots, but only slots 0 to 17 are filled, so slot 18 is
            ' Nothing when the list reaches executeTransaction.
            Dim SmallCmdList(0 To 18) As String

            ' Each statement copies all rows of one table from the chosen Access file into the
            ' table of the same name. Because select * matches columns by position, source and
            ' target tables need the same column order.
            SmallCmdList(0) = "Insert into [ChallanSerial] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[ChallanSerial]"

            SmallCmdList(1) = "Insert into [ChallanTranSerial] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[ChallanTranSerial]"
            SmallCmdList(2) = "Insert into [DeducteeMaster] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[DeducteeMaster]"
            SmallCmdList(3) = "Insert into [DeducteeTransactions] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[DeducteeTransactions]"
            SmallCmdList(4) = "Insert into [EmployeeAllowances] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[EmployeeAllowances]"
            SmallCmdList(5) = "Insert into [EmployeeChapVIADetails] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[EmployeeChapVIADetails]"
            SmallCmdList(6) = "Insert into [EmployeesalaryDetails] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[EmployeesalaryDetails]"
            SmallCmdList(7) = "Insert into [HeadEntryTaxDeposit] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[HeadEntryTaxDeposit]"
            SmallCmdList(8) = "Insert into [MasterOtherTaxRate_1] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[MasterOtherTaxRate_1]"
            SmallCmdList(9) = "Insert into [MasterOtherTaxRate_old] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[MasterOtherTaxRate_old]"
            SmallCmdList(10) = "Insert into [OrganizationMaster] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[OrganizationMaster]"
            SmallCmdList(11) = "Insert into [OrgAuthorisedPersons] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[OrgAuthorisedPersons]"
            SmallCmdList(12) = "Insert into [OrgBankDetails] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[OrgBankDetails]"
            SmallCmdList(13) = "Insert into [OrgLog] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[OrgLog]"
            SmallCmdList(14) = "Insert into [OrgSeriesDetail] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[OrgSeriesDetail]"
            SmallCmdList(15) = "Insert into [OrgTDSDetail] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[OrgTDSDetail]"
            SmallCmdList(16) = "Insert into [TranChallanSerial] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[TranChallanSerial]"
            SmallCmdList(17) = "Insert into [AcknowledgementMaster] select * from [MS Access;Database=" + OpenFileDialog1.FileName + ";pwd=YOUR_DB_PASSWORD].[AcknowledgementMaster]"

            ' All eighteen copy statements are handed to executeTransaction together.
            ClsDLDataManager.executeTransaction(SmallCmdList)

        Else
            BtnStart.Enabled = False
            lblOrganization.Text = "Select Organization"
        End If

    End Sub
    ''' <summary>
    ''' Flips a "True"/"False" tick in column 0; the last grid row is never toggled, and any other
    ''' value is left unchanged.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Try
            If e.RowIndex <> DataGridView1.RowCount - 1 Then
                If e.ColumnIndex = 0 Then
                    If DataGridView1.CurrentCell.Value = "False" Then
                        DataGridView1.CurrentCell.Value = "True"
                    Else
                        If DataGridView1.CurrentCell.Value = "True" Then
                            DataGridView1.CurrentCell.Value = "False"
                        End If
                    End If

                End If

            End If

        Catch ex As Exception
            ' Only the message text is logged; the stack trace is dropped.
            Clslogger.LogInfo(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The action follows the button's text, not its toggle state: "Select All" ticks every row,
    ''' including the last one that cell clicks skip, and relabels itself "Deselect All", and the
    ''' reverse clears every tick.
    ''' </summary>
    Private Sub ChekSelect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChekSelect.ToggleStateChanged

        If ChekSelect.Text.ToLower = "Select all".ToLower Then
            ChekSelect.Text = "Deselect All"
            Dim i As Integer

            For i = 0 To DataGridView1.RowCount - 1
                DataGridView1.Item(0, i).Value = "True"

            Next
            Exit Sub
        Else
            If ChekSelect.Text.ToLower = "Deselect all".ToLower Then
                ChekSelect.Text = "Select All"
                Dim i As Integer
                For i = 0 To DataGridView1.RowCount - 1

                    DataGridView1.Item(0, i).Value = "False"


                Next
                Exit Sub
            End If
        End If
    End Sub
End Class
