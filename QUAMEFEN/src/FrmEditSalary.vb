' Lists the annexure-II salary rows of the current organization and financial year in a paged
' grid, and hangs every salary action off that grid: opening a year-specific salary-detail form,
' deleting, importing and exporting annexure-II Excel sheets, printing through frmSelectEmployee
' or frmAuthorisedReportInfo, recording quarterly acknowledgement numbers and launching external
' PDF utilities. Paging binds BindingSource1 to a list of empty DataTable clones, one per page,
' built by SetPagedDataSource from a row count; each position change makes RefreshGridData fetch
' just that page. State is shared mostly through globals and My.Settings: gCurrentFinyear picks
' form and template versions, gCurrentFormCode steers the print and acknowledgement paths, and
' G_DeducteeID names the employee a detail form works on. Option Compare Text makes the = and <>
' string tests here ignore case, so "pension details" matches "Pension Details"; String.IndexOf
' calls are not affected.
Option Compare Text

Imports System.Data.OleDb
Imports System.ComponentModel
Imports Microsoft.Win32
Imports DataAccessLayer
Imports FldRight.clsencrypt
Imports Telerik.WinControls.UI

Public Class FrmEditSalary

    ''' <summary>
    ''' Puts the host window title back to product and organization name, the same text the
    ''' salary-detail handlers set after they show a form.
    ''' </summary>
    Private Sub FrmEditSalary_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub
    ''' <summary>
    ''' F9 moves keyboard focus to the search-type list so the user can pick a filter without the
    ''' mouse.
    ''' </summary>
    Private Sub FrmEditSalary_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F9 Then
            TlsSearchType.Select()
            TlsSearchType.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Load order matters: the page size is selected and the paging list emptied before fillgrid
    ''' builds pages, and gCurrentFormCode is set to "16/16AA" afterwards, which the print,
    ''' acknowledgement and double-click handlers then branch on.
    ''' </summary>
    Private Sub FrmEditSalary_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)

        ' From financial year 2026 onward both TRACES PDF converter buttons are disabled, so their
        ' click handlers cannot be reached from the toolbar.
        If gCurrentFinyear >= 2026 Then
            ToolStripButton4.Enabled = False
            TracePartBPdfConvertor.Enabled = False
        End If

        ' Shows the current pageSize (25 unless changed) as the selected entry in the page-size
        ' list.
        ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.FindStringExact(pageSize)

        ' The binding source is detached and the page list emptied so that stale pages from an
        ' earlier organization or year are not shown while the grid reloads.
        BindingSource1.DataSource = Nothing
        tables.Clear()

        D_OrgCode = My.Settings.gCurrentOrgID.ToString
        If My.Settings.GFiancialYear = "2011" Then
            ToolStripDropDownButton1.Text = "Report 16"
        ElseIf My.Settings.GFiancialYear = "2012" Then
            ToolStripDropDownButton1.Text = "Report 16"
        Else
            ToolStripDropDownButton1.Text = "Report 16"
        End If

        ' iUpFlag gates a one-time recalculation for the whole organization: the deductee argument
        ' is empty here, unlike editSalary which passes one ID, and the flag is saved as True
        ' straight after, so later loads skip the call.
        If My.Settings.iUpFlag = False Then
            UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, "")
            My.Settings.iUpFlag = True
            My.Settings.Save()
        End If

        DgvEmp.BestFitColumns(BestFitColumnMode.DisplayedCells)
        Me.fillgrid()
        gCurrentFormCode = "16/16AA"

        ' A user whose UserAuthLevel is 2 loses edit, delete, ToolStripButton2 and the search
        ' type; DgvEmp_CellDoubleClick also exits early for that level, so editing cannot be
        ' reached by double-click either.
        If UserAuthLevel = 2 Then
            TlsEditChln.Enabled = False
            TlsDeleteChallan.Enabled = False
            ToolStripButton2.Enabled = False
            TlsSearchType.Enabled = False
        End If
        ' Focus calls are wrapped so that a failure here cannot abort the rest of the load.
        Try
            pnlAcknowledgement.Visible = False
            TlsEditChln.Select()
            RadCommandBar1.Focus()

        Catch ex As Exception

        End Try

        ' The end state is Collapsed, so the list type element takes no space in the command bar;
        ' TlsListType_TextChanged stays wired but is not reachable from the bar.
        TlsListType.Visibility = Telerik.WinControls.ElementVisibility.Hidden
        TlsListType.Visibility = Telerik.WinControls.ElementVisibility.Collapsed


        ' Landlord and lender imports are offered only from 2016, and superannuation from 2013;
        ' earlier years collapse those menu items so they leave no gap.
        If gCurrentFinyear < 2016 Then
            LandlordToolStripMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Hidden
            LenderToolStripMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Hidden
            LandlordToolStripMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            LenderToolStripMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Else
            LandlordToolStripMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
            LenderToolStripMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        End If
        If gCurrentFinyear >= 2013 Then
            SuperannuationToolStripMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Visible
        Else
            SuperannuationToolStripMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Hidden
            SuperannuationToolStripMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        End If


        ' Both export menus are stripped of their sub-items and arrows, so clicking them runs
        ' their own Click handlers with OldOrNew left at "", which always picks the .xls template
        ' rather than .xlsm.
        ExportWIthDataToolStripMenuItem.Items.Clear()
        ExportStructureToolStripMenuItem.Items.Clear()

        ' The .xlsm annexure-II import entry and its separator are collapsed, although
        ' ImportAnnexureIIStripMenu_Click is still wired.
        ImportAnnexureIIStripMenu.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        RadMenuSeparatorItem1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

        ExportStructureToolStripMenuItem.ShowArrow = False
        ExportWIthDataToolStripMenuItem.ShowArrow = False

    End Sub
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmMergeForm16.ShowDialog()
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Clears G_DeducteeID so the detail form opens with no deductee chosen, then picks the form by
    ''' year. Case order matters because Is &gt;= tests are checked top down: 2025 falls to
    ''' FrmSalaryDetails2024, 2019 to FrmSalaryDetails2018, 2013 to 2017 to FrmSalaryDetails2013,
    ''' and anything below 2013 to FrmSalaryDetails.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        My.Settings.G_DeducteeID = ""
        FrmRegular.Text = sProdName & gCurrentOrgName & " -Salary Details"

        Dim obj As Object
        Select Case gCurrentFinyear
            Case Is >= 2026
                obj = FrmSalaryDetails2026
            Case Is >= 2024
                obj = FrmSalaryDetails2024
            Case Is >= 2021
                obj = FrmSalaryDetails2021
            Case Is >= 2018
                obj = FrmSalaryDetails2018
            Case 2013, 2014, 2015, 2016, 2017
                obj = FrmSalaryDetails2013
            Case Else
                obj = FrmSalaryDetails
        End Select
        ' TopLevel must be False before the form goes into PnlMain, because WinForms refuses to
        ' add a top-level form to a control collection. Show returns at once for the hosted form,
        ' so the title restored below replaces the " -Salary Details" text immediately.
        obj.TopLevel = False
        FrmRegular.PnlMain.Controls.Add(obj)
        obj.Dock = DockStyle.Fill
        obj.ShowInTaskbar = False
        obj.Show()
        obj.BringToFront()
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub
    ''' <summary>
    ''' Runs only when FindJava returns True. It resets the current user's .jar file association so
    ''' that .jar files open through the "jarfile" ProgID, then starts the Form 16 converter found
    ''' under the application folder, passing two quoted drive roots as arguments.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If FindJava() = False Then
            Exit Sub
        End If
        Dim ChangeExeCutable As New System.Diagnostics.Process
        Dim exePath As String = String.Empty
        Dim key As RegistryKey = Registry.CurrentUser
        Try
            ' OpenSubKey with True opens the key writable; when the key does not exist it returns
            ' Nothing and the association is left untouched.
            key = key.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.jar", True)
            If key IsNot Nothing Then
                Try
                    ' UserChoice, if present, would keep overriding the association written below;
                    ' a missing subkey throws, and that is ignored.
                    key.DeleteSubKey("UserChoice")
                Catch ex As Exception
                End Try
                ' When the key has no default value, GetValue returns Nothing and ToString throws;
                ' the outer Catch swallows it, so neither SetValue runs, but the utility below is
                ' still started.
                exePath = key.GetValue(String.Empty).ToString()
                key.SetValue("", "jarfile", RegistryValueKind.String)
                key.SetValue("Progid", "jarfile", RegistryValueKind.String)
            End If
        Catch
        End Try

        Dim startInfo As New ProcessStartInfo()
        Dim sysUtillityHost As New Process()
        sysUtillityHost.StartInfo.FileName = My.Application.Info.DirectoryPath & TracesForm16PdfConverterUtility
        sysUtillityHost.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
        ' The resulting argument string is "C:\" "D:\" with each root in its own quotes.
        sysUtillityHost.StartInfo.Arguments = """" & "C:\" & """ """ & "D:\" & """"
        sysUtillityHost.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        sysUtillityHost.Start()
    End Sub
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click

        Dim FrmNsdl As New FrmNsdlPdfFiles
        FrmNsdl.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Position 0 means no filter: the search box is cleared and disabled and the grid reloads at
    ''' once. Other positions only enable the box; fillgrid and RefreshGridData pass TlsSearch.Text
    ''' as the first, second or third filter for positions 1, 2 and 3, and the reload waits for
    ''' TlsGo.
    ''' </summary>
    Private Sub TlsSearchType_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles TlsSearchType.SelectedIndexChanged
        Select Case e.Position
            Case 0
                TlsSearch.Text = ""
                TlsSearch.Enabled = False
                fillgrid()
            Case Else
                TlsSearch.Text = ""
                TlsSearch.Enabled = True
        End Select
    End Sub
    Private Sub TlsEditChln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsEditChln.Click
        editSalary()
    End Sub
    ''' <summary>
    ''' Asks for confirmation and reloads the grid only when DeleteSalary reports success; a failed
    ''' delete shows no message.
    ''' </summary>
    Private Sub TlsDeleteChallan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsDeleteChallan.Click
        If DgvEmp.RowCount > 0 Then
            If ShowMessage("Do you wish to delete the selected Salary", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.No Then
                Exit Sub
            End If
            If Me.DeleteSalary = True Then
                ShowMessage("Selected Salary Deleted Succesfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Me.fillgrid()
            End If

        End If

    End Sub
    ''' <summary>
    ''' MTR and SumaryTaxDedEmp form codes are kept as they are, while any other code is forced back
    ''' to "16/16AA" before printing; SSelectAll records which print scope was chosen.
    ''' </summary>
    Private Sub ForSelectedEmployeesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForSelectedEmployeesToolStripMenuItem.Click
        If gCurrentFormCode <> "MTR" And gCurrentFormCode <> "SumaryTaxDedEmp" Then
            gCurrentFormCode = "16/16AA"
        End If
        SSelectAll = "For Selected Employees"
        PrintSelectedEmployees()
    End Sub
    Private Sub ForAllEmployeesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForAllEmployeesToolStripMenuItem.Click
        If gCurrentFormCode <> "MTR" And gCurrentFormCode <> "SumaryTaxDedEmp" Then
            gCurrentFormCode = "16/16AA"
        End If
        SSelectAll = "For All Employees"
        PrintAllEmployees()
    End Sub
    ''' <summary>
    ''' Saves the four acknowledgement numbers by deleting the stored row for organization, form
    ''' name and year and then adding a fresh one, so a save always replaces rather than duplicates.
    ''' Nothing is written unless validateAcknowledgementNumber passes and an organization ID is
    ''' set.
    ''' </summary>
    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        Try
            If validateAcknowledgementNumber() = True Then

                If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then

                    If gCurrentFormCode = "16/16AA" Then
                        AckFormName = "24Q"
                    ElseIf gCurrentFormCode = "16A" Then

                    End If

                    D_OrgCode = My.Settings.gCurrentOrgID.ToString
                    'delete
                    If gCurrentFormCode = "16/16AA" Then
                        ' The year key is the first four characters of gCurrentFinyear, so 2024
                        ' gives "2024"; for 16/16AA it is round-tripped through CInt, for 16A it
                        ' is passed as the string.
                        rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, CInt(Microsoft.VisualBasic.Left(gCurrentFinyear, 4)).ToString)
                        rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), CInt(Microsoft.VisualBasic.Left(gCurrentFinyear, 4)).ToString, Trim(txtFirstQ.Text), Trim(txtSecondQ.Text), Trim(txtThirdQ.Text), Trim(txtFourthQ.Text))
                    ElseIf gCurrentFormCode = "16A" Then
                        rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Microsoft.VisualBasic.Left(gCurrentFinyear, 4))
                        rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Microsoft.VisualBasic.Left(gCurrentFinyear, 4), Trim(txtFirstQ.Text), Trim(txtSecondQ.Text), Trim(txtThirdQ.Text), Trim(txtFourthQ.Text))
                    End If


                    ' The placeholder text goes into an empty fourth box only after the save, so
                    ' it appears in the box and in AckNumber_4 but not in the row just written.
                    ' Years 2011 and 2012 leave the box empty.
                    If txtFourthQ.Text = String.Empty Then
                        If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                        Else
                            txtFourthQ.Text = "Not available as the last quarterly statement is yet to be furnished"
                        End If
                    End If
                    ' Keeps the panel inside the form: with a form width of 800 and a panel width
                    ' of 300, a Left of 600 is pulled back to 500.
                    If pnlAcknowledgement.Left > Me.Width - pnlAcknowledgement.Width Then
                        pnlAcknowledgement.Left = Me.Width - pnlAcknowledgement.Width
                    End If
                    pnlAcknowledgement.Visible = False
                Else
                    getMessageBox("No Organization Selected to add Ackhnowledgment Number")
                    Exit Sub
                End If
            End If

            ' These assignments run whether or not validation passed, so the AckNumber globals
            ' always take whatever the four boxes hold at this point.
            AckNumber_1 = txtFirstQ.Text
            AckNumber_2 = txtSecondQ.Text
            AckNumber_3 = txtThirdQ.Text
            AckNumber_4 = txtFourthQ.Text

        Catch ex As Exception

            Clslogger.LogInfo(ex)
            getErrorMsg()
        End Try

    End Sub
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        pnlAcknowledgement.Visible = False

    End Sub
    ''' <summary>
    ''' Loads any stored numbers first, then clamps and shows the panel; the panel is shown here
    ''' even when fillAchnoledgement found a row and hid it.
    ''' </summary>
    Private Sub tlsBtnAcknowledgment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnAcknowledgment.Click
        Me.fillAchnoledgement()

        If pnlAcknowledgement.Left > Me.Width - pnlAcknowledgement.Width Then
            pnlAcknowledgement.Left = Me.Width - pnlAcknowledgement.Width
        End If

        pnlAcknowledgement.Visible = True
        txtFirstQ.Focus()
        txtFirstQ.Select()
    End Sub

    Private Sub TlsGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsGo.Click
        fillgrid()
    End Sub

    ''' <summary>
    ''' Attached in the constructor; cancelling stops the command bar's customize menu from opening.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As CancelEventArgs)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Opens the attachment form for the current organization and form code with an empty TranID;
    ''' it does nothing when the grid has no rows.
    ''' </summary>
    Private Sub CommandBarButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton1.Click
        If DgvEmp.RowCount = 0 Then
            Exit Sub
        End If
        Dim attachFilesForm As New FrmAttachFiles
        attachFilesForm.TranType = 4
        attachFilesForm.OrgID = My.Settings.gCurrentOrgID.ToString
        attachFilesForm.TranID = ""
        attachFilesForm.iFrmCode = gCurrentFormCode
        attachFilesForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Header-row clicks and UserAuthLevel 2 users are ignored. When reportedit is "new" the
    ''' double-click edits the salary; otherwise it opens frmAuthorisedReportInfo for the clicked
    ''' row's EmpID.
    ''' </summary>
    Private Sub DgvEmp_CellDoubleClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvEmp.CellDoubleClick
        If TypeOf e.Row Is Telerik.WinControls.UI.GridViewTableHeaderRowInfo Then
            Return
        End If
        If UserAuthLevel = 2 Then
            Exit Sub
        End If

        If reportedit = "new" Then
            editSalary()
        Else

            If gCurrentFormCode <> "MTR" And gCurrentFormCode <> "SumaryTaxDedEmp" Then
                gCurrentFormCode = "16/16AA"
            End If
            ' Writes D_OrgCode, taken from settings on load, back into My.Settings before the
            ' report form reads it.
            My.Settings.gCurrentOrgID = D_OrgCode
            frmAuthorisedReportInfo.D_OrgCode = D_OrgCode


            If gCurrentFinyear > 2017 Then
                frmAuthorisedReportInfo.empid = e.Row.Cells("EmpID").Value.ToString
            Else
                frmAuthorisedReportInfo.empid = e.Row.Cells("EmpID").Value.ToString
            End If
            frmAuthorisedReportInfo.ShowDialog(Me)
        End If

    End Sub

    ''' <summary>
    ''' Suppresses the grid's context menu only when it is opened on a row header cell; data cells
    ''' keep their menu.
    ''' </summary>
    Private Sub DgvEmp_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvEmp.ContextMenuOpening


        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Reading Me.Handle here forces the window handle to be created so that its extended style can
    ''' be changed before the form is shown.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        ' Get the existing window style.
        ''This is to avoid flickering while reloading form
        Dim currentStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED is OR-ed in so the other extended style bits are kept; the window then
        ' paints its child controls double-buffered, which avoids flicker when the grid reloads.
        currentStyle = currentStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, currentStyle)

        ' The handler is attached here rather than with Handles because it targets a nested menu
        ' of RadCommandBar1, which exists only after InitializeComponent.
        AddHandler Me.RadCommandBar1.CustomizeContextMenu.DropDownOpening, New System.ComponentModel.CancelEventHandler(AddressOf CustomizeContextMenu_DropDownOpening)

    End Sub
    ''' <summary>
    ''' Imports an .xlsm annexure-II workbook and hands the resulting DataSet to FrmImportExcel
    ''' under the type "ANNEXUREII".
    ''' </summary>
    Private Sub ImportAnnexureIIStripMenu_Click(sender As Object, e As EventArgs) Handles ImportAnnexureIIStripMenu.Click

        Dim XO As New OpenFileDialog
        With XO
            .Filter = "Excel Files(*.xlsm)|*.xlsm"
            .Title = sProdName
            .FileName = "annexure-II format.xlsm"
        End With
        If XO.ShowDialog() = DialogResult.OK Then
            ' FileName is a full path, so a valid pick such as "C:\data\annexure-II format.xlsm"
            ' finds the text at index 8 and passes, while "C:\data\book.xlsm" gives -1 and is
            ' rejected. String.IndexOf is case-sensitive regardless of Option Compare Text.
            If XO.FileName.IndexOf("annexure-II format") < 1 Then
                If XO.FileName = "" Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    Me.Cursor = Cursors.Default
                    ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

            End If
            Dim ExcelDataManager As New ClsDLDataManager
            Dim DSExcelData As DataSet = New DataSet
            Dim em As String = ""
            Dim ae As String = ""
            ' The reader is always called with the fixed year 2013; for years below 2013 a
            ' workbook that contains a "347B" column is rejected as the wrong format.
            DSExcelData = ExcelDataManager.FetchExcelData2013FullTemplate(XO.FileName, "", 1, 2013, "")
            Select Case gCurrentFinyear
                Case Is < 2013
                    If DSExcelData.Tables(0).Columns.Contains("347B") Then
                        ShowMessage("Invalid File Format !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        DSExcelData = Nothing
                        Exit Sub
                    End If
            End Select

            If Not IsNothing(DSExcelData) Then
                FrmImportExcel.DSOrg = DSExcelData
                FrmImportExcel.sImpType = "ANNEXUREII"
                FrmImportExcel.ShowDialog(Me)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Re-runs calculations for each salary ID collected by the last Excel import. Per ID it sets
    ''' G_DeducteeID, recalculates tax, then shows the year's detail form inside PnlMain with
    ''' IsImportFromExcelData True and a "please wait" label on top, and finally closes and disposes
    ''' the form. Only years from 2021 get a form in the Select Case.
    ''' </summary>
    Private Sub PerformCal_Click(sender As Object, e As EventArgs) Handles PerformCalc.Click

        If ClsDLTransaction.SalaryImportedIds IsNot Nothing Then

            If ClsDLTransaction.SalaryImportedIds.Length > 0 Then
                For Each ImportedId In ClsDLTransaction.SalaryImportedIds
                    My.Settings.G_DeducteeID = Convert.ToString(ImportedId)
                    UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, My.Settings.G_DeducteeID.ToString)
                    Dim obj
                    Select Case gCurrentFinyear
                        Case Is >= 2026
                            obj = FrmSalaryDetails2026
                        Case Is >= 2024
                            obj = FrmSalaryDetails2024
                        Case Is >= 2021
                            obj = FrmSalaryDetails2021
                    End Select
                    ' The flag is True only across Show, so whatever the detail form does for
                    ' imported data happens while it is shown here and before it is closed.
                    obj.IsImportFromExcelData = True
                    obj.TopLevel = False
                    FrmRegular.PnlMain.Controls.Add(obj)
                    Dim lbl As New Label
                    FrmRegular.PnlMain.Controls.Add(lbl)
                    With lbl
                        .Name = "Label"
                        .Text = "Please wait updating calculation in records..."
                        .Dock = DockStyle.Fill
                        .TextAlign = ContentAlignment.MiddleCenter
                        .Font = New Font("Comic Sans MS", 22, FontStyle.Bold)
                        .ForeColor = Color.LightGray
                    End With
                    lbl.BringToFront()
                    obj.Dock = DockStyle.Fill
                    obj.ShowInTaskbar = False
                    obj.Show()
                    FrmRegular.Text = sProdName & "-" & gCurrentOrgName
                    obj.IsImportFromExcelData = False
                    obj.Close()
                    obj.Dispose()
                    ' Disposes the Label controls found in PnlMain so the wait label added for
                    ' this ID does not pile up across iterations.
                    For Each ctrl As Control In FrmRegular.PnlMain.Controls
                        Dim lblCtrl As Label = TryCast(ctrl, Label)
                        If (lblCtrl IsNot Nothing) Then
                            lblCtrl.Dispose()
                        End If
                    Next
                Next
                ShowMessage("Calculation process completed.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If

        Else
            ShowMessage("No excel import data exists.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Refuses the import when the organization has no deductee: a null or DBNull scalar becomes ""
    ''' through Convert.ToString, so its length is 0.
    ''' </summary>
    Private Sub SalaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalaryToolStripMenuItem.Click
        Try
            Dim CheckDeducteeCount As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))
            If Len(CheckDeducteeCount) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim XO As New OpenFileDialog
            With XO
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-II format.xls"
            End With
            If XO.ShowDialog() = DialogResult.OK Then
                ' Same filename check as ImportAnnexureIIStripMenu_Click: the path must contain
                ' "annexure-II format" at index 1 or later.
                If XO.FileName.IndexOf("annexure-II format") < 1 Then
                    If XO.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If

                End If
                Dim ExcelDataManager As New ClsDLDataManager
                Dim DSExcelData As DataSet = New DataSet
                Dim em As String = ""
                Dim ae As String = ""
                DSExcelData = ExcelDataManager.FetchExcelData(XO.FileName, "SALARY", 1, 0)
                Select Case gCurrentFinyear
                    Case Is < 2013
                        ' For years before 2013, a sheet holding a "347B" column is rejected.
                        If DSExcelData.Tables(0).Columns.Contains("347B") Then
                            ShowMessage("Invalid File Format !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                            DSExcelData = Nothing
                            Exit Sub
                        End If
                End Select

                If Not IsNothing(DSExcelData) Then
                    DSExcelData.Tables(0).TableName = "SALARY"
                    ' Deleting the first row and then calling AcceptChanges removes that row from
                    ' the table before FrmImportExcel sees it. An empty sheet makes Rows(0) throw,
                    ' which the Catch reports through getErrorMsg.
                    DSExcelData.Tables(0).Rows(0).Delete()
                    DSExcelData.AcceptChanges()
                    FrmImportExcel.DSOrg = DSExcelData
                    FrmImportExcel.sImpType = "SALARY"
                    FrmImportExcel.ShowDialog(Me)
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Perquisite import follows the salary import steps, reading the "PERQUISITES" sheet and
    ''' dropping its first row, without the 2013 column check.
    ''' </summary>
    Private Sub PerquisiteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerquisiteToolStripMenuItem.Click
        Try
            Dim CheckDeducteeCount As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))
            If Len(CheckDeducteeCount) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim XO As New OpenFileDialog
            With XO
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-II format.xls"
            End With
            If XO.ShowDialog() = DialogResult.OK Then
                If XO.FileName.IndexOf("annexure-II format") < 1 Then
                    If XO.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If

                End If
                Dim ExcelDataManager As New ClsDLDataManager
                Dim DSExcelData As DataSet = New DataSet
                Dim em As String = ""
                Dim ae As String = ""
                DSExcelData = ExcelDataManager.FetchExcelData(XO.FileName, "PERQUISITES", 1, 0)
                If Not IsNothing(DSExcelData) Then
                    DSExcelData.Tables(0).TableName = "PERQUISITES"
                    DSExcelData.Tables(0).Rows(0).Delete()
                    DSExcelData.AcceptChanges()
                    FrmImportExcel.DSOrg = DSExcelData
                    FrmImportExcel.sImpType = "PERQUISITES"
                    FrmImportExcel.ShowDialog(Me)
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Allowance import passes gCurrentFinyear to FetchExcelData and, unlike the salary and
    ''' perquisite imports, keeps the first row of the sheet.
    ''' </summary>
    Private Sub AllowanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllowanceToolStripMenuItem.Click
        Try

            Dim CheckDeducteeCount As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))
            If Len(CheckDeducteeCount) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim XO As New OpenFileDialog
            With XO
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-II format.xls"
            End With
            If XO.ShowDialog() = DialogResult.OK Then
                If XO.FileName.IndexOf("annexure-II format") < 1 Then
                    If XO.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If

                End If

                Dim ExcelDataManager As New ClsDLDataManager
                Dim DSExcelData As DataSet = New DataSet
                Dim em As String = ""
                Dim ae As String = ""
                DSExcelData = ExcelDataManager.FetchExcelData(XO.FileName, "ALLOWANCES", 1, gCurrentFinyear)
                If Not IsNothing(DSExcelData) Then
                    DSExcelData.Tables(0).TableName = "ALLOWANCES"
                    FrmImportExcel.DSOrg = DSExcelData
                    FrmImportExcel.sImpType = "ALLOWANCES"
                    FrmImportExcel.ShowDialog(Me)
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Imports the 80C, 80CCC and 80CCD deduction sheet; from 2012 onward the section text in the
    ''' third column is normalized before hand-off.
    ''' </summary>
    Private Sub Deduction80CToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Deduction80CToolStripMenuItem.Click
        Try
            Dim CheckDeducteeCount As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))
            If Len(CheckDeducteeCount) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim XO As New OpenFileDialog
            With XO
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-II format.xls"
            End With
            If XO.ShowDialog() = DialogResult.OK Then
                If XO.FileName.IndexOf("annexure-II format") < 1 Then
                    If XO.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If

                End If
                Dim ExcelDataManager As New ClsDLDataManager
                Dim DSExcelData As DataSet = New DataSet
                Dim em As String = ""
                Dim ae As String = ""
                DSExcelData = ExcelDataManager.FetchExcelData(XO.FileName, "DEDUCTIONS VIA 80C,80CCC,80CCD", 1, gCurrentFinyear)
                If Not IsNothing(DSExcelData) Then
                    DSExcelData.Tables(0).TableName = "DEDUCTIONS VIA 80C,80CCC,80CCD"
                    If gCurrentFinyear >= 2012 Then
                        If DSExcelData.Tables("DEDUCTIONS VIA 80C,80CCC,80CCD").Rows.Count > 0 Then
                            For i = 0 To DSExcelData.Tables("DEDUCTIONS VIA 80C,80CCC,80CCD").Rows.Count - 1
                                ' The value is compared in upper case, so "80ccd" or "80CCD"
                                ' becomes "80CCD(1)", while "80CCD(2)" or "80C" is left as it is.
                                If DSExcelData.Tables("DEDUCTIONS VIA 80C,80CCC,80CCD").Rows(i).Item(2).ToString.ToUpper = "80CCD" Then
                                    DSExcelData.Tables("DEDUCTIONS VIA 80C,80CCC,80CCD").Rows(i).Item(2) = "80CCD(1)"
                                End If
                            Next
                        End If
                    End If

                    FrmImportExcel.DSOrg = DSExcelData
                    FrmImportExcel.sImpType = "DEDUCTIONS VIA 80C,80CCC,80CCD"
                    FrmImportExcel.ShowDialog(Me)
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Other deductions import; it passes gCurrentFinyear and keeps every row.
    ''' </summary>
    Private Sub DeductionsOTHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeductionsOTHToolStripMenuItem.Click
        Try
            Dim CheckDeducteeCount As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))
            If Len(CheckDeducteeCount) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim XO As New OpenFileDialog
            With XO
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-II format.xls"
            End With
            If XO.ShowDialog() = DialogResult.OK Then
                If XO.FileName.IndexOf("annexure-II format") < 1 Then
                    If XO.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If

                End If
                Dim ExcelDataManager As New ClsDLDataManager
                Dim DSExcelData As DataSet = New DataSet
                Dim em As String = ""
                Dim ae As String = ""
                DSExcelData = ExcelDataManager.FetchExcelData(XO.FileName, "DEDUCTIONS OTHER VIA", 1, gCurrentFinyear)
                If Not IsNothing(DSExcelData) Then
                    DSExcelData.Tables(0).TableName = "DEDUCTIONS OTHER VIA"
                    FrmImportExcel.DSOrg = DSExcelData
                    FrmImportExcel.sImpType = "DEDUCTIONS OTHER VIA"
                    FrmImportExcel.ShowDialog(Me)
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Landlord details import, passing 0 for the year; the menu item is only visible from 2016.
    ''' </summary>
    Private Sub LandlordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LandlordToolStripMenuItem.Click
        Try
            Dim CheckDeducteeCount As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))
            If Len(CheckDeducteeCount) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim XO As New OpenFileDialog
            With XO
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-II format.xls"
            End With
            If XO.ShowDialog() = DialogResult.OK Then
                If XO.FileName.IndexOf("annexure-II format") < 1 Then
                    If XO.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If

                End If
                Dim ExcelDataManager As New ClsDLDataManager
                Dim DSExcelData As DataSet = New DataSet
                Dim em As String = ""
                Dim ae As String = ""
                DSExcelData = ExcelDataManager.FetchExcelData(XO.FileName, "LANDLORD DETAILS", 1, 0)
                If Not IsNothing(DSExcelData) Then
                    DSExcelData.Tables(0).TableName = "LANDLORD DETAILS"
                    FrmImportExcel.DSOrg = DSExcelData
                    FrmImportExcel.sImpType = "LANDLORD DETAILS"
                    FrmImportExcel.ShowDialog(Me)
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Lender details import; same steps and year gating as the landlord import.
    ''' </summary>
    Private Sub LenderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LenderToolStripMenuItem.Click
        Try
            Dim CheckDeducteeCount As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))
            If Len(CheckDeducteeCount) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim XO As New OpenFileDialog
            With XO
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-II format.xls"
            End With
            If XO.ShowDialog() = DialogResult.OK Then
                If XO.FileName.IndexOf("annexure-II format") < 1 Then
                    If XO.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If

                End If
                Dim ExcelDataManager As New ClsDLDataManager
                Dim DSExcelData As DataSet = New DataSet
                Dim em As String = ""
                Dim ae As String = ""
                DSExcelData = ExcelDataManager.FetchExcelData(XO.FileName, "LENDER DETAILS", 1, 0)
                If Not IsNothing(DSExcelData) Then
                    DSExcelData.Tables(0).TableName = "LENDER DETAILS"
                    FrmImportExcel.DSOrg = DSExcelData
                    FrmImportExcel.sImpType = "LENDER DETAILS"
                    FrmImportExcel.ShowDialog(Me)
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Superannuation fund import; the menu item is only visible from 2013.
    ''' </summary>
    Private Sub SuperannuationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SuperannuationToolStripMenuItem.Click
        Try
            Dim CheckDeducteeCount As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))
            If Len(CheckDeducteeCount) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim XO As New OpenFileDialog
            With XO
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-II format.xls"
            End With
            If XO.ShowDialog() = DialogResult.OK Then
                If XO.FileName.IndexOf("annexure-II format") < 1 Then
                    If XO.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If

                End If
                Dim ExcelDataManager As New ClsDLDataManager
                Dim DSExcelData As DataSet = New DataSet
                Dim em As String = ""
                Dim ae As String = ""
                DSExcelData = ExcelDataManager.FetchExcelData(XO.FileName, "SUPERANNUATION FUND", 1, 0)
                If Not IsNothing(DSExcelData) Then
                    DSExcelData.Tables(0).TableName = "SUPERANNUATION FUND"
                    FrmImportExcel.DSOrg = DSExcelData
                    FrmImportExcel.sImpType = "SUPERANNUATION FUND"
                    FrmImportExcel.ShowDialog(Me)
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Exports an empty annexure-II template chosen by year. OldOrNew matters only from 2020: 2022
    ''' with "" gives "annexure-II format24Q2020.xls", while 2024 with "XLSM" gives "annexure-II
    ''' format24Q2018.xlsm". When called by Handles, OldOrNew keeps its default "".
    ''' </summary>
    Private Sub ExportStructureToolStripMenuItem_Click(sender As Object, e As EventArgs, Optional ByVal OldOrNew As String = "") Handles ExportStructureToolStripMenuItem.Click
        Select Case gCurrentFinyear

            Case Is >= 2024
                If OldOrNew = "XLSM" Then
                    ExportFile("annexure-II format24Q2018.xlsm", gCurrentFormCode)
                Else
                    ExportFile("annexure-II format24Q2024.xls", gCurrentFormCode)
                End If


            Case Is >= 2020

                If OldOrNew = "XLSM" Then
                    ExportFile("annexure-II format24Q2018.xlsm", gCurrentFormCode)
                Else
                    ExportFile("annexure-II format24Q2020.xls", gCurrentFormCode)
                End If

            Case Is >= 2018
                ExportFile("annexure-II format24Q2018.xls", gCurrentFormCode)
            Case 2013, 2014, 2015, 2016, 2017
                ExportFile("annexure-II format24Q.xls", gCurrentFormCode)

            Case Else
                ExportFile("annexure-II format.xls", gCurrentFormCode)
        End Select

    End Sub

    ''' <summary>
    ''' The four RadMenuItem handlers pass an explicit "XLS" or "XLSM" into the two export routines;
    ''' Load clears these items out of the export menus.
    ''' </summary>
    Private Sub RadMenuItem1_Click(sender As Object, e As EventArgs) Handles RadMenuItem1.Click
        ExportStructureToolStripMenuItem_Click(sender, e, "XLS")
    End Sub
    Private Sub RadMenuItem2_Click(sender As Object, e As EventArgs) Handles RadMenuItem2.Click
        ExportStructureToolStripMenuItem_Click(sender, e, "XLSM")
    End Sub
    Private Sub RadMenuItem4_Click(sender As Object, e As EventArgs) Handles RadMenuItem4.Click
        ExportWIthDataToolStripMenuItem_Click(sender, e, "XLS")
    End Sub
    Private Sub RadMenuItem3_Click(sender As Object, e As EventArgs) Handles RadMenuItem3.Click
        ExportWIthDataToolStripMenuItem_Click(sender, e, "XLSM")
    End Sub

    ''' <summary>
    ''' Exports the template filled with data for the Empid values now in the grid; since the grid
    ''' holds one page, only that page's employees are sent. GetEmpIDtoExport runs before the row
    ''' check, so SalId is rebuilt even when the export is refused.
    ''' </summary>
    Private Sub ExportWIthDataToolStripMenuItem_Click(sender As Object, e As EventArgs, Optional ByVal OldOrNew As String = "") Handles ExportWIthDataToolStripMenuItem.Click
        Try
            GetEmpIDtoExport()
            If DgvEmp.RowCount = 0 Then
                ShowMessage("No Data To Export", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If IsNothing(SalId) Then
                ShowMessage("No Deductee Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            Dim FileName As String = ""

            ' Only the suffix is chosen here and appended to "annexure-II format": 2019 gives
            ' "annexure-II format24Q2018.xls", and years below 2013 give "annexure-II format.xls".
            Select Case gCurrentFinyear
                Case Is >= 2024
                    If OldOrNew = "XLSM" Then
                        FileName = "24Q2018.xlsm"
                    Else
                        FileName = "24Q2024.xls"
                    End If


                Case Is >= 2020
                    If OldOrNew = "XLSM" Then
                        FileName = "24Q2018.xlsm"
                    Else
                        FileName = "24Q2020.xls"
                    End If

                Case Is >= 2018
                    FileName = "24Q2018.xls"
                Case 2013, 2014, 2015, 2016, 2017
                    FileName = "24Q.xls"
                Case Else
                    FileName = ".xls"
            End Select
            ExportSalFile("annexure-II format" & FileName, SalId, "24Q", OldOrNew)
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the page list the BindingNavigator counts. Each entry is an empty schema clone; the
    ''' rows shown come from RefreshGridData, not from these tables.
    ''' </summary>
    Private Sub SetPagedDataSource(ByVal dtn As DataTable)

        ' Top padding keeps the grid clear of the navigator strip, and DoEvents lets the strip
        ' repaint before the page list is rebuilt.
        DgvEmp.Padding = New Padding(0, BindingNavigator1.Height, 0, 0)
        BindingNavigator1.Visible = True

        Application.DoEvents()

        ' Page count comes from the "counts" column of the first row, so dtn must hold at least
        ' one row. With 60 records and pageSize 25, 60 / 25 = 2.4 and Math.Ceiling gives 3. The loop
        ' then runs 0 to 2 and adds three page entries.
        Dim amountOfPages As Decimal = Convert.ToDecimal(Convert.ToInt64(dtn.Rows(0)("counts")) / pageSize)
        ' A count of 0 gives a Ceiling of 0 and num = -1, so the loop adds no pages and the
        ' navigator shows none.
        Dim num As Int64 = Math.Ceiling(amountOfPages) - 1
        tables.Clear()
        For i As Int64 = 0 To num

            tables.Add(dtn.Clone)
        Next

        BindingNavigator1.BindingSource = BindingSource1
        BindingSource1.DataSource = tables
    End Sub
    ''' <summary>
    ''' Reloads the grid in two steps: RefreshGridData fetches the current page, then a second
    ''' GetAnnexureIIData call with arguments 0 and 1 returns the table whose first row carries the
    ''' "counts" value that SetPagedDataSource turns into pages. Data is fetched only while
    ''' FirstTimeLoad is False.
    ''' </summary>
    Friend Sub fillgrid()
        If FirstTimeLoad = False Then

            DgvEmp.DataSource = Nothing
            RefreshGridData()
            Dim dt As New DataTable
            Dim Ds As New DataSet
            ' IIf evaluates both branches, but only the filter slot matching the selected search
            ' type (1, 2 or 3) receives TlsSearch.Text; the other slots get "".
            Ds = ClsDLDataManager.GetAnnexureIIData(My.Settings.gCurrentOrgID, gCurrentFinyear, 0, 1, pageSize, IIf(TlsSearchType.SelectedIndex = 1, TlsSearch.Text, ""), IIf(TlsSearchType.SelectedIndex = 2, TlsSearch.Text, ""), IIf(TlsSearchType.SelectedIndex = 3, TlsSearch.Text, ""))
            dt = Ds.Tables(0)
            SetPagedDataSource(dt)
        End If

        ' Column index 4 and the ID columns are hidden once columns exist; a grid with no columns
        ' skips this.
        If DgvEmp.ColumnCount > 0 Then
            DgvEmp.Columns(4).IsVisible = False
            DgvEmp.Columns("Empid").IsVisible = False
            DgvEmp.Columns("Salaryid").IsVisible = False
        End If


        ' The casts throw when a date column is missing or is not a date-time column; the empty
        ' Catch lets fillgrid finish in that case.
        Try
            CType(DgvEmp.Columns("DateofJoining"), GridViewDateTimeColumn).FormatString = "{0:d}"
            CType(DgvEmp.Columns("DateofJoining"), GridViewDateTimeColumn).CustomFormat = "d"

            CType(DgvEmp.Columns("RetirementDate"), GridViewDateTimeColumn).FormatString = "{0:d}"
            CType(DgvEmp.Columns("RetirementDate"), GridViewDateTimeColumn).CustomFormat = "d"

            DgvEmp.BestFitColumns(BestFitColumnMode.DisplayedCells)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Fetches the rows for page BindingSource1.Position with the same filters as fillgrid and
    ''' rebinds the grid. Its date-column casts sit outside any Try, so a missing date column throws
    ''' to the caller. Clearing FrmRegular's loading state is left as the final step.
    ''' </summary>
    Public Sub RefreshGridData()
        DgvEmp.DataSource = Nothing
        Dim Ds As New DataSet
        Ds = ClsDLDataManager.GetAnnexureIIData(My.Settings.gCurrentOrgID, gCurrentFinyear, BindingSource1.Position, 0, pageSize, IIf(TlsSearchType.SelectedIndex = 1, TlsSearch.Text, ""), IIf(TlsSearchType.SelectedIndex = 2, TlsSearch.Text, ""), IIf(TlsSearchType.SelectedIndex = 3, TlsSearch.Text, ""))
        DgvEmp.DataSource = Ds.Tables(0)

        If DgvEmp.ColumnCount > 0 Then
            DgvEmp.Columns(4).IsVisible = False
            DgvEmp.Columns("Empid").IsVisible = False
            DgvEmp.Columns("Salaryid").IsVisible = False
        End If


        CType(DgvEmp.Columns("DateofJoining"), GridViewDateTimeColumn).FormatString = "{0:d}"
        CType(DgvEmp.Columns("DateofJoining"), GridViewDateTimeColumn).CustomFormat = "d"

        CType(DgvEmp.Columns("RetirementDate"), GridViewDateTimeColumn).FormatString = "{0:d}"
        CType(DgvEmp.Columns("RetirementDate"), GridViewDateTimeColumn).CustomFormat = "d"

        DgvEmp.BestFitColumns(BestFitColumnMode.DisplayedCells)

        FrmRegular.SetLoading(False)
    End Sub
#Region "BindingNavigator"
    ''' <summary>
    ''' Each navigator page move re-queries the database for that page only.
    ''' </summary>
    Private Sub BindingSource1_PositionChanged(sender As Object, e As System.EventArgs) Handles BindingSource1.PositionChanged
        RefreshGridData()
    End Sub


#End Region

    ''' <summary>
    ''' Edits the salary of the current grid row: recalculates tax for that one deductee, then opens
    ''' the year's detail form docked in PnlMain, choosing it with the same year rules as
    ''' ToolStripButton3_Click.
    ''' </summary>
    Public Sub editSalary()
        If DgvEmp.RowCount > 0 Then
            ' Empid is read from the current row.
            My.Settings.G_DeducteeID = DgvEmp.CurrentRow.Cells("Empid").Value.ToString
            FrmRegular.Text = sProdName & gCurrentOrgName & " -Salary Details"
            UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, My.Settings.G_DeducteeID.ToString)
            Dim obj As Object
            Select Case gCurrentFinyear
                Case Is >= 2026
                    obj = FrmSalaryDetails2026
                Case Is >= 2024
                    obj = FrmSalaryDetails2024

                Case Is >= 2021
                    obj = FrmSalaryDetails2021
                Case Is >= 2018
                    obj = FrmSalaryDetails2018
                Case 2013, 2014, 2015, 2016, 2017
                    obj = FrmSalaryDetails2013
                Case Else
                    obj = FrmSalaryDetails
            End Select
            obj.TopLevel = False
            FrmRegular.PnlMain.Controls.Add(obj)
            obj.Dock = DockStyle.Fill
            obj.ShowInTaskbar = False
            obj.Show()
            obj.BringToFront()
            FrmRegular.Text = sProdName & "-" & gCurrentOrgName
        End If

    End Sub

    ''' <summary>
    ''' Opens the salary of a given EmpID. When the 2026, 2024 or 2021 detail form is already
    ''' visible, the chosen form is shown modally; otherwise it is docked in PnlMain like
    ''' editSalary.
    ''' </summary>
    Public Sub editSalaryWithEmpID(ByVal EmpID As String)
        My.Settings.G_DeducteeID = EmpID
        FrmRegular.Text = sProdName & gCurrentOrgName & " -Salary Details"
        UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, My.Settings.G_DeducteeID.ToString)

        Dim obj As Object
        Select Case gCurrentFinyear
            Case Is >= 2026
                obj = FrmSalaryDetails2026
            Case Is >= 2024
                obj = FrmSalaryDetails2024
            Case Is >= 2021
                obj = FrmSalaryDetails2021
            Case Is >= 2018
                obj = FrmSalaryDetails2018
            Case 2013, 2014, 2015, 2016, 2017
                obj = FrmSalaryDetails2013
            Case Else
                obj = FrmSalaryDetails
        End Select

        If FrmSalaryDetails2026.Visible Then
            obj.ShowDialog()
        ElseIf FrmSalaryDetails2024.Visible Then
            obj.ShowDialog()

        ElseIf FrmSalaryDetails2021.Visible Then
            obj.ShowDialog()
        Else
            obj.TopLevel = False
            FrmRegular.PnlMain.Controls.Add(obj)
            obj.Dock = DockStyle.Fill
            obj.ShowInTaskbar = False
            obj.Show()
            obj.BringToFront()
        End If

        FrmRegular.Text = sProdName & "-" & gCurrentOrgName

    End Sub
    ''' <summary>
    ''' For 16A and 27D, selected printing becomes "Single" and goes straight to ShowDataGridView.
    ''' Other codes open frmSelectEmployee with Rep1612All 0 and an assessment year one above the
    ''' financial year, so 2024 gives 2025.
    ''' </summary>
    Public Sub PrintSelectedEmployees()
        If DgvEmp.Rows.Count <= 0 Then

            getMessageBox("No Item to Print")
            Exit Sub

        End If
        menuitemvalue = "Selected"
        If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
            If DgvEmp.Rows.Count > 0 Then
                menuitemvalue = "Single"
                D_OrgCode = My.Settings.gCurrentOrgID.ToString
                ShowDataGridView()
            End If
        Else
            If gCurrentFormCode = "16/16AA" Then
                D_OrgCode = My.Settings.gCurrentOrgID.ToString
            End If

            frmSelectEmployee.D_OrgCode = My.Settings.gCurrentOrgID.ToString
            frmSelectEmployee.formtype = gCurrentFormCode
            frmSelectEmployee.AssessYear = gCurrentFinyear + 1
            frmSelectEmployee.Rep1612All = 0
            frmSelectEmployee.ShowDialog(Me)
            frmSelectEmployee.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' For 12BA, 16/16AA, 16A and 27D it sets Auth12BACheck to 1 and gives frmAuthorisedReportInfo
    ''' the organization ID as its empid. The report form is then shown for every code except 24C.
    ''' </summary>
    Public Sub ShowDataGridView()
        If DgvEmp.Rows.Count > 0 Then
            If gCurrentFormCode = "24Q" Or gCurrentFormCode = "24C" Or gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then

            ElseIf gCurrentFormCode = "12BA" Or gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                Auth12BACheck = 1
                frmAuthorisedReportInfo.empid = My.Settings.gCurrentOrgID.ToString
                My.Settings.gCurrentOrgID = Trim(My.Settings.gCurrentOrgID.ToString)
            End If
            Try
                If gCurrentFormCode = "24C" Then
                Else
                    frmAuthorisedReportInfo.FormType = gCurrentFormCode
                    frmAuthorisedReportInfo.ShowDialog(Me)
                End If
            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Printing all sets menuitemvalue to "All". 16A and 27D open the report form directly; other
    ''' codes open frmSelectEmployee with Rep1612All 2. Errors are reported but, unlike the other
    ''' print paths, not logged.
    ''' </summary>
    Public Sub PrintAllEmployees()
        Try
            D_OrgCode = My.Settings.gCurrentOrgID.ToString
            If DgvEmp.Rows.Count <= 0 Then
                getMessageBox("No Item to Print")
                Exit Sub
            End If
            menuitemvalue = "All"
            If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                menuitemvalue = "All"
                D_OrgCode = My.Settings.gCurrentOrgID.ToString
                frmAuthorisedReportInfo.ShowDialog(Me)
            Else
                frmSelectEmployee.D_OrgCode = D_OrgCode
                frmSelectEmployee.formtype = gCurrentFormCode
                frmSelectEmployee.AssessYear = gCurrentFinyear + 1
                frmSelectEmployee.Rep1612All = 2
                frmSelectEmployee.ShowDialog(Me)
                frmSelectEmployee.BringToFront()
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' ReDim Preserve grows RecptID by one slot per row, so its length ends equal to the row count;
    ''' with zero rows the array is left as it was.
    ''' </summary>
    Public Sub GetRecpIDtoExport()
        For i As Int16 = 0 To DgvEmp.Rows.Count - 1
            ReDim Preserve RecptID(i)
            RecptID(i) = DgvEmp.Rows(i).Cells("deducteeID").Value
        Next
    End Sub
    ''' <summary>
    ''' Rows are tested on cell 1 but store cell 0. The array is sized by row index, so skipped rows
    ''' leave Nothing gaps: when only rows 0 and 2 qualify, RecptID has length 3 and index 1 is
    ''' Nothing.
    ''' </summary>
    Public Sub GetChallanIDtoExport()
        For i As Int16 = 0 To DgvEmp.Rows.Count - 1
            If Not IsNothing(DgvEmp.Rows(i).Cells(1).Value) Then
                ReDim Preserve RecptID(i)
                RecptID(i) = Convert.ToString(DgvEmp.Rows(i).Cells(0).Value)
            End If
        Next
    End Sub
    ''' <summary>
    ''' ReDim SalId(0) resets the array first, so each call starts fresh and SalId is never Nothing
    ''' afterwards; with zero rows it holds one empty slot. Three rows give indexes 0 to 2.
    ''' </summary>
    Public Sub GetEmpIDtoExport()
        ReDim SalId(0)
        For i As Int16 = 0 To DgvEmp.Rows.Count - 1
            ReDim Preserve SalId(i)
            SalId(i) = CStr(DgvEmp.Rows(i).Cells("Empid").Value)

        Next
    End Sub
    ''' <summary>
    ''' fillgrid fetches data only while this is False.
    ''' </summary>
    Dim FirstTimeLoad As Boolean = False
    ''' <summary>
    ''' Set to "24Q" when the form code is 16/16AA, and used as the form-name key for reading,
    ''' deleting and adding acknowledgement rows.
    ''' </summary>
    Private AckFormName As String = ""
    ''' <summary>
    ''' Report helper through which acknowledgement numbers are read, deleted and added.
    ''' </summary>
    Dim rp As New clsReport
    ''' <summary>
    ''' The value "new" makes a grid double-click open the salary editor instead of the report form.
    ''' </summary>
    Public reportedit As String = ""
    ''' <summary>
    ''' Employee IDs gathered by GetEmpIDtoExport and handed to ExportSalFile.
    ''' </summary>
    Private SalId() As String
    Public menuitemvalue As String = ""
    ''' <summary>
    ''' Organization ID as a string, refreshed from My.Settings by most handlers before use.
    ''' </summary>
    Private D_OrgCode As String
    Public Auth12BACheck As Int32 = 0
    Private RecptID() As String

    ''' <summary>
    ''' One empty DataTable per page; BindingSource1 uses this list, so its count is the page count
    ''' the navigator shows.
    ''' </summary>
    Public tables As New BindingList(Of DataTable)
    ''' <summary>
    ''' Rows per page, 25 by default; it both divides the record count into pages and is passed to
    ''' every page query.
    ''' </summary>
    Public pageSize As Integer = 25

    ''' <summary>
    ''' Clears the four boxes, then reads the stored numbers for organization, form name and year. A
    ''' found row fills the boxes and the AckNumber globals and hides the panel; no row shows the
    ''' panel for entry. Only form codes 16/16AA and 16A are handled.
    ''' </summary>
    Private Sub fillAchnoledgement()
        Try
            txtFirstQ.Text = ""
            txtSecondQ.Text = ""
            txtThirdQ.Text = ""
            txtFourthQ.Text = ""
            If gCurrentFormCode <> "" Then
                If gCurrentFormCode = "16/16AA" Then
                    AckFormName = "24Q"
                ElseIf gCurrentFormCode = "16A" Then

                End If

                Dim dr As OleDbDataReader = Nothing
                If gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A" Then
                    If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then
                        D_OrgCode = Trim(My.Settings.gCurrentOrgID.ToString)
                        If gCurrentFormCode = "16/16AA" Then
                            dr = rp.getAcknowledgmentNumber(D_OrgCode, AckFormName, CInt(Microsoft.VisualBasic.Left(gCurrentFinyear, 4)).ToString)
                        ElseIf gCurrentFormCode = "16A" Then
                            dr = rp.getAcknowledgmentNumber(D_OrgCode, AckFormName, Microsoft.VisualBasic.Left(gCurrentFinyear, 4))
                        End If
                        If dr.HasRows Then
                            dr.Read()
                            txtFirstQ.Text = dr("Acknowledgement1").ToString
                            txtSecondQ.Text = dr("Acknowledgement2").ToString
                            txtThirdQ.Text = dr("Acknowledgement3").ToString
                            ' For 2011 and 2012 a stored placeholder sentence is turned back into
                            ' an empty fourth box; later years show the stored text as it is.
                            If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                                If dr("Acknowledgement4").ToString <> "Not available as the last quarterly statement is yet to be furnished" Then
                                    txtFourthQ.Text = dr("Acknowledgement4").ToString
                                Else
                                    txtFourthQ.Text = ""
                                End If
                            Else
                                txtFourthQ.Text = dr("Acknowledgement4").ToString
                            End If
                            AckNumber_1 = txtFirstQ.Text
                            AckNumber_2 = txtSecondQ.Text
                            AckNumber_3 = txtThirdQ.Text
                            AckNumber_4 = txtFourthQ.Text
                            pnlAcknowledgement.Visible = False
                        Else
                            If pnlAcknowledgement.Left > Me.Width - pnlAcknowledgement.Width Then
                                pnlAcknowledgement.Left = Me.Width - pnlAcknowledgement.Width
                            End If
                            pnlAcknowledgement.Visible = True
                            ' With no stored row, later years prefill the fourth box with the
                            ' placeholder, while 2011 and 2012 leave it empty.
                            If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                            Else
                                txtFourthQ.Text = "Not available as the last quarterly statement is yet to be furnished"
                            End If
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' From 2010 onward every entry is accepted. Before that, each non-empty box must be numeric,
    ''' and the fourth also accepts the placeholder sentence; the first failing box gets a message
    ''' and focus and False is returned, so "12AB" in the second box stops at that box.
    ''' </summary>
    Private Function validateAcknowledgementNumber() As Boolean
        Try

            If gCurrentFinyear >= 2010 Then
                Return True
            Else
                If Not IsNumeric(txtFirstQ.Text.Trim) And txtFirstQ.Text.Trim <> "" Then
                    getMessageBox("Invalid First Quarter Acknowledgement Number ")
                    txtFirstQ.Focus()
                    Return False
                End If
                If Not IsNumeric(txtSecondQ.Text.Trim) And txtSecondQ.Text.Trim <> "" Then
                    getMessageBox("Invalid Second Quarter Acknowledgement Number ")
                    txtSecondQ.Focus()
                    Return False
                End If
                If Not IsNumeric(txtThirdQ.Text.Trim) And txtThirdQ.Text.Trim <> "" Then
                    getMessageBox("Invalid Third Quarter Acknowledgement Number ")
                    txtThirdQ.Focus()
                    Return False
                End If
                If Not IsNumeric(txtFourthQ.Text.Trim) And txtFourthQ.Text.Trim <> "" And txtFourthQ.Text.Trim <> "Not available as the last quarterly statement is yet to be furnished" Then
                    getMessageBox("Invalid Fourth Quarter Acknowledgement Number ")
                    txtFourthQ.Focus()
                    Return False
                End If
                Return True
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Collects Salaryid from each selected row and deletes them. From 2017 the IDs go in one
    ''' quoted list, so IDs 5 and 9 become "'5','9'" for DeleteSalary2020; older years delete one ID
    ''' at a time, ignore each result and return True unless an exception occurs. With no selection,
    ''' Return Nothing gives False.
    ''' </summary>
    Private Function DeleteSalary() As Boolean
        If DgvEmp.SelectedRows.Count = 0 Then
            Return Nothing
        End If
        Dim ack(DgvEmp.SelectedRows.Count - 1) As String
        Dim empId(DgvEmp.SelectedRows.Count - 1) As String
        Dim ik As Integer = 0
        For Each selectedRow As GridViewDataRowInfo In DgvEmp.SelectedRows
            ack(ik) = Convert.ToString(DgvEmp.Rows(selectedRow.Index).Cells("Salaryid").Value)
            empId(ik) = Convert.ToString(DgvEmp.Rows(selectedRow.Index).Cells("Empid").Value)
            ik = ik + 1
        Next
        If DgvEmp.RowCount > 0 Then
            If gCurrentFinyear >= 2017 Then
                Dim sSalaryIDs As String = "'" & String.Join("','", ack) & "'"

                If ClsDLSalaryDetails.DeleteSalary2020(sSalaryIDs, My.Settings.gCurrentOrgID, CStr(gCurrentFinyear), False) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Try
                    For p = 0 To ack.Length - 1
                        If ClsDLSalaryDetails.DeleteSalary(ack(p), False) Then

                        End If
                    Next
                    Return True
                Catch ex As Exception
                    Return False
                End Try

            End If

        End If

    End Function
    ''' <summary>
    ''' Same steps as ToolStripButton4_Click, including the .jar association reset and the two
    ''' drive-root arguments, but it launches the Part B converter instead of the Form 16 one.
    ''' </summary>
    Private Sub TracePartBPdfConvertor_Click(sender As Object, e As EventArgs) Handles TracePartBPdfConvertor.Click

        If FindJava() = False Then
            Exit Sub
        End If
        Dim ChangeExeCutable As New System.Diagnostics.Process
        Dim exePath As String = String.Empty
        Dim key As RegistryKey = Registry.CurrentUser
        Try
            key = key.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.jar", True)
            If key IsNot Nothing Then
                Try
                    key.DeleteSubKey("UserChoice")
                Catch ex As Exception
                End Try
                exePath = key.GetValue(String.Empty).ToString()
                key.SetValue("", "jarfile", RegistryValueKind.String)
                key.SetValue("Progid", "jarfile", RegistryValueKind.String)
            End If
        Catch
        End Try

        Dim startInfo As New ProcessStartInfo()
        Dim sysUtillityHost As New Process()
        sysUtillityHost.StartInfo.FileName = My.Application.Info.DirectoryPath & TracesPartBPdfConverterUtility
        sysUtillityHost.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
        sysUtillityHost.StartInfo.Arguments = """" & "C:\" & """ """ & "D:\" & """"
        sysUtillityHost.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        sysUtillityHost.Start()
    End Sub

    ''' <summary>
    ''' Same steps as ToolStripComboBox1_DropDownClosed.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs)

        tables.Clear()
        BindingNavigator1.SuspendLayout()
        pageSize = CInt(ToolStripComboBox1.Text)
        fillgrid()
        BindingNavigator1.ResumeLayout()


    End Sub

    ''' <summary>
    ''' Applies a new page size: the page list is emptied and the navigator layout suspended while
    ''' fillgrid rebuilds the pages. CInt throws if the combo text is not a number.
    ''' </summary>
    Private Sub ToolStripComboBox1_DropDownClosed(sender As Object, e As EventArgs) Handles ToolStripComboBox1.DropDownClosed
        tables.Clear()
        BindingNavigator1.SuspendLayout()
        pageSize = CInt(ToolStripComboBox1.Text)
        fillgrid()
        BindingNavigator1.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Choosing "Pension Details", in any letter case because of Option Compare Text, saves
    ''' "Pension" as the Form 16 list type and starts FrmRegular.Timer2. Errors are swallowed.
    ''' </summary>
    Private Sub TlsListType_TextChanged(sender As Object, e As EventArgs) Handles TlsListType.TextChanged
        Try
            If TlsListType.Text = "Pension Details" Then
                My.Settings.ShowFrm16ListType = "Pension"
                My.Settings.Save()
                FrmRegular.Timer2.Enabled = True
            End If

        Catch
        End Try
    End Sub


End Class
