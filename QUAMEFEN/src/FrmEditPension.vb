' Shows a paged grid of pension records for the current organization and financial year, and
' offers toolbar actions to open the pension details editor, delete selected rows, print Form 16
' reports, keep quarterly acknowledgement numbers, import annexure Excel sheets, export templates
' and start external PDF converter tools. Paging works in three steps: fillgrid asks
' GetAnnexureIIIData for a total count, SetPagedDataSource builds one empty placeholder table per
' page in tables, and BindingNavigator1 moves BindingSource1 across them. Each position change
' runs RefreshGridData, which loads that page index straight into DgvEmp. Much of the state is
' global and shared with other forms, above all gCurrentOrgID, gCurrentFinyear and
' gCurrentFormCode; the print and acknowledgement code branches on the form code that Load and the
' print menu items set. Option Compare Text makes the = and <> string comparisons in this file
' case-insensitive, but String methods such as IndexOf are not affected.
Option Compare Text

Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

''' <summary>
''' Grid rows are not cached here: each refresh reads the requested page again from the data layer,
''' and the ID arrays below are rebuilt from the rows on screen just before they are used.
''' </summary>
Public Class FrmEditPension


    ''' <summary>
    ''' When True, fillgrid skips both the data query and the page rebuild, and only reapplies
    ''' column visibility and date formats to whatever the grid already holds.
    ''' </summary>
    Private FirstTimeLoad As Boolean = False
    ''' <summary>
    ''' Form key for the acknowledgement lookup and save. It is set to 24Q whenever the form code is
    ''' 16/16AA; for 16A it keeps whatever value it already had.
    ''' </summary>
    Private AckFormName As String = ""

    ''' <summary>
    ''' Report helper that this form uses only to read, delete and add acknowledgement numbers.
    ''' </summary>
    Dim rp As New clsReport

    ''' <summary>
    ''' Decides what a double-click does: the value new opens the pension editor through editSalary,
    ''' and any other value opens the authorised report dialog for the clicked row.
    ''' </summary>
    Public reportedit As String = ""

    ''' <summary>
    ''' Empid of every row on the current grid page, filled by GetEmpIDtoExport and passed to
    ''' ExportSalFile. Because the grid holds one page, only that page is exported.
    ''' </summary>
    Private SalId As String()
    ''' <summary>
    ''' Set to Selected, Single or All by the print methods before the report dialogs open.
    ''' </summary>
    Public menuitemvalue As String = ""
    ''' <summary>
    ''' Text copy of the current organization ID. It is refreshed from settings on load, on save and
    ''' before printing, and a double-click on a row writes it back into the gCurrentOrgID setting.
    ''' </summary>
    Private D_OrgCode As String


    ''' <summary>
    ''' Starts at 0 and is set to 1 by ShowDataGridView for the 12BA, 16/16AA, 16A and 27D form
    ''' codes.
    ''' </summary>
    Public Auth12BACheck As Integer = 0
    ''' <summary>
    ''' Filled by GetRecpIDtoExport and GetChallanIDtoExport. ReDim Preserve grows it one index at a
    ''' time.
    ''' </summary>
    Private RecptID As String()

    ''' <summary>
    ''' One empty clone of the page table per page. Only the number of entries matters: it gives
    ''' BindingNavigator1 its page count and position, while the rows shown come from
    ''' RefreshGridData.
    ''' </summary>
    Public tables As New BindingList(Of DataTable)
    ''' <summary>
    ''' Rows per page, passed to GetAnnexureIIIData and used as the divisor for the page count. It
    ''' starts at 25 and is replaced from ToolStripComboBox1's text.
    ''' </summary>
    Public pageSize As Integer = 25

    ''' <summary>
    ''' Puts the main window caption back into the product-dash-organization form that the editor
    ''' paths also restore.
    ''' </summary>
    Private Sub FrmEditPension_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub

    Private Sub FrmEditPension_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

            ' F9 moves keyboard focus to the search-type selector, so a search can be started
            ' without the mouse.
            If e.KeyCode = Keys.F9 Then
                Me.TlsSearchType.Select()
                Me.TlsSearchType.Focus()
            End If

    End Sub

    ''' <summary>
    ''' Runs in this order: theme, page-size selector, clearing of old paging state, organization
    ''' snapshot, one-time tax update, first grid fill, then permission and financial-year rules for
    ''' the menus. fillgrid has to run before the auth checks only in the sense that the grid is
    ''' filled whatever the user's level is.
    ''' </summary>
    Private Sub FrmEditPension_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' FindStringExact gets the integer page size converted to text, so 25 looks for the item
        ' 25. If no item matches, it returns -1 and nothing is selected.
        Me.ToolStripComboBox1.SelectedIndex = Me.ToolStripComboBox1.FindStringExact(Me.pageSize)
        ' The page list left over from an earlier load is dropped before fillgrid builds it again.
        Me.BindingSource1.DataSource = Nothing
        Me.tables.Clear()

        D_OrgCode = My.Settings.gCurrentOrgID.ToString

        ' Each of the three branches sets the same caption, so the button reads Report 16 whatever
        ' the financial year is.
        If My.Settings.GFiancialYear = "2011" Then
            Me.ToolStripDropDownButton1.Text = "Report 16"
        ElseIf My.Settings.GFiancialYear = "2012" Then
            Me.ToolStripDropDownButton1.Text = "Report 16"
        Else
            Me.ToolStripDropDownButton1.Text = "Report 16"
        End If

        ' update Pension Deducteewisedatatemp for WholeTaxAt column
        If My.Settings.iUpFlag = False Then
            ' The flag is set and saved only after the update call returns. The update therefore
            ' runs on the first load only, across restarts, and for whichever organization is
            ' current at that moment.
            UpPensionWholeTax(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, "")
            My.Settings.iUpFlag = True
            My.Settings.Save()
        End If

        DgvEmp.BestFitColumns(BestFitColumnMode.DisplayedCells)

        fillgrid()

        ' Global form code that the acknowledgement, print and attachment paths read. This screen
        ' always starts as 16/16AA.
        gCurrentFormCode = "16/16AA"
        ' Users at level 2 cannot edit, delete, use ToolStripButton2 or search. The double-click
        ' handler checks the same level separately.
        If UserAuthLevel = 2 Then
            Me.TlsEditChln.Enabled = False
            Me.TlsDeleteChallan.Enabled = False
            Me.ToolStripButton2.Enabled = False
            Me.TlsSearchType.Enabled = False
        Else

        End If
        ' Errors while hiding the acknowledgement panel or moving focus are swallowed, so they
        ' cannot stop the form from loading.
        Try
            Me.pnlAcknowledgement.Visible = False
            Me.TlsEditChln.Select()
            Me.RadCommandBar1.Focus()
        Catch ex As Exception
        End Try

        ' Collapsed is set last, so the list-type selector is hidden and also takes no space in
        ' the command bar.
        Me.TlsListType.Visibility = ElementVisibility.Hidden
        Me.TlsListType.Visibility = ElementVisibility.Collapsed

        ''New code changes according to simplified english form
        If gCurrentFinyear < 2016 Then
            Me.LandlordToolStripMenuItem.Visibility = ElementVisibility.Hidden
            Me.LenderToolStripMenuItem.Visibility = ElementVisibility.Hidden
            Me.LandlordToolStripMenuItem.Visibility = ElementVisibility.Collapsed
            Me.LenderToolStripMenuItem.Visibility = ElementVisibility.Collapsed
        Else
            Me.LandlordToolStripMenuItem.Visibility = ElementVisibility.Visible
            Me.LenderToolStripMenuItem.Visibility = ElementVisibility.Visible

        End If


        ' The superannuation import entry is shown from financial year 2013 on and collapsed for
        ' earlier years.
        If gCurrentFinyear >= 2013 Then
            Me.SuperannuationToolStripMenuItem.Visibility = ElementVisibility.Visible
        Else
            Me.SuperannuationToolStripMenuItem.Visibility = ElementVisibility.Hidden
            Me.SuperannuationToolStripMenuItem.Visibility = ElementVisibility.Collapsed
        End If

        ' With their sub-items removed and arrows hidden, the two export entries act as plain
        ' commands. Their own Click handlers then run with an empty format argument, which picks
        ' the .xls templates.
        ExportWIthDataToolStripMenuItem.Items.Clear()
        ExportStructureToolStripMenuItem.Items.Clear()

        ' The annexure II import entry and its separator are collapsed whatever the year, so that
        ' import path cannot be reached from the menu.
        Me.ImportAnnexureIIStripMenu.Visibility = ElementVisibility.Collapsed
        Me.RadMenuSeparatorItem1.Visibility = ElementVisibility.Collapsed


        ExportStructureToolStripMenuItem.ShowArrow = False
        ExportWIthDataToolStripMenuItem.ShowArrow = False
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        ' An empty deductee ID makes the details form open for a new entry. editSalary instead
        ' fills it from the current row.
        My.Settings.G_DeducteeID = ""
        FrmRegular.Text = sProdName & gCurrentOrgName & " -Pension Details"

        'Adding Incometype details form to Main panel
        Dim objIncomeType
        ' The details form is the default instance of FrmPensionDetails2021 and is picked for
        ' financial years 2020 and later.
        Select Case gCurrentFinyear
            Case Is >= 2020
                objIncomeType = FrmPensionDetails2021
        End Select

        ' TopLevel must be False before the form is added to PnlMain, because WinForms refuses to
        ' add a top-level form to a control collection. The form then fills the main panel as an
        ' embedded child.
        objIncomeType.TopLevel = False
        FrmRegular.PnlMain.Controls.Add(objIncomeType)
        objIncomeType.Dock = DockStyle.Fill
        objIncomeType.ShowInTaskbar = False
        objIncomeType.Show()
        objIncomeType.BringToFront()

        ' The pension caption set above lasts only while the embedded form is being shown; the
        ' normal caption is put back at once.
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub


    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click

        ' Does nothing unless FindJava succeeds. It then points the current user's .jar
        ' association at the jarfile program ID and starts the Form 16 PDF converter tool from the
        ' application folder.
        If Not FindJava() Then Exit Sub
        Dim p As New System.Diagnostics.Process
        Dim idJarFile As String = String.Empty

        Dim HKCU As RegistryKey = Registry.CurrentUser
        Dim regKey2 As RegistryKey

        Try
            ' The key is opened writable because its values are overwritten below. If the key does
            ' not exist, the association is left as it is.
            regKey2 = HKCU.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.jar", True)

            If Not regKey2 Is Nothing Then
                Try
                    ' Removing UserChoice clears the user's own choice of program for .jar, so the
                    ' default and Progid values set next take effect. A missing subkey throws, and
                    ' that error is ignored.
                    regKey2.DeleteSubKey("UserChoice")
                Catch ex As Exception

                End Try
                ' If the key has no default value, ToString throws and the outer Catch skips both
                ' SetValue calls. The tool is still launched.
                idJarFile = regKey2.GetValue(String.Empty).ToString()
                regKey2.SetValue("", "jarfile", Microsoft.Win32.RegistryValueKind.String)
                regKey2.SetValue("Progid", "jarfile", Microsoft.Win32.RegistryValueKind.String)
            End If


        Catch
        End Try

        Dim startInfo As New ProcessStartInfo

        Dim pro As New Process
        ' The path is built by plain concatenation, so the directory and the appended name are
        ' joined with no separator added.
        pro.StartInfo.FileName = My.Application.Info.DirectoryPath + TracesForm16PdfConverterUtility
        pro.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
        pro.StartInfo.Arguments = """C:\"" ""D:\"""
        pro.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        pro.Start()

    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Dim objfrm = New FrmNsdlPdfFiles
        objfrm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Position 0 means no search. It clears and disables the search box and reloads the full list
    ''' at once. Positions 1 to 3 enable the box, and the search runs only when TlsGo is clicked;
    ''' fillgrid sends the text to the filter slot that matches the position.
    ''' </summary>
    Private Sub TlsSearchType_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles TlsSearchType.SelectedIndexChanged

        Dim intRowNum As Integer = e.Position


        Select Case intRowNum

            Case 0
                Me.TlsSearch.Text = ""
                Me.TlsSearch.Enabled = False
                fillgrid()
                Exit Sub

            Case Else

        End Select

        Me.TlsSearch.Text = ""
        Me.TlsSearch.Enabled = True
    End Sub

    Private Sub TlsEditChln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsEditChln.Click
        editSalary()
    End Sub

    Private Sub TlsDeleteChallan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsDeleteChallan.Click
        ' DeletePension returns False when no row is selected, so the success message and the
        ' reload happen only after the data layer reports that the delete worked.
        If DgvEmp.RowCount > 0 Then
            If ShowMessage("Do you wish to delete the selected pension details", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then Exit Sub
            Dim isDeleted As Boolean = DeletePension()
            If isDeleted = True Then
                ShowMessage("Selected pension detail deleted succesfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                fillgrid()
            End If
        End If
    End Sub


    Private Sub ForSelectedEmployeesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForSelectedEmployeesToolStripMenuItem.Click
        ' The form code and the SSelectAll text are globals, set here just before printing so the
        ' print paths and dialogs see this screen's values.
        gCurrentFormCode = "16/16AA"
        SSelectAll = "For Selected Pensioners"
        PrintSelectedEmployees()
    End Sub

    Private Sub ForAllEmployeesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForAllEmployeesToolStripMenuItem.Click
        gCurrentFormCode = "16/16AA"
        SSelectAll = "For All Pensioners"
        PrintAllEmployees()
    End Sub
    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        Try
            ' For financial years 2010 and later the validation always passes, so any text is
            ' saved.
            If validateAcknowledgementNumber() Then
                'Add
                If Len(My.Settings.gCurrentOrgID.ToString) = 0 Then
                    getMessageBox("No Organization Selected to add Ackhnowledgment Number")
                    Exit Sub
                End If

                If gCurrentFormCode = "16/16AA" Then
                    AckFormName = "24Q"
                ElseIf gCurrentFormCode = "16A" Then
                End If

                D_OrgCode = My.Settings.gCurrentOrgID.ToString

                ' Deleting before adding keeps at most one acknowledgement record per
                ' organization, form and year. The year key is the first four characters of the
                ' year's text, so 2023 gives 2023; the 16/16AA path also sends it through CInt,
                ' which throws if those characters are not a number.
                If gCurrentFormCode = "16/16AA" Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, CInt(Strings.Left(gCurrentFinyear, 4)).ToString)
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), CInt(Strings.Left(gCurrentFinyear, 4)).ToString, Trim(Me.txtFirstQ.Text), Trim(Me.txtSecondQ.Text), Trim(Me.txtThirdQ.Text), Trim(Me.txtFourthQ.Text))
                ElseIf gCurrentFormCode = "16A" Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Strings.Left(gCurrentFinyear, 4), Trim(Me.txtFirstQ.Text), Trim(Me.txtSecondQ.Text), Trim(Me.txtThirdQ.Text), Trim(Me.txtFourthQ.Text))
                End If

                ' This runs after the save, so an empty fourth quarter stays empty in the database
                ' while the text box, and AckNumber_4 below, get the not-available message. The
                ' years 2011 and 2012 keep the box empty.
                If Me.txtFourthQ.Text = String.Empty Then
                    If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then

                    Else
                        Me.txtFourthQ.Text = "Not available as the last quarterly statement is yet to be furnished"
                    End If
                End If

                ' Keeps the panel inside the form's width: with Left 700, Width 900 and a panel
                ' 300 wide, 700 is more than 600, so Left becomes 600.
                If Me.pnlAcknowledgement.Left > Me.Width - Me.pnlAcknowledgement.Width Then
                    Me.pnlAcknowledgement.Left = Me.Width - Me.pnlAcknowledgement.Width
                End If
                Me.pnlAcknowledgement.Visible = False

            End If


            ' These globals are assigned whether or not validation passed, so they always end up
            ' holding whatever the four text boxes show.
            AckNumber_1 = Me.txtFirstQ.Text
            AckNumber_2 = Me.txtSecondQ.Text
            AckNumber_3 = Me.txtThirdQ.Text
            AckNumber_4 = Me.txtFourthQ.Text

        Catch ex As Exception
            Clslogger.LogInfo(ex)
            getErrorMsg()
        End Try


    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        ' Closes the panel without saving; the text boxes keep their current values until
        ' fillAchnoledgement clears them.
        Me.pnlAcknowledgement.Visible = False
    End Sub

    Private Sub tlsBtnAcknowledgment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnAcknowledgment.Click

        ' The saved numbers are loaded first. When none exist, fillAchnoledgement itself shows the
        ' panel, and the lines below show it again, move it inside the form and put focus on the
        ' first quarter.
        fillAchnoledgement()
        If Me.pnlAcknowledgement.Left > Me.Width - Me.pnlAcknowledgement.Width Then
            Me.pnlAcknowledgement.Left = Me.Width - Me.pnlAcknowledgement.Width
        End If
        Me.pnlAcknowledgement.Visible = True
        Me.txtFirstQ.Focus()
        Me.txtFirstQ.Select()

    End Sub
    Private Sub TlsGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsGo.Click
        ' Runs the search with the current search type and text, and rebuilds the pages from the
        ' first page.
        fillgrid()
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As CancelEventArgs)
        ' Cancelling stops the command bar's customize drop-down from ever opening. The
        ' constructor hooks this handler.
        e.Cancel = True
    End Sub

    Private Sub CommandBarButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton1.Click
        ' Attachments are kept per organization and form code with transaction type 4 and an empty
        ' transaction ID, so they are not tied to a single row. With an empty grid the dialog does
        ' not open.
        If DgvEmp.RowCount = 0 Then Exit Sub
        Dim objFrm = New FrmAttachFiles

        objFrm.TranType = 4
        objFrm.OrgID = My.Settings.gCurrentOrgID.ToString
        objFrm.TranID = ""
        objFrm.iFrmCode = gCurrentFormCode

        objFrm.ShowDialog(Me)

    End Sub
    Private Sub DgvEmp_CellDoubleClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvEmp.CellDoubleClick
        ' Double-clicks on the header row are ignored, and level 2 users get no action at all.
        If TypeOf e.Row Is GridViewTableHeaderRowInfo Then Exit Sub
        If Not UserAuthLevel = 2 Then
            If reportedit = "new" Then 'New entry
                editSalary()

            Else 'Edit Entry
                gCurrentFormCode = "16/16AA"
                ' The row's organization snapshot becomes the global organization again before the
                ' report dialog opens. From financial year 2018 on the dialog also gets the
                ' clicked row's Empid.
                My.Settings.gCurrentOrgID = D_OrgCode
                frmAuthorisedReportInfo.D_OrgCode = D_OrgCode
                If gCurrentFinyear > 2017 Then
                    frmAuthorisedReportInfo.empid = e.Row.Cells("Empid").Value.ToString
                End If
                frmAuthorisedReportInfo.ShowDialog(Me)

            End If
        End If
    End Sub


    Private Sub DgvEmp_ContextMenuOpening(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvEmp.ContextMenuOpening
        ' The context menu is suppressed only when it would open on a row header cell; other cells
        ' keep their menus.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Reading Me.Handle creates the window handle early. WS_EX_COMPOSITED then makes Windows
        ' paint the window and all its child controls double-buffered, which reduces flicker when
        ' the grid redraws.
        Dim oldStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        oldStyle = oldStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, oldStyle)


        ' Add any initialization after the InitializeComponent() call.
        AddHandler DirectCast(RadCommandBar1.CustomizeContextMenu, Telerik.WinControls.UI.RadItemsPopupControl).DropDownOpening, New CancelEventHandler(AddressOf CustomizeContextMenu_DropDownOpening)
    End Sub

    Private Sub ImportAnnexureIIStripMenu_Click(sender As Object, e As EventArgs) Handles ImportAnnexureIIStripMenu.Click
        Dim openFile As New OpenFileDialog
        With openFile
            .Filter = "Excel Files(*.xlsm)|*.xlsm"
            .Title = sProdName
            .FileName = "annexure-III format.xlsm"
        End With

        If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' FileName is a full path, so a name containing annexure-III format gives an index of
            ' 1 or more and passes, for example 5 for C:\x\annexure-III format.xlsm. A missing
            ' text gives -1 and is rejected. String.IndexOf ignores Option Compare Text, so the
            ' match is case-sensitive.
            If (openFile.FileName).IndexOf("annexure-III format") < 1 Then
                If openFile.FileName = "" Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    Me.Cursor = Cursors.Default
                    ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
            End If

            Dim objImportExl As New ClsDLDataManager
            Dim dsExlImport As New DataSet
            Dim SelSheetName As String = "" 'Name of sheet selected 
            Dim sSelRange As String = "" 'Name of sheet range to select data
            ' This import reads the full 2013 template, whatever the current financial year is.
            dsExlImport = objImportExl.FetchExcelData2013FullTemplate(openFile.FileName, "", 1, 2013, "")

            ''Checking format of file
            Select Case gCurrentFinyear
                ' For years before 2013, a sheet with a 347B column is rejected as the wrong
                ' format. Later years accept any column set.
                Case Is < 2013
                    If dsExlImport.Tables(0).Columns.Contains("347B") Then
                        ShowMessage("Invalid File Format !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        dsExlImport = Nothing
                        Exit Sub
                    End If
                Case Else
                    ''Write for other FY
            End Select

            If Not IsNothing(dsExlImport) Then
                ' The data is handed to the shared default instance of FrmImportExcel. sImpType
                ' tells that form which sheet layout it has received.
                FrmImportExcel.DSOrg = dsExlImport
                FrmImportExcel.sImpType = "ANNEXUREII"
                FrmImportExcel.ShowDialog(Me)
            Else

            End If
        End If
    End Sub

    Private Sub SalaryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalaryToolStripMenuItem.Click


        Try
            ' Convert.ToString turns a null or DBNull result into an empty string, so an
            ' organization with no deductee gives length 0 and the import stops before the file
            ' dialog opens.
            Dim DeducteeCode As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))

            If Len(DeducteeCode) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If


            Dim openFile As New OpenFileDialog
            With openFile
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-III format.xls"
            End With

            If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If (openFile.FileName).IndexOf("annexure-III format") < 1 Then
                    If openFile.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If

                Dim objImportExl As New ClsDLDataManager
                Dim dsExlImport As New DataSet
                Dim SelSheetName As String = "" 'Name of sheet selected 
                Dim sSelRange As String = "" 'Name of sheet range to select data
                ' Reads the PENSION sheet. The final 0 is sent instead of the financial year that
                ' the allowance and deduction imports pass.
                dsExlImport = objImportExl.FetchExcelData(openFile.FileName, "PENSION", 1, 0)

                ''Checking format of file
                Select Case gCurrentFinyear
                    Case Is < 2013
                        If dsExlImport.Tables(0).Columns.Contains("347B") Then
                            ShowMessage("Invalid File Format !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                            dsExlImport = Nothing
                            Exit Sub
                        End If
                    Case Else
                        ''Write for other FY
                End Select

                If Not IsNothing(dsExlImport) Then
                    ' The first returned row is removed. Delete only marks it, and AcceptChanges
                    ' takes it out of the table, so FrmImportExcel sees only the remaining rows.
                    ' An empty sheet makes Rows(0) throw, and the Catch below reports it.
                    dsExlImport.Tables(0).TableName = "PENSION"
                    dsExlImport.Tables(0).Rows(0).Delete()
                    dsExlImport.AcceptChanges()

                    FrmImportExcel.DSOrg = dsExlImport
                    FrmImportExcel.sImpType = "PENSION"
                    FrmImportExcel.ShowDialog(Me)
                Else

                End If
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try


     End Sub

    Private Sub PerquisiteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerquisiteToolStripMenuItem.Click
        Try
            ' Same deductee check, file test and first-row removal as the pension import, for the
            ' PERQUISITES sheet.
            Dim DeducteeCode As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))

            If Len(DeducteeCode) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If


            Dim openFile As New OpenFileDialog
            With openFile
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-III format.xls"
            End With

            If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If (openFile.FileName).IndexOf("annexure-III format") < 1 Then
                    If openFile.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If

                Dim objImportExl As New ClsDLDataManager
                Dim dsExlImport As New DataSet
                Dim SelSheetName As String = "" 'Name of sheet selected 
                Dim sSelRange As String = "" 'Name of sheet range to select data
                dsExlImport = objImportExl.FetchExcelData(openFile.FileName, "PERQUISITES", 1, 0)

                If Not IsNothing(dsExlImport) Then
                    dsExlImport.Tables(0).TableName = "PERQUISITES"
                    dsExlImport.Tables(0).Rows(0).Delete()
                    dsExlImport.AcceptChanges()

                    FrmImportExcel.DSOrg = dsExlImport
                    FrmImportExcel.sImpType = "PERQUISITES"
                    FrmImportExcel.ShowDialog(Me)
                Else

                End If
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub AllowanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllowanceToolStripMenuItem.Click
        Try
            ' Same checks as the other imports. Here the current financial year is passed to
            ' FetchExcelData and no row is removed.
            Dim DeducteeCode As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))

            If Len(DeducteeCode) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If


            Dim openFile As New OpenFileDialog
            With openFile
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-III format.xls"
            End With

            If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If (openFile.FileName).IndexOf("annexure-III format") < 1 Then
                    If openFile.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If

                Dim objImportExl As New ClsDLDataManager
                Dim dsExlImport As New DataSet
                Dim SelSheetName As String = "" 'Name of sheet selected 
                Dim sSelRange As String = "" 'Name of sheet range to select data
                dsExlImport = objImportExl.FetchExcelData(openFile.FileName, "ALLOWANCES", 1, gCurrentFinyear)

                If Not IsNothing(dsExlImport) Then
                    dsExlImport.Tables(0).TableName = "ALLOWANCES"
                    FrmImportExcel.DSOrg = dsExlImport
                    FrmImportExcel.sImpType = "ALLOWANCES"
                    FrmImportExcel.ShowDialog(Me)
                Else

                End If
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub Deduction80CToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Deduction80CToolStripMenuItem.Click
        Try

            ' The 80C, 80CCC and 80CCD sheet is read with the current financial year passed in.
            Dim DeducteeCode As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))

            If Len(DeducteeCode) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If


            Dim openFile As New OpenFileDialog
            With openFile
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-III format.xls"
            End With

            If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If (openFile.FileName).IndexOf("annexure-III format") < 1 Then
                    If openFile.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If

                Dim objImportExl As New ClsDLDataManager
                Dim dsExlImport As New DataSet
                Dim SelSheetName As String = "" 'Name of sheet selected 
                Dim sSelRange As String = "" 'Name of sheet range to select data
                dsExlImport = objImportExl.FetchExcelData(openFile.FileName, "DEDUCTIONS VIA 80C,80CCC,80CCD", 1, gCurrentFinyear)

                If Not IsNothing(dsExlImport) Then
                    dsExlImport.Tables(0).TableName = "DEDUCTIONS VIA 80C,80CCC,80CCD"

                    ' From financial year 2012 on, a third-column value of 80CCD in any letter
                    ' case is replaced by 80CCD(1): 80ccd becomes 80CCD(1), while 80CCD(2) and 80C
                    ' stay as they are.
                    If gCurrentFinyear >= 2012 Then
                        If dsExlImport.Tables("DEDUCTIONS VIA 80C,80CCC,80CCD").Rows.Count > 0 Then
                            For i As Integer = 0 To dsExlImport.Tables("DEDUCTIONS VIA 80C,80CCC,80CCD").Rows.Count - 1
                                If dsExlImport.Tables("DEDUCTIONS VIA 80C,80CCC,80CCD").Rows(i).Item(2).ToString.ToUpper = "80CCD" Then
                                    dsExlImport.Tables("DEDUCTIONS VIA 80C,80CCC,80CCD").Rows(i).Item(2) = "80CCD(1)"
                                End If
                            Next
                        End If
                    End If

                    FrmImportExcel.DSOrg = dsExlImport
                    FrmImportExcel.sImpType = "DEDUCTIONS VIA 80C,80CCC,80CCD"
                    FrmImportExcel.ShowDialog(Me)
                Else

                End If
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub DeductionsOTHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeductionsOTHToolStripMenuItem.Click
        Try
            ' Imports the sheet of other chapter VI-A deductions, with the same deductee check and
            ' file-name test.
            Dim DeducteeCode As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))

            If Len(DeducteeCode) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim openFile As New OpenFileDialog
            With openFile
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-III format.xls"
            End With

            If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If (openFile.FileName).IndexOf("annexure-III format") < 1 Then
                    If openFile.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If

                Dim objImportExl As New ClsDLDataManager
                Dim dsExlImport As New DataSet
                Dim SelSheetName As String = "" 'Name of sheet selected 
                Dim sSelRange As String = "" 'Name of sheet range to select data
                dsExlImport = objImportExl.FetchExcelData(openFile.FileName, "DEDUCTIONS OTHER VIA", 1, gCurrentFinyear)

                If Not IsNothing(dsExlImport) Then
                    dsExlImport.Tables(0).TableName = "DEDUCTIONS OTHER VIA"

                    FrmImportExcel.DSOrg = dsExlImport
                    FrmImportExcel.sImpType = "DEDUCTIONS OTHER VIA"
                    FrmImportExcel.ShowDialog(Me)
                Else

                End If
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    Private Sub LandlordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LandlordToolStripMenuItem.Click
        Try
            ' Imports the landlord sheet. Its menu entry is shown only from financial year 2016
            ' on.
            Dim DeducteeCode As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))

            If Len(DeducteeCode) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If


            Dim openFile As New OpenFileDialog
            With openFile
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-III format.xls"
            End With

            If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If (openFile.FileName).IndexOf("annexure-III format") < 1 Then
                    If openFile.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If

                Dim objImportExl As New ClsDLDataManager
                Dim dsExlImport As New DataSet
                Dim SelSheetName As String = "" 'Name of sheet selected 
                Dim sSelRange As String = "" 'Name of sheet range to select data
                dsExlImport = objImportExl.FetchExcelData(openFile.FileName, "LANDLORD DETAILS", 1, 0)

                If Not IsNothing(dsExlImport) Then
                    dsExlImport.Tables(0).TableName = "LANDLORD DETAILS"

                    FrmImportExcel.DSOrg = dsExlImport
                    FrmImportExcel.sImpType = "LANDLORD DETAILS"
                    FrmImportExcel.ShowDialog(Me)
                Else

                End If
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub LenderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LenderToolStripMenuItem.Click
        Try
            ' Imports the lender sheet. Its menu entry is shown only from financial year 2016 on.
            Dim DeducteeCode As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))

            If Len(DeducteeCode) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If


            Dim openFile As New OpenFileDialog
            With openFile
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-III format.xls"
            End With

            If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If (openFile.FileName).IndexOf("annexure-III format") < 1 Then
                    If openFile.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If

                Dim objImportExl As New ClsDLDataManager
                Dim dsExlImport As New DataSet
                Dim SelSheetName As String = "" 'Name of sheet selected 
                Dim sSelRange As String = "" 'Name of sheet range to select data
                dsExlImport = objImportExl.FetchExcelData(openFile.FileName, "LENDER DETAILS", 1, 0)

                If Not IsNothing(dsExlImport) Then
                    dsExlImport.Tables(0).TableName = "LENDER DETAILS"

                    FrmImportExcel.DSOrg = dsExlImport
                    FrmImportExcel.sImpType = "LENDER DETAILS"
                    FrmImportExcel.ShowDialog(Me)
                Else

                End If
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub SuperannuationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SuperannuationToolStripMenuItem.Click
        Try
            ' Imports the superannuation fund sheet. Its menu entry is shown only from financial
            ' year 2013 on.
            Dim DeducteeCode As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))

            If Len(DeducteeCode) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If


            Dim openFile As New OpenFileDialog
            With openFile
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "annexure-III format.xls"
            End With

            If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If (openFile.FileName).IndexOf("annexure-III format") < 1 Then
                    If openFile.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If

                Dim objImportExl As New ClsDLDataManager
                Dim dsExlImport As New DataSet
                Dim SelSheetName As String = "" 'Name of sheet selected 
                Dim sSelRange As String = "" 'Name of sheet range to select data
                dsExlImport = objImportExl.FetchExcelData(openFile.FileName, "SUPERANNUATION FUND", 1, 0)

                If Not IsNothing(dsExlImport) Then
                    dsExlImport.Tables(0).TableName = "SUPERANNUATION FUND"

                    FrmImportExcel.DSOrg = dsExlImport
                    FrmImportExcel.sImpType = "SUPERANNUATION FUND"
                    FrmImportExcel.ShowDialog(Me)
                Else

                End If
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Chooses the empty annexure II template by financial year, checking the newest cases first.
    ''' For example, 2025 with XLSM gives 24Q2018.xlsm, 2022 with no format gives 24Q2020.xls, 2019
    ''' gives 24Q2018.xls whatever the format, 2015 gives 24Q.xls and 2010 gives the plain file.
    ''' </summary>
    Private Sub ExportStructureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional OldOrNew As String = "") Handles ExportStructureToolStripMenuItem.Click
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
    ''' The four menu items below call the two export handlers with an explicit XLS or XLSM format
    ''' argument.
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

    Private Sub ExportWIthDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional OldOrNew As String = "") Handles ExportWIthDataToolStripMenuItem.Click
        Try

            ' The IDs are collected before the empty-grid check. Only rows on the current page are
            ' in DgvEmp, so only that page's pensioners are exported.
            GetEmpIDtoExport()
            If DgvEmp.RowCount = 0 Then
                ShowMessage("No Data To Export", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If IsNothing(SalId) Then
                ShowMessage("No Deductee Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            Dim s As String = ""
            ' Builds the annexure III file name with the same year and format rules as the
            ' structure export. For example, 2021 with XLS gives annexure-III format24Q2020.xls,
            ' and 2024 with XLSM gives annexure-III format24Q2018.xlsm.
            Select Case gCurrentFinyear
                Case Is >= 2024
                    If OldOrNew = "XLSM" Then
                        s = "24Q2018.xlsm"
                    Else
                        s = "24Q2024.xls"
                    End If

                Case Is >= 2020
                    If OldOrNew = "XLSM" Then
                        s = "24Q2018.xlsm"
                    Else
                        s = "24Q2020.xls"
                    End If

                Case Is >= 2018
                    s = "24Q2018.xls"
                Case 2013, 2014, 2015, 2016, 2017
                    s = "24Q.xls"
                Case Else
                    s = ".xls"
            End Select
            ExportSalFile("annexure-III format" & s, SalId, "24Q", OldOrNew)

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Needs at least one row in dtn whose counts column holds the total number of records, because
    ''' Rows(0) is read without a check. A count of 0 gives 0 pages: Ceiling(0) minus 1 is -1, and
    ''' the loop adds nothing.
    ''' </summary>
    Private Sub SetPagedDataSource(dtn As DataTable)

        ' Top padding equal to the navigator's height keeps the first grid rows from sitting under
        ' BindingNavigator1 once it is made visible.
        Me.DgvEmp.Padding = New Padding(0, Me.BindingNavigator1.Height, 0, 0)
        Me.BindingNavigator1.Visible = True

        ' The counts value divided by pageSize, kept as Decimal so the fraction lasts until it is
        ' rounded up. Example: 60 rows with pageSize 25 give 2.4.
        Dim totalRowCount As Decimal = Convert.ToInt64(dtn.Rows(0)("counts")) / pageSize
        ' Subtracting one turns the page count into the index of the last page, which the
        ' inclusive loop below needs.
        Dim totalPageNum As Int64 = Math.Ceiling(totalRowCount) - 1

        ' The upper bound is inclusive, so one entry per page is added: 2.4 rounds up to 3 and the
        ' loop adds 3 placeholders. The placeholders of the previous fill are cleared first.
        Me.tables.Clear()
        For i As Long = 0 To totalPageNum
            Me.tables.Add(dtn.Clone)
        Next

        ' Binding the navigator to the page list makes its page number and count follow tables.
        ' Moving it changes BindingSource1.Position, and that reloads the grid.
        Me.BindingNavigator1.BindingSource = Me.BindingSource1
        Me.BindingSource1.DataSource = Me.tables

    End Sub

    Friend Sub fillgrid()
        If FirstTimeLoad Then
        Else
            ' The current page is loaded first, then a second query with 0 and 1 where
            ' RefreshGridData passes the position and 0. The first table of that second result has
            ' to carry the counts column that SetPagedDataSource reads.
            DgvEmp.DataSource = Nothing
            RefreshGridData()
            Dim dt As New DataTable
            Dim ds As New DataSet
            ' The search text goes to exactly one of three filter slots, chosen by the search-type
            ' index 1, 2 or 3. Index 0, or no selection, sends three empty filters.
            ds = ClsDLDataManager.GetAnnexureIIIData(My.Settings.gCurrentOrgID, gCurrentFinyear, 0, 1, Me.pageSize, IIf(Me.TlsSearchType.SelectedIndex = 1, TlsSearch.Text, ""),
                                            IIf(Me.TlsSearchType.SelectedIndex = 2, TlsSearch.Text, ""),
                                            IIf(Me.TlsSearchType.SelectedIndex = 3, TlsSearch.Text, ""))
            dt = ds.Tables(0)
            SetPagedDataSource(dt)
        End If

        ' Column 4 is hidden by index, the two ID columns by name. They stay in the data, so
        ' editing, deleting and exporting can still read them.
        If DgvEmp.ColumnCount > 0 Then
            DgvEmp.Columns(4).IsVisible = False
            DgvEmp.Columns("Empid").IsVisible = False
            DgvEmp.Columns("Salaryid").IsVisible = False

        End If
        ' If a date column is missing or is not a date column, the cast throws and the formatting
        ' is skipped instead of stopping the refresh.
        Try
            DirectCast(DgvEmp.Columns("DateofJoining"), GridViewDateTimeColumn).FormatString = "{0:d}"
            DirectCast(DgvEmp.Columns("DateofJoining"), GridViewDateTimeColumn).CustomFormat = "d"

            DirectCast(DgvEmp.Columns("RetirementDate"), GridViewDateTimeColumn).FormatString = "{0:d}"
            DirectCast(DgvEmp.Columns("RetirementDate"), GridViewDateTimeColumn).CustomFormat = "d"
        Catch ex As Exception

        End Try

        DgvEmp.BestFitColumns(BestFitColumnMode.DisplayedCells)
    End Sub

    ''' <summary>
    ''' Loads a single page. BindingSource1.Position is sent as the page index, and the grid binds
    ''' directly to the returned table, not to the placeholder list. This method is called from
    ''' fillgrid and from every navigator move.
    ''' </summary>
    Public Sub RefreshGridData()

        Me.DgvEmp.DataSource = Nothing
        Dim ds As New DataSet
        ds = ClsDLDataManager.GetAnnexureIIIData(My.Settings.gCurrentOrgID, gCurrentFinyear, BindingSource1.Position, 0, Me.pageSize, IIf(Me.TlsSearchType.SelectedIndex = 1, TlsSearch.Text, ""),
                                            IIf(Me.TlsSearchType.SelectedIndex = 2, TlsSearch.Text, ""),
                                            IIf(Me.TlsSearchType.SelectedIndex = 3, TlsSearch.Text, ""))


        Me.DgvEmp.DataSource = ds.Tables(0)

        If DgvEmp.ColumnCount > 0 Then
            Me.DgvEmp.Columns(4).IsVisible = False
            Me.DgvEmp.Columns("Empid").IsVisible = False
            Me.DgvEmp.Columns("Salaryid").IsVisible = False
        End If

        ' Unlike fillgrid, these casts are not wrapped in Try, so a missing or non-date column
        ' throws to the caller.
        DirectCast(Me.DgvEmp.Columns("DateofJoining"), GridViewDateTimeColumn).FormatString = "{0:d}"
        DirectCast(Me.DgvEmp.Columns("DateofJoining"), GridViewDateTimeColumn).CustomFormat = "d"

        DirectCast(Me.DgvEmp.Columns("RetirementDate"), GridViewDateTimeColumn).FormatString = "{0:d}"
        DirectCast(Me.DgvEmp.Columns("RetirementDate"), GridViewDateTimeColumn).CustomFormat = "d"

        Me.DgvEmp.BestFitColumns(BestFitColumnMode.DisplayedCells)
        ' Clears the main window's loading state once the page is shown.
        FrmRegular.SetLoading(False)
    End Sub

    ''' <summary>
    ''' Each navigator move reloads the grid with the page at the new position.
    ''' </summary>
    Private Sub BindingSource1_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BindingSource1.PositionChanged
        RefreshGridData()
    End Sub


    Public Sub editSalary()
        ' An empty grid does nothing. Otherwise the selected pensioner's ID is written to settings
        ' so the embedded details form opens that record.
        If DgvEmp.RowCount > 0 Then

            ' Reads Empid from the current row. A current row must exist.
            My.Settings.G_DeducteeID = DgvEmp.CurrentRow.Cells("Empid").Value.ToString

            FrmRegular.Text = sProdName & gCurrentOrgName & " -Pension Details"

            'Adding Incometype details form to Main panel
            Dim objIncomeType


            Select Case gCurrentFinyear
                Case Is >= 2020
                    objIncomeType = FrmPensionDetails2021
            End Select

            objIncomeType.TopLevel = False
            FrmRegular.PnlMain.Controls.Add(objIncomeType)
            objIncomeType.Dock = DockStyle.Fill
            objIncomeType.ShowInTaskbar = False
            objIncomeType.Show()
            objIncomeType.BringToFront()

            FrmRegular.Text = sProdName & "-" & gCurrentOrgName
        End If
    End Sub

    Public Sub PrintSelectedEmployees()
        If DgvEmp.Rows.Count <= 0 Then
            getMessageBox("No Item to Print")
            Exit Sub
        End If
        Me.menuitemvalue = "Selected"
        ' For the 16A and 27D form codes the report dialog opens directly in Single mode. Every
        ' other code goes through the employee selection dialog in pensioner mode.
        If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
            If DgvEmp.Rows.Count > 0 Then
                Me.menuitemvalue = "Single"
                D_OrgCode = My.Settings.gCurrentOrgID.ToString
                ShowDataGridView()
            End If
        Else
            If gCurrentFormCode = "16/16AA" Then
                D_OrgCode = My.Settings.gCurrentOrgID.ToString
            End If

            frmSelectEmployee.D_OrgCode = My.Settings.gCurrentOrgID.ToString
            frmSelectEmployee.formtype = gCurrentFormCode
            ' The assessment year is the financial year plus one, so 2023 gives 2024. Rep1612All 0
            ' marks a selected-pensioners run; PrintAllEmployees uses 2.
            frmSelectEmployee.AssessYear = gCurrentFinyear + 1
            frmSelectEmployee.Rep1612All = 0
            frmSelectEmployee.EmployeeOrPensioner = "Pensioners"
            frmSelectEmployee.ShowDialog(Me)

            frmSelectEmployee.BringToFront()
        End If
    End Sub

    Public Sub ShowDataGridView()

        If DgvEmp.Rows.count > 0 Then
            ' The first group of form codes makes no changes. The second group sets Auth12BACheck
            ' and passes the organization ID into the dialog's empid field.
            If gCurrentFormCode = "24Q" Or gCurrentFormCode = "24C" Or gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
            ElseIf gCurrentFormCode = "12BA" Or gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                Auth12BACheck = 1
                frmAuthorisedReportInfo.empid = My.Settings.gCurrentOrgID.ToString
                My.Settings.gCurrentOrgID = Trim(My.Settings.gCurrentOrgID.ToString)
            End If
            Try
                ' The 24C form code leaves before the report dialog opens; every other code opens
                ' it.
                If gCurrentFormCode = "24C" Then Exit Sub

                frmAuthorisedReportInfo.FormType = gCurrentFormCode
                frmAuthorisedReportInfo.ShowDialog(Me)
            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If
    End Sub
    Public Sub PrintAllEmployees()

        Try
            ' The organization snapshot is refreshed before the empty-grid check, so it changes
            ' even when nothing is printed.
            D_OrgCode = My.Settings.gCurrentOrgID.ToString
            If DgvEmp.Rows.Count <= 0 Then
                getMessageBox("No Item to Print")
                Exit Sub
            End If

            Me.menuitemvalue = "All"

            ' 16A and 27D open the report dialog for all records directly. Other codes use the
            ' selection dialog with Rep1612All 2.
            If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                Me.menuitemvalue = "All"
                D_OrgCode = My.Settings.gCurrentOrgID.ToString
                frmAuthorisedReportInfo.ShowDialog(Me)
            Else
                frmSelectEmployee.D_OrgCode = D_OrgCode
                frmSelectEmployee.formtype = gCurrentFormCode
                frmSelectEmployee.AssessYear = gCurrentFinyear + 1
                frmSelectEmployee.Rep1612All = 2
                frmSelectEmployee.EmployeeOrPensioner = "Pensioners"
                frmSelectEmployee.ShowDialog(Me)
                frmSelectEmployee.BringToFront()
            End If

        Catch ex As Exception
            getErrorMsg()

        End Try


    End Sub

    ''' <summary>
    ''' Stores the deducteeID cell of every row on the current page. The Int16 counter limits the
    ''' loop to row indexes up to 32767, far above any page size offered.
    ''' </summary>
    Public Sub GetRecpIDtoExport()
        Dim xC As Integer
        xC = DgvEmp.Rows.Count - 1

        For I As Int16 = 0 To xC

            ReDim Preserve RecptID(I)
            RecptID(I) = DgvEmp.Rows(I).Cells("deducteeID").Value
        Next
    End Sub
    Public Sub GetChallanIDtoExport()
        Dim xC As Integer

        xC = DgvEmp.Rows.Count - 1
        ' Rows whose second cell is Nothing are skipped, but the array is sized by row index. If
        ' rows 0 and 2 qualify and row 1 does not, the array has three slots and slot 1 stays
        ' Nothing. The stored value comes from the first cell, not the one tested.
        For I As Int16 = 0 To xC
            If Not IsNothing(DgvEmp.Rows(I).Cells(1).Value) Then
                ReDim Preserve RecptID(I)
                RecptID(I) = Convert.ToString(DgvEmp.Rows(I).Cells(0).Value)
            End If
        Next
    End Sub

    Public Sub GetEmpIDtoExport()

        ' Shrinking to one slot first drops the IDs of an earlier export. With an empty grid the
        ' array keeps one empty slot, so it is never Nothing after this call.
        ReDim SalId(0)
        Dim xC As Integer
        xC = DgvEmp.Rows.Count - 1
        For I As Int16 = 0 To xC

            ReDim Preserve SalId(I)

            SalId(I) = DgvEmp.Rows(I).Cells("Empid").Value
        Next

    End Sub

    ''' <summary>
    ''' Clears the four boxes, then loads the saved numbers for the current organization, form and
    ''' year. If a record exists, the panel is hidden and the AckNumber globals are filled; if not,
    ''' the panel is shown so the numbers can be typed in.
    ''' </summary>
    Private Sub fillAchnoledgement()
        Try
            Me.txtFirstQ.Text = ""
            Me.txtSecondQ.Text = ""
            Me.txtThirdQ.Text = ""
            Me.txtFourthQ.Text = ""


            ' With no form code there is nothing to look up, so the boxes stay empty.
            If (gCurrentFormCode = "") Then
                Exit Sub
            End If

            If gCurrentFormCode = "16/16AA" Then
                AckFormName = "24Q"
            ElseIf gCurrentFormCode = "16A" Then
            End If

            Dim rec As OleDb.OleDbDataReader = Nothing

            If (gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A") Then
                If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then
                    D_OrgCode = Trim(My.Settings.gCurrentOrgID.ToString)

                    If gCurrentFormCode = "16/16AA" Then
                        ' The two branches differ only in how the year key is built; 16/16AA sends
                        ' it through CInt first, as the save path does.
                        rec = rp.getAcknowledgmentNumber(D_OrgCode, AckFormName, CInt(Strings.Left(gCurrentFinyear, 4)).ToString)
                    ElseIf gCurrentFormCode = "16A" Then
                        rec = rp.getAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                    End If


                    If rec.HasRows Then
                        rec.Read()
                        Me.txtFirstQ.Text = rec("Acknowledgement1").ToString
                        Me.txtSecondQ.Text = rec("Acknowledgement2").ToString
                        Me.txtThirdQ.Text = rec("Acknowledgement3").ToString
                        ' For 2011 and 2012 the stored not-available text is shown as an empty
                        ' box, matching the save path, which leaves the fourth quarter empty for
                        ' those years.
                        If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                            If rec("Acknowledgement4").ToString <> "Not available as the last quarterly statement is yet to be furnished" Then
                                Me.txtFourthQ.Text = rec("Acknowledgement4").ToString
                            Else
                                Me.txtFourthQ.Text = ""
                            End If

                        Else
                            Me.txtFourthQ.Text = rec("Acknowledgement4").ToString
                        End If

                        AckNumber_1 = Me.txtFirstQ.Text
                        AckNumber_2 = Me.txtSecondQ.Text
                        AckNumber_3 = Me.txtThirdQ.Text
                        AckNumber_4 = Me.txtFourthQ.Text
                        Me.pnlAcknowledgement.Visible = False
                    Else
                        If Me.pnlAcknowledgement.Left > Me.Width - Me.pnlAcknowledgement.Width Then
                            Me.pnlAcknowledgement.Left = Me.Width - Me.pnlAcknowledgement.Width
                        End If

                        ' When nothing is saved yet, the fourth quarter is pre-filled with the
                        ' not-available message, except for 2011 and 2012.
                        Me.pnlAcknowledgement.Visible = True
                        If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then

                        Else
                            Me.txtFourthQ.Text = "Not available as the last quarterly statement is yet to be furnished"
                        End If

                    End If
                End If
            End If



        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Function validateAcknowledgementNumber() As Boolean


        Try
            ' The numeric checks apply only to financial years before 2010. Empty boxes pass, and
            ' the fourth quarter also accepts the exact not-available message.
            If gCurrentFinyear >= 2010 Then
                Return True
            Else
                If Not IsNumeric(Me.txtFirstQ.Text.Trim) And Me.txtFirstQ.Text.Trim <> "" Then
                    getMessageBox("Invalid First Quarter Acknowledgement Number ")
                    Me.txtFirstQ.Focus()
                    Return False
                End If
                If Not IsNumeric(Me.txtSecondQ.Text.Trim) And Me.txtSecondQ.Text.Trim <> "" Then
                    getMessageBox("Invalid Second Quarter Acknowledgement Number ")
                    Me.txtSecondQ.Focus()
                    Return False

                End If
                If Not IsNumeric(Me.txtThirdQ.Text.Trim) And Me.txtThirdQ.Text.Trim <> "" Then
                    getMessageBox("Invalid Third Quarter Acknowledgement Number ")
                    Me.txtThirdQ.Focus()
                    Return False

                End If
                If Not IsNumeric(Me.txtFourthQ.Text.Trim) And Me.txtFourthQ.Text.Trim <> "" And Me.txtFourthQ.Text.Trim <> "Not available as the last quarterly statement is yet to be furnished" Then
                    getMessageBox("Invalid Fourth Quarter Acknowledgement Number ")
                    Me.txtFourthQ.Focus()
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

    Private Function DeletePension() As Boolean
        ' With no selection the function exits with its default result, False, so the caller shows
        ' no message and does not reload.
        If Me.DgvEmp.SelectedRows.Count = 0 Then Exit Function
        Dim str(), str1() As String
        ReDim str(Me.DgvEmp.SelectedRows.Count - 1)
        ReDim str1(Me.DgvEmp.SelectedRows.Count - 1)

        Dim iCount As Integer = 0
        For Each row As GridViewDataRowInfo In Me.DgvEmp.SelectedRows
            ' Each selected row is looked up again in DgvEmp.Rows through its index to read its
            ' Salaryid and Empid cells.
            str(iCount) = Convert.ToString(Me.DgvEmp.Rows(row.Index).Cells("Salaryid").Value)
            str1(iCount) = Convert.ToString(Me.DgvEmp.Rows(row.Index).Cells("Empid").Value)
            iCount = iCount + 1
        Next

        If DgvEmp.RowCount > 0 Then
            ' The salary IDs are joined into a quoted, comma-separated list, so IDs 7 and 9 become
            ' '7','9', and deleted in one data layer call scoped to the current organization and
            ' financial year.
            Dim str3 = "'" & String.Join("','", str) & "'"
            If DataAccessLayer.ClsDLPensionDetails.DeletePension2021(str3, My.Settings.gCurrentOrgID, gCurrentFinyear, False) = True Then
                Return True
            Else
                Return False
            End If
        Else
        End If
    End Function

    Private Sub TracePartBPdfConvertor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TracePartBPdfConvertor.Click
        ' Works like ToolStripButton4_Click, including the .jar association changes, but starts
        ' the Part B converter tool.
        If Not FindJava() Then Exit Sub
        Dim p As New System.Diagnostics.Process
        Dim idJarFile As String = String.Empty

        Dim HKCU As RegistryKey = Registry.CurrentUser
        Dim regKey2 As RegistryKey

        Try
            regKey2 = HKCU.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.jar", True)

            If Not regKey2 Is Nothing Then
                Try
                    regKey2.DeleteSubKey("UserChoice")
                Catch ex As Exception

                End Try
                idJarFile = regKey2.GetValue(String.Empty).ToString()
                regKey2.SetValue("", "jarfile", Microsoft.Win32.RegistryValueKind.String)
                regKey2.SetValue("Progid", "jarfile", Microsoft.Win32.RegistryValueKind.String)
            End If

        Catch
        End Try

        Dim startInfo As New ProcessStartInfo

        Dim pro As New Process
        pro.StartInfo.FileName = My.Application.Info.DirectoryPath + TracesPartBPdfConverterUtility
        pro.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
        pro.StartInfo.Arguments = """C:\"" ""D:\"""
        pro.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        pro.Start()
    End Sub

    ''' <summary>
    ''' Changes the page size and rebuilds the pages from the first one. The combo text is converted
    ''' to an integer, so text that is not a number throws. Layout is suspended so the navigator
    ''' redraws once.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs)

        Me.tables.Clear()
        Me.BindingNavigator1.SuspendLayout()
        Me.pageSize = Me.ToolStripComboBox1.Text

        fillgrid()
        Me.BindingNavigator1.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Same steps as the handler above, run when the page-size drop-down closes.
    ''' </summary>
    Private Sub ToolStripComboBox1_DropDownClosed(sender As Object, e As EventArgs) Handles ToolStripComboBox1.DropDownClosed
        Me.tables.Clear()
        Me.BindingNavigator1.SuspendLayout()
        Me.pageSize = Me.ToolStripComboBox1.Text

        fillgrid()
        Me.BindingNavigator1.ResumeLayout()
    End Sub

    Private Sub TlsListType_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TlsListType.TextChanged
        Try
            ' The comparison ignores case under Option Compare Text. It saves Salary as the list
            ' type and enables the main window's Timer2; any error is swallowed.
            If TlsListType.Text = "Salary Details" Then
                My.Settings.ShowFrm16ListType = "Salary"
                My.Settings.Save()
                FrmRegular.Timer2.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
