' Lists organizations in a grid and lets the user find, open, create, archive, restore, import,
' export and print them from the toolbar, the menus, keys or a right-click menu on the grid. The
' grid is filled through filldataGridView, with a generated find query when the find panel is
' used, and setColumnWidth hides column 5, which holds the ID that the open, delete and export
' paths read. Opening an organization stores its ID in the saved setting gCurrentOrgID, shows
' frmOrganizationInfo as a child of FrmTabMaster and then disables this form. The delete actions
' mark an organization archived by setting OArchive to 1; archive view swaps the grid to archived
' rows, whose ID sits in column 1, and SetArchiveMode and SetNormalMode switch the menu items
' between the two views. Under Option Compare Text, the = comparisons and Select Case on strings
' in this file ignore case.
Option Compare Text
Imports DataAccessLayer

Public Class FrmEditOrganization

    ''' <summary>
    ''' Compared case-insensitively, under Option Compare Text, with the text typed into
    ''' TextBoxPassword by the OK handler.
    ''' </summary>
    Dim newpass As String
    ''' <summary>
    ''' Hides the password panel without checking anything, which cancels the prompt.
    ''' </summary>
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        Me.PanelPassword.Visible = False
    End Sub

    ''' <summary>
    ''' Runs on ButtonPassOk. On a match the panel is hidden and frmOrganizationInfo is shown
    ''' modally, so this handler only finishes when that window closes. On a mismatch the box is
    ''' cleared and a message shown. The last line clears the box in both cases, so a typed password
    ''' does not stay in it.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPassOk.Click
        If newpass = Me.TextBoxPassword.Text Then
            Me.PanelPassword.Visible = False
            frmOrganizationInfo.ShowDialog()
        Else
            Me.TextBoxPassword.Text = ""
            ShowMessage("Invalid Password Please reenter Password", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If
        Me.TextBoxPassword.Text = ""
    End Sub

    ''' <summary>
    ''' Makes Enter in the password box act as the OK button; vbCr is character 13, the one the
    ''' Enter key produces.
    ''' </summary>
    Private Sub TextBoxPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxPassword.KeyPress
        If e.KeyChar = vbCr Then
            ButtonPassOk.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Re-lays out the grid whenever the find panel is shown or hidden, so the grid moves below the
    ''' panel or back up under the toolbar.
    ''' </summary>
    Private Sub Panel1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelFind.VisibleChanged
        GridPanelSize()
    End Sub
    ''' <summary>
    ''' Places the find panel under the toolbar and the grid 10 pixels below whichever of them is
    ''' lower, with the grid filling the rest of the form height. Example: a toolbar 25 high and a
    ''' panel 60 high give a grid top of 95, and a form 600 high then gives a grid height of 505;
    ''' with the panel hidden the top is 35 and the height 565.
    ''' </summary>
    Private Sub GridPanelSize()
        PanelFind.Top = ToolStrip1.Height
        If PanelFind.Visible = True Then
            DataGridViewOrgList.Top = ToolStrip1.Height + PanelFind.Height + 10
            DataGridViewOrgList.Height = Me.Height - DataGridViewOrgList.Top
        Else
            DataGridViewOrgList.Top = ToolStrip1.Height + 10
            DataGridViewOrgList.Height = Me.Height - DataGridViewOrgList.Top
        End If
        DataGridViewOrgList.Width = Me.Width - 5
        PanelFind.Width = Me.Width
    End Sub

    ''' <summary>
    ''' Each time the form becomes active it passes the grid and the column name "Org ID" to
    ''' SelectingDataGridRow.
    ''' </summary>
    Private Sub FrmEditOrganization_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        SelectingDataGridRow(DataGridViewOrgList, "Org ID")
    End Sub

    ''' <summary>
    ''' Resets the parent window title, which Load extended with this screen's name, to the product
    ''' name.
    ''' </summary>
    Private Sub FrmEditOrganization_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FrmTabMaster.Text = sProdName
    End Sub

    ''' <summary>
    ''' Keeps the grid and panel sizes in step with the form on every resize.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        GridPanelSize()
    End Sub

    ''' <summary>
    ''' Also bound to Label1, and works as a toggle. When the panel is already open, the grid is
    ''' reloaded without the find query before the panel is hidden, and Unarchive is disabled.
    ''' Otherwise the panel is just shown.
    ''' </summary>
    Private Sub ToolStripButtonFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonFind.Click, Label1.Click
        If PanelFind.Visible = True Then
            refreshGrid()
            PanelFind.Visible = False
            UnarchiveOrganizationToolStripMenuItem.Enabled = False
        Else
            PanelFind.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the normal list and re-enables the menu items that archive view turned off, so this
    ''' is the way back from archive view.
    ''' </summary>
    Private Sub ToolStripButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRefresh.Click
        refreshGrid()
        SetNormalMode()
    End Sub

    ''' <summary>
    ''' New clears gCurrentOrgID and saves it before frmOrganizationInfo opens, whereas the edit
    ''' paths store the row's ID there. This list is then disabled.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        My.Settings.gCurrentOrgID = ""
        My.Settings.Save()
        frmOrganizationInfo.Show()
        frmOrganizationInfo.BringToFront()
        frmOrganizationInfo.WindowState = FormWindowState.Normal
        frmOrganizationInfo.MdiParent = FrmTabMaster
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Sizes the form from FrmTabMaster: 100 pixels shorter than it and 5 narrower than its client
    ''' area. It then loads the grid, starts with the find panel hidden and the grid at the top, and
    ''' appends this screen's name to the parent title.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Dim iMenuHeight As Integer = IIf(FrmTabMaster.MenuStrip.Visible = True, FrmTabMaster.MenuStrip.Height, 0)
        Me.Height = FrmTabMaster.Height - 100
        Me.Width = FrmTabMaster.DisplayRectangle.Width - 5
        refreshGrid()
        PanelFind.Visible = False
        DataGridViewOrgList.Top = 0
        FrmTabMaster.Text = sProdName & " - Payee / Organizations Details"
        SetDgvColors(DataGridViewOrgList)
    End Sub

    ''' <summary>
    ''' Reloads the grid with no find query and sizes it to the form, less 5 pixels of width and 20
    ''' of height. It is called again after archiving, restoring and importing so the list shows the
    ''' change.
    ''' </summary>
    Friend Sub refreshGrid()
        filldataGridView(DataGridViewOrgList, "", "", False, "")
        setColumnWidth()
        DataGridViewOrgList.Width = Me.Width - 5
        DataGridViewOrgList.Height = Me.Height - 20
    End Sub

    ' Enter moves the grid to the next row (not from the last row) before KeyPress runs, so the row
    ' current when Enter went down is kept here for KeyPress.
    Private EnterRowIndex As Integer
    Private Sub DataGridViewOrgList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridViewOrgList.KeyDown
        ' CurrentRow is checked because an empty grid has no current row.
        If e.KeyCode = Keys.Return AndAlso Not IsNothing(DataGridViewOrgList.CurrentRow) Then EnterRowIndex = DataGridViewOrgList.CurrentRow.Index
    End Sub

    Private Sub DataGridViewOrgList_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridViewOrgList.KeyPress
        ' Enter opens the organization of the row it was pressed on and Escape closes this screen.
        If (Asc(e.KeyChar) = Keys.Return) Then
            ' Column 5 holds the ID, so a grid with fewer than six columns has nothing to open.
            If Not DataGridViewOrgList.ColumnCount > 5 Then Exit Sub
            If Not IsNothing(DataGridViewOrgList.CurrentRow) Then
                ' The ID reaches frmOrganizationInfo only through the saved setting, not as an
                ' argument. MdiParent is set before Show, so the window opens inside FrmTabMaster.
                My.Settings.gCurrentOrgID = Convert.ToString(DataGridViewOrgList(5, EnterRowIndex).Value)
                My.Settings.Save()
                frmOrganizationInfo.WindowState = FormWindowState.Normal
                frmOrganizationInfo.MdiParent = FrmTabMaster
                frmOrganizationInfo.Show()
                frmOrganizationInfo.BringToFront()
                Me.Enabled = False
            End If
        End If
        ' Keys.Escape is 27, the same as the Escape character's code, so this compares the same
        ' way as the Enter check above. The form is closed and then disposed.
        If (Asc(e.KeyChar) = Keys.Escape) Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' OpenSelectedRecord: Open frmOrganizationInfo window, for the organisation that have been selected
    ''' </summary>
    Private Sub OpenSelectedRecord()
        ' Uses the same guard and ID column as the Enter path, but takes the row from CurrentRow.
        ' That fits mouse and menu actions, where the grid has not moved to another row.
        If Not DataGridViewOrgList.ColumnCount > 5 Then Exit Sub
        If Not IsNothing(DataGridViewOrgList.CurrentRow) Then
            My.Settings.gCurrentOrgID = Convert.ToString(DataGridViewOrgList(5, DataGridViewOrgList.CurrentRow.Index).Value)
            My.Settings.Save()
            frmOrganizationInfo.WindowState = FormWindowState.Normal
            frmOrganizationInfo.MdiParent = FrmTabMaster
            frmOrganizationInfo.Show()
            frmOrganizationInfo.BringToFront()
            Me.Enabled = False
        End If
    End Sub
    Private Sub ToolStripButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        Me.Close()
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        OpenSelectedRecord()
    End Sub

    ''' <summary>
    ''' Asks whether to delete the current organization. On Yes it marks the organization archived
    ''' by setting OArchive to 1 and saving through Update1 with the ID in column 5. Only when
    ''' Update1 returns True are gCurrentOrgID cleared and the grid reloaded. Errors are shown and
    ''' logged, and the grid is left as it was.
    ''' </summary>
    Private Sub PrintOrganizationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintOrganizationToolStripMenuItem.Click
        If IsNothing(DataGridViewOrgList.CurrentRow) Then
            Exit Sub
        End If
        Dim dResult As DialogResult

        dResult = ShowMessage("Do you wish to delete Organization?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        If dResult = Windows.Forms.DialogResult.Yes Then
            Try
                Dim o As New ClsDLOrganization(Convert.ToString(DataGridViewOrgList(5, DataGridViewOrgList.CurrentRow.Index).Value), False)
                o.OArchive = 1
                If o.Update1(Convert.ToString(DataGridViewOrgList(5, DataGridViewOrgList.CurrentRow.Index).Value), False, False, False) = True Then
                    My.Settings.gCurrentOrgID = ""

                    My.Settings.Save()
                    refreshGrid()
                End If
            Catch ex As Exception
                Call getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Switches to archive view with Find disabled; SetNormalMode turns Find back on.
    ''' </summary>
    Private Sub ArchiveOrganizationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArchiveOrganizationToolStripMenuItem.Click
        ShowArchiveOrgList()
        PanelFind.Visible = False
        ToolStripButtonFind.Enabled = False
    End Sub
    ''' <summary>
    ''' Binds archived organizations from ClsDLOrganization.ArchieveOrganization straight to the
    ''' grid, replacing the normal list. In this table column 1 holds the ID and is hidden, and
    ''' column 0 takes the full grid width. Unarchive is enabled only if rows came back. The grid is
    ''' then sized from the primary screen rather than the form: a 1920 by 1080 screen gives 1915 by
    ''' 943.
    ''' </summary>
    Sub ShowArchiveOrgList()
        Try
            Me.Width = FrmTabMaster.Width
            Dim objDT As New DataTable
            objDT = ClsDLOrganization.ArchieveOrganization(False)
            DataGridViewOrgList.DataSource = objDT
            DataGridViewOrgList.Columns(0).Width = DataGridViewOrgList.Width
            DataGridViewOrgList.Columns(1).Visible = False
            If DataGridViewOrgList.RowCount > 0 Then
                SetArchiveMode()
            Else
                SetArchiveMode("N")
            End If

            With DataGridViewOrgList
                .Left = 1
                .Top = 28

            End With

            DataGridViewOrgList.Width = Screen.PrimaryScreen.Bounds.Width - 5
            DataGridViewOrgList.Height = Screen.PrimaryScreen.Bounds.Height - 137
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' withData defaults to "Y", and any other value leaves Unarchive disabled. Edit, New, Archive
    ''' and the delete item are turned off while archived rows are shown.
    ''' </summary>
    Private Sub SetArchiveMode(Optional ByVal withData As String = "Y")
        If withData = "Y" Then
            UnarchiveOrganizationToolStripMenuItem.Enabled = True
        Else
            UnarchiveOrganizationToolStripMenuItem.Enabled = False
        End If

        ArchiveOrganizationToolStripMenuItem.Enabled = False
        EditToolStripMenuItem.Enabled = False
        NewToolStripMenuItem.Enabled = False
        PrintOrganizationToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Reverses SetArchiveMode and also re-enables Find.
    ''' </summary>
    Private Sub SetNormalMode()
        ArchiveOrganizationToolStripMenuItem.Enabled = True
        UnarchiveOrganizationToolStripMenuItem.Enabled = False
        EditToolStripMenuItem.Enabled = True
        NewToolStripMenuItem.Enabled = True
        PrintOrganizationToolStripMenuItem.Enabled = True
        ToolStripButtonFind.Enabled = True
    End Sub

    ''' <summary>
    ''' Needs a selected row, then asks whether to restore the current organization. On Yes it sets
    ''' OArchive to 0 and saves through Update1, using the ID read from column 1 of the archive
    ''' table. It then reloads the normal list and restores the normal menus.
    ''' </summary>
    Private Sub UnarchiveOrganizationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnarchiveOrganizationToolStripMenuItem.Click
        Dim dr As DialogResult
        If DataGridViewOrgList.SelectedRows.Count <= 0 Then
            ShowMessage("No row selected", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        dr = ShowMessage("Do you wish you Unarchieve Organization", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        If dr = Windows.Forms.DialogResult.Yes Then
            Try
                Dim o As New ClsDLOrganization(Convert.ToString(DataGridViewOrgList(1, DataGridViewOrgList.CurrentRow.Index).Value), False)
                o.OArchive = 0
                o.Update1(Convert.ToString(DataGridViewOrgList(1, DataGridViewOrgList.CurrentRow.Index).Value), False, False, False)
                refreshGrid()
                SetNormalMode()
                ToolStripButtonFind.Enabled = True
            Catch ex As Exception
                Call getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Describes the searchable fields to GenerateSelectionQuery1 as rows of display name, field
    ''' expression and a type code; all five rows use "S". The same sTarget array is reused for
    ''' every row, which works because setting ItemArray copies its values into the row.
    ''' </summary>
    Private Sub GenerateSelectionQuery1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateSelectionQuery1.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Dim dt As New DataTable("Table1")
        dt.Columns.Add("ShowName")
        dt.Columns.Add("ActualField")
        dt.Columns.Add("dType")

        Dim sTarget(2) As String
        Dim drRow As DataRow = dt.NewRow

        sTarget(0) = "Organization Name"
        sTarget(1) = "M.OrgName"
        sTarget(2) = "S"

        drRow.ItemArray = sTarget
        dt.Rows.Add(drRow)

        sTarget(0) = "PAN Number"
        sTarget(1) = "D.PAN"
        sTarget(2) = "S"

        drRow = dt.NewRow
        drRow.ItemArray = sTarget
        dt.Rows.Add(drRow)

        sTarget(0) = "TAN Number"
        sTarget(1) = "D.TAN"
        sTarget(2) = "S"

        drRow = dt.NewRow
        drRow.ItemArray = sTarget
        dt.Rows.Add(drRow)

        sTarget(0) = "Created By"
        sTarget(1) = "M.CreatedBy"
        sTarget(2) = "S"

        drRow = dt.NewRow

        drRow.ItemArray = sTarget
        dt.Rows.Add(drRow)
        drRow = dt.NewRow
        sTarget(0) = "Created On"
        sTarget(1) = "M.CreatedOn"
        sTarget(2) = "S"
        drRow.ItemArray = sTarget
        dt.Rows.Add(drRow)

        GenerateSelectionQuery1.InitControl(dt, "Form1")

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FillGridOnFind()
    End Sub
    ''' <summary>
    ''' Builds the filter from the find panel and reloads the grid with it, passing the query in the
    ''' argument where refreshGrid passes an empty string.
    ''' </summary>
    Friend Sub FillGridOnFind()
        Dim sQry As String
        sQry = GenerateSelectionQuery1.GenerateQuery
        filldataGridView(DataGridViewOrgList, "", sQry, False, "")
        DataGridViewOrgList.Width = Me.Width - 1
        setColumnWidth()

    End Sub
    ''' <summary>
    ''' Gives columns 0, 1, 2 and 4 an equal share: the grid width divided by one less than the
    ''' column count, rounded when stored in Width. Column 3 is fixed at 150 pixels and column 5
    ''' (the ID) is hidden. Example: a 1200-pixel grid with 6 columns gives 240 per shared column.
    ''' Any non-empty result needs at least six columns, since indexes 0 to 5 are used.
    ''' </summary>
    Private Sub setColumnWidth()
        Dim ncol As Integer = DataGridViewOrgList.ColumnCount
        If ncol > 0 Then
            DataGridViewOrgList.Columns(0).Width = DataGridViewOrgList.Width / (ncol - 1)
            DataGridViewOrgList.Columns(1).Width = DataGridViewOrgList.Width / (ncol - 1)
            DataGridViewOrgList.Columns(2).Width = DataGridViewOrgList.Width / (ncol - 1)
            DataGridViewOrgList.Columns(3).Width = 150
            DataGridViewOrgList.Columns(4).Width = DataGridViewOrgList.Width / (ncol - 1)
            DataGridViewOrgList.Columns(5).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Loads Organization.rpt from the Reports folder beside the executable and stops with a
    ''' message if the file is missing. It takes the document returned by setReportConnection and
    ''' shows it in a maximized modal viewer without the group tree.
    ''' </summary>
    Private Sub ToolStripButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPrint.Click
        Try
            Dim crReportdocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim rptPath As String = ""
            Dim objForm As New frmrptorganisation
            rptPath = Application.StartupPath & "/Reports/Organization.rpt"
            If Not System.IO.File.Exists(rptPath) Then
                ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            crReportdocument.Load(rptPath)
            crReportdocument = setReportConnection(crReportdocument)
            objForm.crv1.ReportSource = crReportdocument
            objForm.crv1.DisplayGroupTree = False
            objForm.crv1.ShowGroupTreeButton = False
            objForm.WindowState = FormWindowState.Maximized
            objForm.Text = "Organization Report"
            objForm.ShowDialog()
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    Private Sub ToolStripButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonImport.Click
        Try
            Dim dlg As New OpenFileDialog
            With dlg
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "Organization.xls"
            End With

            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Accepts only paths that contain "Organization" after position 0. IndexOf is
                ' case-sensitive, so organization.xls is refused. Example:
                ' C:\Data\Organization.xls finds the word at 8 and passes, while a path without it
                ' gives -1 and fails.
                If dlg.FileName.IndexOf("Organization") < 1 Then
                    If dlg.FileName = "" Then
                        Exit Sub
                    End If
                    ShowMessage("Wrong file selected, Please select Correct Organization Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

                Dim obj As New DataAccessLayer.ClsDLDataManager
                Dim dsImprtData As DataSet
                dsImprtData = New DataSet
                ' A Nothing result skips the import. Otherwise the first table is renamed
                ' OrganizationMaster and handed to FrmImportExcel with type "ORG", and the grid is
                ' reloaded once that modal window closes.
                dsImprtData = obj.FetchExcelData(dlg.FileName, "OrganizationMaster", 1, 0)
                If Not IsNothing(dsImprtData) Then
                    dsImprtData.Tables(0).TableName = "OrganizationMaster"
                    FrmImportExcel.DSOrg = dsImprtData
                    FrmImportExcel.sImpType = "ORG"
                    FrmImportExcel.ShowDialog()
                    refreshGrid()

                End If
            End If
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    Private Sub ToolStripButtonExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExport.Click
    End Sub

    ''' <summary>
    ''' Collects the hidden ID column of every grid row into orgId, in grid order, for
    ''' ExportWithData. The counter r is an Int16, so a grid with more than 32768 rows raises an
    ''' overflow.
    ''' </summary>
    Public Sub GetOrgIDtoExport()
        Dim r As Int16
        orgId = Nothing
        For r = 0 To DataGridViewOrgList.Rows.Count - 1
            ' The array grows by one element per row. With zero rows the loop body never runs and
            ' orgId stays Nothing.
            ReDim Preserve orgId(r)
            orgId(r) = DataGridViewOrgList.Rows(r).Cells(5).Value
        Next
    End Sub
    ''' <summary>
    ''' Bound to CellDoubleClick, so double-clicking a cell opens the current row the same way Edit
    ''' does.
    ''' </summary>
    Private Sub DataGridViewOrgList_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewOrgList.CellDoubleClick
        OpenSelectedRecord()
    End Sub
#Region "DataGridView Right Click"
    ''' <summary>
    ''' Result of the last hit test on a grid mouse click; A_Ind keeps its row index, which is -1
    ''' when the click was not on a row.
    ''' </summary>
    Dim hit As DataGridView.HitTestInfo
    Private A_Ind As Integer
    ''' <summary>
    ''' IDs gathered by GetOrgIDtoExport; it is Nothing when the grid had no rows.
    ''' </summary>
    Dim orgId As String()

    ''' <summary>
    ''' On a right-click, rebuilds the three-item menu and enables items by what was hit: off a row
    ''' only New, on a row only Edit and Delete. A row that was hit first becomes current and
    ''' selected, so Edit and Delete act on the row under the pointer. The handler is removed before
    ''' it is added, so ctr_click stays attached once however many right-clicks occur.
    ''' </summary>
    Private Sub DataGridViewOrgList_MouseClick(sender As Object, e As MouseEventArgs) Handles DataGridViewOrgList.MouseClick
        hit = Me.DataGridViewOrgList.HitTest(e.X, e.Y)
        A_Ind = hit.RowIndex
        Glpath = My.Application.Info.DirectoryPath
        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            With ctr
                .Items.Clear()
                .Items.Add("New Organization")
                .Items.Add("Edit Organization")
                .Items.Add("Delete Organization")
            End With
            If A_Ind = -1 Then
                With ctr
                    EmpBoolCheck = True
                    .Items(0).Enabled = True
                    .Items(1).Enabled = False
                    .Items(2).Enabled = False

                    .Show(DataGridViewOrgList, New Point(e.X, e.Y))
                End With
            Else
                Me.DataGridViewOrgList.CurrentCell = Me.DataGridViewOrgList.Rows(A_Ind).Cells(0)
                Me.DataGridViewOrgList.Rows(A_Ind).Selected = True
                With ctr
                    EmpBoolCheck = False
                    .Items(0).Enabled = False
                    .Items(1).Enabled = True
                    .Items(2).Enabled = True

                    .Show(DataGridViewOrgList, New Point(e.X, e.Y))
                End With
            End If

            RemoveHandler ctr.MouseClick, AddressOf ctr_click
            AddHandler ctr.MouseClick, AddressOf ctr_click
        End If
    End Sub
    ''' <summary>
    ''' Context menu shared by all right-clicks on the grid; its items are rebuilt before each
    ''' showing.
    ''' </summary>
    Private WithEvents ctr As New ContextMenuStrip
    ''' <summary>
    ''' Finds the clicked item by position and acts on its text; a click on no item does nothing.
    ''' The menu is closed first so it is not left open behind the dialogs and windows the actions
    ''' show. Delete follows the toolbar delete: confirm, set OArchive to 1, save through Update1
    ''' with the column-5 ID, and on True clear gCurrentOrgID and reload.
    ''' </summary>
    Private Sub ctr_click(sender As Object, e As MouseEventArgs)
        Dim itm As ToolStripItem = ctr.GetItemAt(e.X, e.Y)
        If IsNothing(itm) Then Exit Sub
        Dim txt As String = itm.Text
        ctr.Close()
        Select Case txt
            Case "New Organization"
                My.Settings.gCurrentOrgID = ""
                My.Settings.Save()
                frmOrganizationInfo.Show()
                frmOrganizationInfo.BringToFront()
                frmOrganizationInfo.WindowState = FormWindowState.Normal
                frmOrganizationInfo.MdiParent = FrmTabMaster
                Me.Enabled = False
            Case "Edit Organization"

                OpenSelectedRecord()

            Case "Delete Organization"
                Try
                    If Not IsNothing(DataGridViewOrgList.CurrentRow) Then
                        Dim dResult As DialogResult

                        dResult = ShowMessage("Do you wish to delete Organization?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                        If dResult = Windows.Forms.DialogResult.Yes Then
                            Try
                                Dim o As New ClsDLOrganization(Convert.ToString(DataGridViewOrgList(5, DataGridViewOrgList.CurrentRow.Index).Value), False)
                                o.OArchive = 1
                                If o.Update1(Convert.ToString(DataGridViewOrgList(5, DataGridViewOrgList.CurrentRow.Index).Value), False, False, False) = True Then
                                    My.Settings.gCurrentOrgID = ""

                                    My.Settings.Save()
                                    refreshGrid()
                                End If
                            Catch ex As Exception
                                Call getErrorMsg()
                                Clslogger.LogInfo(ex)
                            End Try
                        End If
                    End If
                Catch ex As Exception
                    Call getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Set by the right-click handler: True when the click missed every row, False when it landed
    ''' on a row.
    ''' </summary>
    Private EmpBoolCheck As Boolean = True
    ''' <summary>
    ''' Exports the IDs of the rows currently in the grid, so a find filter limits what is exported.
    ''' With no rows a message is shown instead of calling ExportFile.
    ''' </summary>
    Private Sub ExportWithDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportWithDataToolStripMenuItem.Click
        GetOrgIDtoExport()
        ' orgId is Nothing when the grid has no rows to export.
        If IsNothing(orgId) Then
            ShowMessage("No Organization Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ExportFile("Organization.xls", orgId, 4)
        End If
    End Sub

    ''' <summary>
    ''' Calls ExportFile with an empty ID argument instead of gathered IDs.
    ''' </summary>
    Private Sub ExportStructureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportStructureToolStripMenuItem.Click
        ExportFile("Organization.xls", "")
    End Sub


    ''' <summary>
    ''' Same steps as the New menu item.
    ''' </summary>
    Private Sub TlsNewOrg_Click(sender As Object, e As EventArgs) Handles TlsNewOrg.Click
        My.Settings.gCurrentOrgID = ""
        My.Settings.Save()
        frmOrganizationInfo.Show()
        frmOrganizationInfo.BringToFront()
        frmOrganizationInfo.WindowState = FormWindowState.Normal
        frmOrganizationInfo.MdiParent = FrmTabMaster
        Me.Enabled = False
    End Sub

    Private Sub TlsEditOrg_Click(sender As Object, e As EventArgs) Handles TlsEditOrg.Click
        OpenSelectedRecord()
    End Sub

    ''' <summary>
    ''' Same steps as the delete menu item: it needs a current row, asks for confirmation, then
    ''' marks the column-5 organization archived and reloads only if Update1 returns True.
    ''' </summary>
    Private Sub TlsDeleteOrg_Click(sender As Object, e As EventArgs) Handles TlsDeleteOrg.Click
        If IsNothing(DataGridViewOrgList.CurrentRow) Then
            Exit Sub
        End If
        Dim dResult As DialogResult

        dResult = ShowMessage("Do you wish to delete Organization?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        If dResult = Windows.Forms.DialogResult.Yes Then
            Try
                Dim o As New ClsDLOrganization(Convert.ToString(DataGridViewOrgList(5, DataGridViewOrgList.CurrentRow.Index).Value), False)
                o.OArchive = 1
                If o.Update1(Convert.ToString(DataGridViewOrgList(5, DataGridViewOrgList.CurrentRow.Index).Value), False, False, False) = True Then
                    My.Settings.gCurrentOrgID = ""

                    My.Settings.Save()
                    refreshGrid()
                End If
            Catch ex As Exception
                Call getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If
    End Sub
End Class
