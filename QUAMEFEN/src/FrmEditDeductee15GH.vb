' Lists the current organisation's Form 15G/H deductees in a Telerik grid and lets the user find,
' open, add, delete, import, export, print and copy them from the general deductee master. The
' organisation and the chosen deductee reach other forms through My.Settings (gCurrentOrgID,
' G_DeducteeID), which are saved before any detail form opens, because those forms read the
' settings instead of taking arguments. refreshGrid and FillGridOnFind both fill Dgv_Deductee and
' then size columns by index, and the open, delete and export code read IDs from fixed column
' positions. A side panel (Panel1 with LstDedType) lists general-master deductees so ticked ones
' can be copied into DeducteeMaster15GH, skipping any already present. Option Compare Text makes
' string comparisons here, such as the FormName and "Employee" tests, ignore case.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports DataAccessLayer
Imports System.Text
Imports Telerik.WinControls.UI

Public Class FrmEditDeductee15GH
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Starts True and is cleared in the Load handler, so TlsCmbOrg_SelectedIndexChanged reloads
    ''' the grid only after the form has finished loading.
    ''' </summary>
    Dim FirstTimeLoad As Boolean = True
    ''' <summary>
    ''' Set by the caller. OpenSelectedRecord branches on it: "Form15" docks the transaction form,
    ''' "Form15DedMaster" opens the 15G/H master dialog, and any other value, Nothing included,
    ''' opens the general deductee master.
    ''' </summary>
    Public FormName As String
    ''' <summary>
    ''' Filled by GetRecords with the general-master rows for every deductee that has a Form 15G/H
    ''' row in the current financial year.
    ''' </summary>
    Dim dtAllDedDetails As New DataTable
    ''' <summary>
    ''' Public so other code can read what GetRecords loaded. GetRecords also names it
    ''' "TableForm15GH".
    ''' </summary>
    Public DtAllDedDetailsForm15GH As New DataTable
    Public DtAllIncomeDetailsForm15GH As New DataTable
    ''' <summary>
    ''' Rebuilt on each copy in btnSave_Click. It holds the INSERT statements that run together in
    ''' one transaction.
    ''' </summary>
    Dim sArrpr As ArrayList

    ''' <summary>
    ''' Describes the searchable fields for the find control. Each row gives a label, the SQL column
    ''' under alias d, and a type flag, and InitControl receives the table together with this form's
    ''' name.
    ''' </summary>
    Private Sub GenerateSelectionQuery1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateSelectionQuery1.Load
        Try
            ChangeBackGroundImage(Me)
            Dim dtselect As New DataTable("Table1")
            dtselect.Columns.Add("ShowName")
            dtselect.Columns.Add("ActualField")
            dtselect.Columns.Add("dType")
            ' One array is reused for all three rows. Assigning ItemArray copies the values into
            ' the row, so changing sAray afterwards does not alter rows already added.
            Dim sAray(2) As String
            Dim dr As DataRow = dtselect.NewRow()
            sAray(0) = "Deductee's Name"
            sAray(1) = "d.FirstName"
            sAray(2) = "S"
            dr.ItemArray() = sAray
            dtselect.Rows.Add(dr)

            sAray(0) = "PAN Number"
            sAray(1) = "d.PAN"
            sAray(2) = "S"
            ' Each entry needs a new DataRow, because adding the same row to a table twice throws.
            dr = dtselect.NewRow()
            dr.ItemArray() = sAray
            dtselect.Rows.Add(dr)

            sAray(0) = "Deductee's Code"
            sAray(1) = "d.DeducteeCode"
            sAray(2) = "N"
            dr = dtselect.NewRow()
            dr.ItemArray() = sAray
            dtselect.Rows.Add(dr)

            GenerateSelectionQuery1.InitControl(dtselect, "FrmEditDeductee15GH")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub FrmEditDeductee15GH_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Puts the main window caption back to the product name and organisation when this form
        ' closes.
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub
    Private Sub FrmEditDeductee15GH_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Shift+C acts as a shortcut for ToolStripButton2, which opens the copy-from-master panel.
        If e.KeyCode = Keys.C And e.Shift Then
            ToolStripButton2.PerformClick()
        End If
    End Sub
    Private Sub FrmEditDeductee15GH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Asc of the Escape character is 27, which equals Keys.Escape, so pressing Esc closes and
        ' disposes the form.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub FrmEditDeductee15GH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ChangeBackGroundImage(Me)
            Dim i As Integer = 0
            ' Cleared before the grid loads, so the organisation handler can refresh from this
            ' point on.
            FirstTimeLoad = False
            ' The copy panel stays hidden until ToolStripButton2 opens it.
            Panel1.Visible = False
            refreshGrid()
            Dgv_Deductee.Focus()
            Dgv_Deductee.Select()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads every 15G/H deductee of the current organisation without a find condition, then
    ''' sizes the columns. Column 0 is fixed at 100 and columns 1 to 3 each get a quarter of the
    ''' grid width, so an 802-wide grid gives CInt(200.5) = 200. Column 3 is hidden but still holds
    ''' the ID that OpenSelectedRecord reads.
    ''' </summary>
    Friend Sub refreshGrid()
        Try
            ' The third argument carries a find condition (see FillGridOnFind). Passing an empty
            ' string here loads the rows without a filter.
            fillRaddataGridView15GH(Dgv_Deductee, "", "", True, My.Settings.gCurrentOrgID.ToString)
            Dim dgvcount As Integer = Dgv_Deductee.ColumnCount
            Dgv_Deductee.Columns(0).Width = 100
            Dgv_Deductee.Columns(1).Width = CInt(Dgv_Deductee.Width / 4)
            Dgv_Deductee.Columns(2).Width = CInt(Dgv_Deductee.Width / 4)
            Dgv_Deductee.Columns(3).Width = CInt(Dgv_Deductee.Width / 4)
            Dgv_Deductee.Columns(3).IsVisible = False
            Dgv_Deductee.Columns(4).IsVisible = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        FillGridOnFind()
    End Sub

    ''' <summary>
    ''' Reloads the grid with the condition built by the find control. Column sizing differs from
    ''' refreshGrid: column 3 is set to zero width and column 4 also gets a quarter of the width.
    ''' </summary>
    Friend Sub FillGridOnFind()
        Try
            Dim E2 As String = GenerateSelectionQuery1.GenerateQuery
            ' With no condition from the find control the grid is left as it is.
            If Not E2 Is "" Then
                ' A LIKE pattern written as '%%' becomes '%''%', which inside a SQL literal is the
                ' pattern %'%.
                If (E2.IndexOf("%%") > -1) Then E2 = E2.Replace("%%", "%''%")
                fillRaddataGridView15GH(Dgv_Deductee, "", E2, True, My.Settings.gCurrentOrgID.ToString)
                ' The width is set first, so the quarter widths below are based on the form's
                ' width.
                Dgv_Deductee.Width = Me.Width - 1
                Dim dgvcount As Integer = Dgv_Deductee.ColumnCount
                Dgv_Deductee.Columns(0).Width = 100
                Dgv_Deductee.Columns(1).Width = CInt(Dgv_Deductee.Width / 4)
                Dgv_Deductee.Columns(2).Width = CInt(Dgv_Deductee.Width / 4)
                Dgv_Deductee.Columns(3).Width = 0
                Dgv_Deductee.Columns(3).IsVisible = False
                Dgv_Deductee.Columns(4).IsVisible = True
                Dgv_Deductee.Columns(4).Width = CInt(Dgv_Deductee.Width / 4)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub Dgv_Deductee_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles Dgv_Deductee.CellDoubleClick
        ' Double-clicks on the header row do not open a record.
        If Not TypeOf e.Row Is GridViewTableHeaderRowInfo Then OpenSelectedRecord()
    End Sub
    Private Sub Dgv_Deductee_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles Dgv_Deductee.ContextMenuOpening
        ' Stops the grid's context menu from appearing on row-header cells.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub Dgv_Deductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Dgv_Deductee.KeyPress
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Opens the deductee in the current row, choosing the target form from FormName. The ID goes
    ''' through My.Settings, and both settings are saved again after a modal dialog closes.
    ''' </summary>
    Private Sub OpenSelectedRecord()
        If IsNothing(Dgv_Deductee.CurrentRow) Then
            ShowMessage("Please select a record first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        Else
            ' The ID comes from column 3 of the current row. The ID is stored and saved to settings
            ' before any detail form is opened, because the forms below receive no ID argument.
            My.Settings.G_DeducteeID = Dgv_Deductee.CurrentRow.Cells(3).Value.ToString
            ' The org ID is written back in string form so that the Save below persists it
            ' together with the new deductee ID.
            My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString
            My.Settings.Save()
            If FormName = "Form15" Then
                ' Disposing the default form instance makes the next reference to FrmTransation15
                ' create a new one, so the transaction form loads again for the newly selected
                ' deductee.
                If Not FrmTransation15.IsDisposed Then FrmTransation15.Dispose()
                ' TopLevel must be False before a form can be added as a child control of the main
                ' panel.
                FrmTransation15.TopLevel = False
                FrmRegular.PnlMain.Controls.Add(FrmTransation15)
                FrmTransation15.Dock = DockStyle.Fill
                ' The current financial year decides which tax-deposit form gets its OK button
                ' shown.
                If gCurrentFinyear >= 2026 Then
                    FrmTaxDepositTrial2026.tlsBtnTaxDtOk.VisibleInStrip = True
                Else
                    FrmTaxDepositTrial2013.tlsBtnTaxDtOk.VisibleInStrip = True
                End If
                ' BringToFront is called before and after Show so the docked form ends up above
                ' the other children of PnlMain.
                FrmTransation15.BringToFront()
                FrmTransation15.Show()
                FrmTransation15.BringToFront()
            Else
                If FormName = "Form15DedMaster" Then
                    ' The 15G/H master opens modally, and any exception on this path is swallowed
                    ' without a message.
                    Try
                        Dim FrmDeducteeMaster1 As New FrmDeducteeMaster15GH
                        FrmDeducteeMaster1.ShowDialog(Me)
                        FrmDeducteeMaster1.Dispose()
                    Catch ex As Exception
                    End Try
                Else
                    Dim FrmDeducteeMaster1 As New FrmDeducteeMaster
                    FrmDeducteeMaster1.ShowDialog(Me)
                    FrmDeducteeMaster1.Dispose()
                End If
            End If
            ' Saved again after the dialog closes, so any settings the detail form changed are
            ' persisted. Re-enabling covers the case where the context menu's New Deductee
            ' disabled this form.
            My.Settings.Save()
            Me.Enabled = True
        End If
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub TlsBtnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsBtnFind.Click
        ' Toggles the find panel. Closing it also reloads the grid, so an active find condition is
        ' dropped.
        If PanelFind.Visible Then
            TlsBtnFind.Text = "Find"
            refreshGrid()
            PanelFind.Visible = False
        Else
            TlsBtnFind.Text = "Close"
            PanelFind.Visible = True
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        ' Clicking Label1 does the same toggle as TlsBtnFind.
        If PanelFind.Visible Then
            TlsBtnFind.Text = "Find"
            refreshGrid()
            PanelFind.Visible = False
        Else
            TlsBtnFind.Text = "Close"
            PanelFind.Visible = True
        End If
    End Sub
    Private Sub PanelFind_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelFind.VisibleChanged
        ' The grid is laid out again every time the find panel is shown or hidden.
        GridPanelSize()
    End Sub
    ''' <summary>
    ''' Places the grid below the command bar, and also below the find panel when that is visible.
    ''' Example with command bar 40, find panel 60 and form height 600: visible gives top 100 and
    ''' height 500, hidden gives top 40 and height 600 - 40 - 40 = 520.
    ''' </summary>
    Private Sub GridPanelSize()
        PanelFind.Top = RadCommandBar1.Height
        If PanelFind.Visible = True Then
            Dgv_Deductee.Top = RadCommandBar1.Height + PanelFind.Height
            Dgv_Deductee.Height = Me.Height - Dgv_Deductee.Top
            Dgv_Deductee.Width = Me.Width - 20
        Else
            Dgv_Deductee.Top = RadCommandBar1.Height
            Dgv_Deductee.Height = Me.Height - Dgv_Deductee.Top - RadCommandBar1.Height
            Dgv_Deductee.Width = Me.Width - 20
        End If
        PanelFind.Width = Me.Width
    End Sub
    Private Sub ToolStripButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRefresh.Click
        refreshGrid()
    End Sub
    Private Sub TlsCmbOrg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' FirstTimeLoad blocks refreshes triggered while the form is still loading.
            If FirstTimeLoad = False Then
                My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString
                My.Settings.Save()
                refreshGrid()
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Stores an empty G_DeducteeID before opening the master form, unlike OpenSelectedRecord,
    ''' which stores the selected row's ID.
    ''' </summary>
    Private Sub tlsNewDeductee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString
            My.Settings.G_DeducteeID = ""
            My.Settings.Save()
            FrmDeducteeMasterRevised.ShowDialog(Me)
            Me.Enabled = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub tlsDeleteDeductee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' organizationcheck returns True when there is no organisation, and in that case
            ' nothing is deleted.
            If organizationcheck() Then Exit Sub
            If Not IsNothing(Dgv_Deductee.CurrentRow) Then
                If ShowMessage("Do you wish to delete the selected Deductee?", MessageBoxButtons.YesNo + MessageBoxIcon.Question, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                    ' The deductee is identified by the value in column 4 of the current row.
                    Dim objDeductee As New ClsDLDeductee(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells(4).Value.ToString, My.Settings.gCurrentOrgID, False)
                    objDeductee.Update1(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells(4).Value.ToString, True)
                    refreshGrid()
                End If
            Else
                ShowMessage("Please select a record first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub tlsEditDeductee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenSelectedRecord()
    End Sub
    ''' <summary>
    ''' Loads Employee.rpt from the Reports folder under the startup path and limits it to the
    ''' current organisation through the record selection formula. The report is connected by
    ''' setReportConnection and shown maximized in a modal viewer. A missing report file only
    ''' produces a message.
    ''' </summary>
    Private Sub TlsBtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsBtnPrint.Click
        Try
            Dim rptdoc As New ReportDocument
            Dim rptName As String = ""
            Dim frmcrv As New frmrptorganisation
            Dim Orgid As String = My.Settings.gCurrentOrgID.ToString
            rptName = Application.StartupPath & "/Reports/Employee.rpt"
            If Not File.Exists(rptName) Then
                ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            rptdoc.Load(rptName)
            rptdoc.RecordSelectionFormula = "{OrganizationBranchMaster.OrgId}='" & Orgid & "'"
            frmcrv.crv1.ShowGroupTreeButton = True
            rptdoc = setReportConnection(rptdoc)
            frmcrv.crv1.ReportSource = rptdoc
            frmcrv.WindowState = FormWindowState.Maximized
            frmcrv.Text = "Deductee Report"
            frmcrv.ShowDialog(Me)
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True, after telling the user, when no organisation ID is set. In a VB string
    ''' comparison Nothing equals "", so an empty ID also returns True. Callers stop on True.
    ''' </summary>
    Public Function organizationcheck() As Boolean
        If My.Settings.gCurrentOrgID.ToString = Nothing Then
            ShowMessage("Please Create the organization first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Imports general deductees from an .xls file. Only files whose path contains "Deductee" at a
    ''' position past 0 are accepted, and the data goes to FrmImportExcel with import type
    ''' "DEDUCTEE".
    ''' </summary>
    Private Sub TlsBtnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim op As New OpenFileDialog
            With op
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "Deductee.xls"
            End With
            If op.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' IndexOf works on the full path. "C:\data\Deductee.xls" gives 8 and passes, while
                ' "C:\data\Emp.xls" gives -1 and is rejected.
                If op.FileName.IndexOf("Deductee") < 1 Then
                    If op.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Deductee Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
                Dim dm As New ClsDLDataManager
                Dim ds As New DataSet
                ds = dm.FetchExcelData(op.FileName, "DeducteeMaster", 1, 0)
                If Not IsNothing(ds) Then
                    ' The first table is renamed, and DSOrg and sImpType are set on the default
                    ' FrmImportExcel instance before ShowDialog, so the import form finds them
                    ' when it opens.
                    ds.Tables.Item(0).TableName = "DeducteeMaster"
                    FrmImportExcel.DSOrg = ds
                    FrmImportExcel.sImpType = "DEDUCTEE"
                    FrmImportExcel.ShowDialog(Me)
                    ' Reloads the grid after the import dialog closes so imported rows appear.
                    refreshGrid()
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub TlsBtnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ExportFile("Deductee.xls", "")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
#Region "Private Sub Dgv_Deductee_MouseClick(Optimize)"
    ''' <summary>
    ''' A single context menu is reused for the grid. Its items are rebuilt on every right-click.
    ''' </summary>
    Dim ctr As New ContextMenuStrip
    Dim dgv As String = ""
    Private hit As DataGridView.HitTestInfo
    ''' <summary>
    ''' Index of the grid's current row, or -1 when there is none. Set on each mouse click.
    ''' </summary>
    Dim A_Ind As Integer
    Dim EmpBoolCheck As Boolean = True
    ''' <summary>
    ''' Filled by GetEmpIDtoExport or GetRecptIDtoExport with the column-4 values of the matching
    ''' rows.
    ''' </summary>
    Dim EmpId() As String
    ''' <summary>
    ''' On a right-click, shows New, Edit and Delete items. With no current row only New is enabled.
    ''' With a current row, that row is selected and only Edit and Delete are enabled.
    ''' </summary>
    Private Sub Dgv_Deductee_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dgv_Deductee.MouseClick

        Try
            A_Ind = If(IsNothing(Dgv_Deductee.CurrentRow), -1, Dgv_Deductee.CurrentRow.Index)
            ' Glpath is set to the application directory on every click, whichever button was
            ' pressed.
            Glpath = My.Application.Info.DirectoryPath
            If e.Button = Windows.Forms.MouseButtons.Right Then
                With ctr
                    .Items.Clear()
                    .Items.Add("New Deductee")
                    .Items.Add("Edit Deductee")
                    .Items.Add("Delete Deductee")
                End With
                If A_Ind = -1 Then
                    With ctr
                        EmpBoolCheck = True
                        .Items(0).Enabled = True
                        .Items(1).Enabled = False
                        .Items(2).Enabled = False
                        .Show(Dgv_Deductee, New Point(e.X, e.Y))
                    End With
                Else
                    Dgv_Deductee.Rows(A_Ind).IsSelected = True

                    With ctr
                        EmpBoolCheck = False
                        .Items(0).Enabled = False
                        .Items(1).Enabled = True
                        .Items(2).Enabled = True
                        .Show(Dgv_Deductee, New Point(e.X, e.Y))
                    End With
                End If

                ' Removing before adding keeps exactly one subscription, even though this runs on
                ' every right-click. Without the removal, ctr_click would run once more per
                ' earlier right-click. Removing a handler that is not attached does nothing.
                RemoveHandler ctr.MouseClick, AddressOf ctr_click
                AddHandler ctr.MouseClick, AddressOf ctr_click
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "    '======= MENU ITEMS CLICK EVENT[LISTVIEW POPUP MENU] ========"
    ''' <summary>
    ''' Finds the item under the mouse, closes the menu and acts on the item's text. MouseClick
    ''' belongs to the whole strip, so it fires on disabled items too, and the Enabled checks on
    ''' sender (the strip, accessed late-bound) filter those clicks out.
    ''' </summary>
    Private Sub ctr_click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim item As ToolStripItem = ctr.GetItemAt(e.X, e.Y)
        If IsNothing(item) Then Exit Sub

        Dim mn As String = item.Text
        ctr.Close()

        Select Case mn
            Case "New Deductee"
                Try
                    If sender.Items(0).Enabled = True Then
                        My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString
                        My.Settings.G_DeducteeID = ""
                        My.Settings.Save()
                        ' The master form opens non-modally and this form is disabled meanwhile.
                        ' The paths here that re-enable it set Me.Enabled = True.
                        FrmDeducteeMaster15GH.Show()
                        Me.Enabled = False
                    End If
                Catch ex As Exception
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try

            Case "Edit Deductee"
                If sender.Items(1).Enabled = True Then
                    OpenSelectedRecord()
                End If
            Case "Delete Deductee"
                Try
                    If sender.Items(2).Enabled = True Then
                        If organizationcheck() = True Then Exit Sub
                        ' The ID array is sized to the selection. With 3 selected rows, cnt is 2
                        ' and the array has slots 0 to 2.
                        Dim cnt As Integer = Dgv_Deductee.SelectedRows.Count() - 1
                        Dim strDeducteeID(cnt) As String
                        Dim i As Integer = 0
                        Dim j As Integer = 0
                        ' Collects the column-4 ID of each selected row in grid order.
                        For Rowcount = 0 To Dgv_Deductee.Rows.Count() - 1
                            If Dgv_Deductee.Rows(Rowcount).IsSelected = True Then
                                strDeducteeID(j) = Dgv_Deductee.Rows(Rowcount).Cells(4).Value.ToString()
                                j = j + 1
                            End If
                        Next
                        ' UNION merges the IDs from both transaction tables into one set. A
                        ' deductee found there may not be deleted.
                        Dim SQl As String = "select distinct DeducteeId from (select DeducteeId from DeducteeTransactions union Select DeducteeId from DeducteeTransactions2013) A"
                        Dim dtDeductee As DataTable = ClsDLDataManager.getTable(SQl, True, False)
                        ' The shared buffer is emptied first: only the deletes confirmed below run, not those
                        ' left from an earlier delete.
                        Array.Clear(GlobalRevisedFunction.str, 0, GlobalRevisedFunction.str.Length)

                        If ShowMessage("Do you wish to delete the selected Deductee?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                            If Dgv_Deductee.SelectedRows.Count > 0 Then
                                For DedctCnt = 0 To strDeducteeID.Length - 1

                                    ' Checks each ID against that set. The first blocked ID shows
                                    ' a message and leaves before executeTransaction runs.
                                    ' Example: if A and B are selected and B has transactions, A's
                                    ' delete is queued, then B stops the loop, so A is not deleted
                                    ' either.
                                    If dtDeductee.Select("deducteeID='" & strDeducteeID(DedctCnt) & "'").Length = 0 Then

                                        GlobalRevisedFunction.str(i) = "delete from DeducteeMaster where deducteeid='" & strDeducteeID(DedctCnt) & "'"
                                        i = i + 1
                                    Else
                                        clsloggerDAL.getErrorMsg("Deductee data has been found in the Transaction" & vbNewLine & "First delete the data from transaction to delete the deductee")
                                        Exit Sub
                                    End If
                                Next
                            End If
                        End If
                        ' Runs the queued deletes in GlobalRevisedFunction.str as one transaction
                        ' and reloads the grid on success.
                        If ClsDLDataManager.executeTransaction(GlobalRevisedFunction.str) = True Then

                            refreshGrid()

                        End If
                    End If
                Catch ex As Exception
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try
        End Select
    End Sub
#End Region
    ''' <summary>
    ''' Opens the copy-from-master panel. The list is cleared, the type filter is reset to its first
    ''' entry, the panel is positioned and the list is refilled with every general-master deductee.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If LstDedType.RowCount > 0 Then LstDedType.Rows.Clear()
        CmbDeducteeType.SelectedIndex = 0
        Dim i As Integer
        For i = 0 To LstDedType.RowCount - 1

            LstDedType.Rows(i).Cells(0).Value = CbxAll.Checked

        Next

        Dim screenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim screenHeight As Integer = Screen.PrimaryScreen.Bounds.Height
        ' On a screen 1024 wide or 768 high, the panel sits at left 115. Otherwise it sits at 223.
        If screenWidth = 1024 Or screenHeight = 768 Then
            Panel1.Left = 115
        Else
            Panel1.Left = 223
        End If
        Panel1.Visible = True
        Panel1.BringToFront()
        fillDeducteType()
        CmbDeducteeType.Focus()
    End Sub
    ''' <summary>
    ''' Appends one unticked row per general-master deductee of the organisation, with name, type,
    ''' PAN and, in cell 4, the ID that btnSave_Click copies. Rows are appended, not replaced, so
    ''' callers clear LstDedType first when they need a fresh list.
    ''' </summary>
    Private Sub fillDeducteType()
        Dim dt As New DataTable
        Dim todate As String = ""
        dt = ClsDLDeductee.ReturnDeductee(My.Settings.gCurrentOrgID, "", "")
        For K As Integer = 0 To dt.Rows.Count - 1
            Dim RowNo As Integer = -1
            LstDedType.RowCount += 1
            RowNo = LstDedType.RowCount - 1
            LstDedType.Rows(RowNo).Cells(0).Value = False
            LstDedType.Rows(RowNo).Cells(1).Value = Convert.ToString(dt.Rows(K)("Deductee's Name"))

            LstDedType.Rows(RowNo).Cells(2).Value = Convert.ToString(dt.Rows(K)("Deductee Type"))
            LstDedType.Rows(RowNo).Cells(3).Value = Convert.ToString(dt.Rows(K)("Permanent Account Number"))
            LstDedType.Rows(RowNo).Cells(4).Value = Convert.ToString(dt.Rows(K)("deducteeID"))

        Next
    End Sub


    ''' <summary>
    ''' Hides the copy panel and resets the tick-all box, both filters and the search text.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.CbxAll.Checked = False
            Panel1.Visible = False
            CmbDeducteeType.SelectedIndex = 0
            CmbSearch.SelectedIndex = 0
            txtSearch.Text = ""
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Copies the tick-all state onto every row's tick cell.
    ''' </summary>
    Private Sub CbxAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbxAll.ToggleStateChanged
        Dim i As Integer
        For i = 0 To LstDedType.RowCount - 1

            LstDedType.Rows(i).Cells(0).Value = CbxAll.Checked

        Next

    End Sub
    ''' <summary>
    ''' For each ticked row, queues an INSERT into DeducteeMaster15GH only when that ID is not
    ''' already there for the organisation. All queued inserts then run in one transaction. Example:
    ''' 3 ticked with 1 already present gives 2 inserts. If all are present, the user sees
    ''' "Record(s) Already Imported."
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyMaster.Click
        Dim I As Integer
        Dim blnTrans As Boolean = False
        sArrpr = New ArrayList
        Dim insertDeductee As String
        For I = 0 To LstDedType.RowCount - 1
            If LstDedType.Rows(I).Cells(0).Value = True Then
                ' The INSERT has no column list, so the SELECT must match DeducteeMaster15GH's
                ' column count and order exactly. The last four columns get empty strings because
                ' the general master has no such fields.
                insertDeductee = "INSERT INTO DeducteeMaster15GH SELECT DeducteeMaster.[OrgID], DeducteeMaster.[DeducteeID], DeducteeMaster.[DeducteeCode], DeducteeMaster.[LastName], DeducteeMaster.[FirstName], DeducteeMaster.[MiddleName], DeducteeMaster.[FlatNo], DeducteeMaster.[Premises], DeducteeMaster.[Road], DeducteeMaster.[Area], DeducteeMaster.[city], DeducteeMaster.[State], DeducteeMaster.[PinCode], DeducteeMaster.[PAN], DeducteeMaster.[DateofJoining], DeducteeMaster.[RetirementDate], DeducteeMaster.[DateofBirth], DeducteeMaster.[Gender], DeducteeMaster.[FatherName], DeducteeMaster.[EmailId], DeducteeMaster.[Designation], DeducteeMaster.[Occupation], DeducteeMaster.[RecptType], DeducteeMaster.[CreatedBy], DeducteeMaster.[CreatedOn], DeducteeMaster.[LastUpdatedBy], DeducteeMaster.[LastUpdatedOn], DeducteeMaster.[RecState], DeducteeMaster.[DeducteeType], DeducteeMaster.[PanRefNumber], DeducteeMaster.[AutoNumber], DeducteeMaster.[RecordFlag], DeducteeMaster.[PanUpdateFlag], DeducteeMaster.[DNameFlag], DeducteeMaster.[PanvalidFlag], DeducteeMaster.[PanCountUpdate], DeducteeMaster.[FlagPanVerify], DeducteeMaster.[TraceDBName], DeducteeMaster.[DedAddress], DeducteeMaster.[DedContact], DeducteeMaster.[DedTIN], ''[STDCode],''[Telephone],''[MobileNo],''[FormType]" & _
                "FROM [DeducteeMaster] WHERE deducteeId ='" & LstDedType.Rows(I).Cells(4).Value.ToString() & "' AND OrgId ='" & My.Settings.gCurrentOrgID & "';"

                Dim dt_chk As New DataTable
                Dim SqlSelectChk As String = ""
                ' Duplicate check for one ID within the current organisation.
                dt_chk = ClsDLDataManager.ReturnDT("SELECT * FROM DeducteeMaster15GH where OrgId ='" & My.Settings.gCurrentOrgID & "' AND deducteeId ='" & LstDedType.Rows(I).Cells(4).Value.ToString() & "'")
                If dt_chk.Rows.Count <= 0 Then
                    sArrpr.Add(insertDeductee)
                End If
            End If
        Next
        Try
            If sArrpr.Count > 0 Then
                If ClsDLDataManager.executeTransaction(sArrpr) = True Then
                    ShowMessage("Record has been successfully Imported from deductee master to Form 15G/H master.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ShowMessage("Please fill address details.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            Else
                ShowMessage("Record(s) Already Imported.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch Ex As Exception

        End Try
        ' The list is cleared and refilled, and the grid reloaded, so both show the copied
        ' entries.
        If LstDedType.RowCount > 0 Then LstDedType.Rows.Clear()

        refreshGrid()
        fillDeducteType()

        If blnTrans = True Then
            ShowMessage("Record saved successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else

        End If
        ' Unchecking raises ToggleStateChanged, which unticks every row in the refilled list.
        CbxAll.Checked = False
    End Sub
    ''' <summary>
    ''' Refills the copy list using the type and search choices. Type index 1 filters DeducteeType
    ''' 2, index 2 filters 1 and index 3 filters 0; any other index applies no type filter. Search
    ''' index 1 matches the name prefix and index 2 the PAN prefix. Example: type index 1, search
    ''' index 2, text "AB'C" gives "[DeducteeType]=2 AND d.PAN Like 'AB''C%'".
    ''' </summary>
    Private Sub BtnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGo.Click
        If LstDedType.RowCount > 0 Then LstDedType.Rows.Clear()
        Dim dt As New DataTable
        Dim SqlSelect As String = ""
        Dim SqlWhere As String = ""
        If CmbDeducteeType.SelectedIndex = 1 Then

            If CmbSearch.SelectedIndex = 1 Then
                ' Single quotes in the search text are doubled so the text stays inside the SQL
                ' literal.
                SqlWhere = "[DeducteeType]=2 AND d.FirstName Like '" & txtSearch.Text.Trim.Replace("'", "''") & "%'" & ""
            ElseIf CmbSearch.SelectedIndex = 2 Then
                SqlWhere = "[DeducteeType]=2 AND d.PAN Like '" & txtSearch.Text.Trim.Replace("'", "''") & "%'" & ""
            Else
                SqlWhere = "[DeducteeType]=2"
            End If
        ElseIf CmbDeducteeType.SelectedIndex = 2 Then

            If CmbSearch.SelectedIndex = 1 Then
                SqlWhere = "[DeducteeType]=1 AND d.FirstName Like '" & txtSearch.Text.Trim.Replace("'", "''") & "%'" & ""
            ElseIf CmbSearch.SelectedIndex = 2 Then
                SqlWhere = "[DeducteeType]=1 AND d.PAN Like '" & txtSearch.Text.Trim.Replace("'", "''") & "%'" & ""
            Else
                SqlWhere = "[DeducteeType]=1"
            End If

        ElseIf CmbDeducteeType.SelectedIndex = 3 Then

            If CmbSearch.SelectedIndex = 1 Then
                SqlWhere = "[DeducteeType]=0 AND d.FirstName Like '" & txtSearch.Text.Trim.Replace("'", "''") & "%'" & ""
            ElseIf CmbSearch.SelectedIndex = 2 Then
                SqlWhere = "[DeducteeType]=0 AND d.PAN Like '" & txtSearch.Text.Trim.Replace("'", "''") & "%'" & ""
            Else
                SqlWhere = "[DeducteeType]=0"
            End If

        Else
            ' With no type chosen and search index 0, SqlWhere stays empty and every deductee is
            ' listed.
            If CmbSearch.SelectedIndex = 1 Then
                SqlWhere = "d.FirstName Like '" & txtSearch.Text.Trim.Replace("'", "''") & "%'" & ""
            ElseIf CmbSearch.SelectedIndex = 2 Then
                SqlWhere = "d.PAN Like '" & txtSearch.Text.Trim.Replace("'", "''") & "%'" & ""
            End If

        End If
        dt = ClsDLDeductee.ReturnDeductee(My.Settings.gCurrentOrgID, SqlWhere, "")
        For K As Integer = 0 To dt.Rows.Count - 1
            Dim RowNo As Integer = -1
            LstDedType.RowCount += 1
            RowNo = LstDedType.RowCount - 1
            LstDedType.Rows(RowNo).Cells(0).Value = False
            LstDedType.Rows(RowNo).Cells(1).Value = Convert.ToString(dt.Rows(K)("Deductee's Name"))

            LstDedType.Rows(RowNo).Cells(2).Value = Convert.ToString(dt.Rows(K)("Deductee Type"))
            LstDedType.Rows(RowNo).Cells(3).Value = Convert.ToString(dt.Rows(K)("Permanent Account Number"))
            LstDedType.Rows(RowNo).Cells(4).Value = Convert.ToString(dt.Rows(K)("deducteeID"))
        Next
    End Sub
    ''' <summary>
    ''' Collects the column-4 values of rows whose column 3 equals "Employee", ignoring case under
    ''' Option Compare Text. Example: rows typed "Employee", "Other", "employee" give EmpId = {id0,
    ''' id2}. ReDim EmpId(0) leaves one Nothing element when nothing matches.
    ''' </summary>
    Sub GetEmpIDtoExport()
        ReDim EmpId(0)
        Dim i As Integer = 0
        For XX As Short = 0 To Dgv_Deductee.Rows.Count - 1
            If Dgv_Deductee.Rows(XX).Cells(3).Value = "Employee" Then
                ReDim Preserve EmpId(i)
                EmpId(i) = Dgv_Deductee.Rows(XX).Cells(4).Value
                i += 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' The complement of GetEmpIDtoExport: collects IDs of rows whose column 3 is anything other
    ''' than "Employee".
    ''' </summary>
    Sub GetRecptIDtoExport()
        ReDim EmpId(0)
        Dim i As Integer = 0
        For XX As Short = 0 To Dgv_Deductee.Rows.Count - 1
            If Dgv_Deductee.Rows(XX).Cells(3).Value <> "Employee" Then
                ReDim Preserve EmpId(i)
                EmpId(i) = Dgv_Deductee.Rows(XX).Cells(4).Value
                i += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Imports Form 15G deductees. The path must contain "Deductee15G" past position 0, and the
    ''' sheet "DeducteeMaster15G" is read.
    ''' </summary>
    Private Sub Deductee15GToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Deductee15GToolStripMenuItem1.Click
        Try

            Dim op As New OpenFileDialog
            With op
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "Deductee15G.xls"
            End With
            If op.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If op.FileName.IndexOf("Deductee15G") < 1 Then
                    If op.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Deductee Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
                Dim dm As New ClsDLDataManager
                Dim ds As New DataSet
                ds = dm.FetchExcelData(op.FileName, "DeducteeMaster15G", 1, 0)
                If Not IsNothing(ds) Then
                    ' Both the 15G and 15H imports name the table "Deductee15GH". sImpType is what
                    ' tells FrmImportExcel which form the rows belong to.
                    ds.Tables.Item(0).TableName = "Deductee15GH"
                    FrmImportExcel.DSOrg = ds
                    FrmImportExcel.sImpType = "DEDUCTEE15G"
                    FrmImportExcel.ShowDialog(Me)
                    refreshGrid()
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the 15G import, but for "Deductee15H" files, the "DeducteeMaster15H" sheet and
    ''' import type "DEDUCTEE15H".
    ''' </summary>
    Private Sub Deductee15HToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Deductee15HToolStripMenuItem1.Click
        Try
            Dim op As New OpenFileDialog
            With op
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "Deductee15H.xls"
            End With
            If op.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If op.FileName.IndexOf("Deductee15H") < 1 Then
                    If op.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Deductee Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
                Dim dm As New ClsDLDataManager
                Dim ds As New DataSet
                ds = dm.FetchExcelData(op.FileName, "DeducteeMaster15H", 1, 0)
                If Not IsNothing(ds) Then
                    ds.Tables.Item(0).TableName = "Deductee15GH"
                    FrmImportExcel.DSOrg = ds
                    FrmImportExcel.sImpType = "DEDUCTEE15H"
                    FrmImportExcel.ShowDialog(Me)
                    refreshGrid()
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Counts the organisation's 15G deductees first, and Val turns the scalar into a number. With
    ''' zero, the user is told and nothing is exported.
    ''' </summary>
    Private Sub Exp15GWithDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Exp15GWithDataToolStripMenuItem.Click
        Try

            Dim TotalDeductee As Integer = Val(ClsDLDataManager.GetScalarValue("Select count(DeducteeID) from DeducteeMaster15GH where FormType ='15G' and  orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"))
            If TotalDeductee = 0 Then
                ShowMessage("No Deductee Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Export15GHDeductee_DataBank("Deductee15G.xls", "15G", "", 0)
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Exports only the file layout, so unlike the data export it does not check whether any
    ''' deductees exist.
    ''' </summary>
    Private Sub Exp15GStructureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Exp15GStructureToolStripMenuItem.Click
        ExportFile("Deductee15G.xls", "")
    End Sub
    Private Sub Exp15HWithDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Exp15HWithDataToolStripMenuItem.Click
        Try
            ' Same count check as the 15G export, filtered on FormType '15H'.
            Dim TotalDeductee As Integer = Val(ClsDLDataManager.GetScalarValue("Select count(DeducteeID) from DeducteeMaster15GH where FormType ='15H' and  orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"))
            If TotalDeductee = 0 Then
                ShowMessage("No Deductee Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Export15GHDeductee_DataBank("Deductee15H.xls", "15H", "", 0)
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub Exp15HStructureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Exp15HStructureToolStripMenuItem.Click
        ExportFile("Deductee15H.xls", "")
    End Sub

    ''' <summary>
    ''' Clears G_DeducteeID, then opens a fresh 15G/H master modally and disposes it once the dialog
    ''' closes.
    ''' </summary>
    Private Sub TlsNewDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsNewDed.Click
        Try
            My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString
            My.Settings.G_DeducteeID = ""
            My.Settings.Save()
            Dim FrmDeducteeMaster1 As New FrmDeducteeMaster15GH()
            FrmDeducteeMaster1.ShowDialog(Me)
            FrmDeducteeMaster1.Dispose()
            Me.Enabled = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub TlsEditDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsEditDed.Click
        OpenSelectedRecord()
    End Sub

    ''' <summary>
    ''' Deletes the selected 15G/H deductees, using column 3 of each selected row (the same column
    ''' OpenSelectedRecord reads). Any ID found in TableForm15GH or IncomeDetailsForm15GH stops the
    ''' whole batch before executeTransaction runs. The statement array is local, so nothing from an
    ''' earlier delete remains in it.
    ''' </summary>
    Private Sub TlsDeleteDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsDeleteDed.Click
        Try
            Dim cnt As Integer = Dgv_Deductee.SelectedRows.Count() - 1
            Dim strDeducteeID(cnt) As String
            Dim i As Integer = 0

            If organizationcheck() = True Then Exit Sub

            Dim strDeducteeCode(cnt) As String
            Dim j As Integer = 0
            For Rowcount = 0 To Dgv_Deductee.Rows.Count() - 1
                ' ChildRows gives the rows in the grid's current view.
                If Dgv_Deductee.ChildRows(Rowcount).IsSelected = True Then

                    strDeducteeCode(j) = Dgv_Deductee.ChildRows(Rowcount).Cells(3).Value.ToString()
                    j = j + 1

                End If
            Next
            Dim SQl As String = "select distinct DeducteeId from (select DeducteeId from TableForm15GH union Select DeducteeId from IncomeDetailsForm15GH) A"
            Dim dtDeductee As DataTable = ClsDLDataManager.getTable(SQl, True, False)

            If ShowMessage("Do you wish to delete the selected Deductee?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                If Dgv_Deductee.SelectedRows.Count > 0 Then
                    For DedctCnt = 0 To strDeducteeCode.Length - 1

                        If dtDeductee.Select("deducteeID='" & strDeducteeCode(DedctCnt) & "'").Length = 0 Then

                            strDeducteeID(i) = "delete from DeducteeMaster15GH where deducteeid='" & strDeducteeCode(DedctCnt) & "'"
                            i = i + 1
                        Else
                            clsloggerDAL.getErrorMsg("Deductee data has been found in the Form 15G/H Transaction" & vbNewLine & "First delete the data from Form 15G/H transaction to delete the deductee")
                            Exit Sub
                        End If
                    Next
                End If
            End If
            If ClsDLDataManager.executeTransaction(strDeducteeID) = True Then

                refreshGrid()

            Else

            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        fillDeducteType()
        CmbDeducteeType.Focus()
    End Sub

    ''' <summary>
    ''' Closes the forms open in the main panel and docks the active-deductee form in their place.
    ''' The button is only enabled for later financial years (see the Shown handler).
    ''' </summary>
    Private Sub CommandBarButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton1.Click
        FrmRegular.ClosePrvForms("")
        FrmActiveDeductee.TopLevel = False
        FrmRegular.PnlMain.Controls.Add(FrmActiveDeductee)
        FrmActiveDeductee.Dock = DockStyle.Fill
        FrmActiveDeductee.BringToFront()
        FrmActiveDeductee.Show()


    End Sub

    Private Sub CommandBarButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton2.Click
        Me.Close()

    End Sub

    Private Sub FrmEditDeductee_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The active-deductee button is enabled only when the current financial year is past the
        ' threshold.
        If gCurrentFinyear > 2013 Then
            CommandBarButton1.Enabled = True
        Else
            CommandBarButton1.Enabled = False
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' WS_EX_COMPOSITED makes Windows paint the form and its children double-buffered, which
        ' cuts flicker. Reading Me.Handle creates the window handle, so this must come after
        ' InitializeComponent.
        Dim exstyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exstyle = exstyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exstyle)
        ' Cancelling DropDownOpening keeps the command bar's customize menu from opening.
        AddHandler Me.RadCommandBar1.CustomizeContextMenu.DropDownOpening, New System.ComponentModel.CancelEventHandler(AddressOf CustomizeContextMenu_DropDownOpening)

    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    Private Sub LstDedType_CellBeginEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles LstDedType.CellBeginEdit
        ' Only column 0, the tick box, can be edited in the copy list.
        If e.ColumnIndex > 0 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the attachment form for deductees of the current organisation with an empty TranID.
    ''' Nothing opens when the grid has no rows.
    ''' </summary>
    Private Sub CommandBarButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton3.Click

        If Dgv_Deductee.RowCount = 0 Then Exit Sub
        Dim objAttchFiles As New FrmAttachFiles()
        objAttchFiles.TranType = ClsDLAttachFiles.enTranType.Deductees
        objAttchFiles.OrgID = My.Settings.gCurrentOrgID.ToString
        objAttchFiles.TranID = ""
        objAttchFiles.ShowDialog(Me)
        objAttchFiles.Dispose()

    End Sub

    Private Sub LstDedType_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles LstDedType.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Copies every general-master deductee of the organisation into DeducteeMaster15GH in one
    ''' statement. Unlike btnSave_Click, it has no per-ID existence check and selects only the
    ''' general master's columns. Exceptions are swallowed.
    ''' </summary>
    Private Sub CommandBarButtonCopyMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButtonCopyMaster.Click
        Dim insertDeductee As String
        insertDeductee = "INSERT INTO DeducteeMaster15GH SELECT DeducteeMaster.[OrgID], DeducteeMaster.[DeducteeID], DeducteeMaster.[DeducteeCode], DeducteeMaster.[LastName], DeducteeMaster.[FirstName], DeducteeMaster.[MiddleName], DeducteeMaster.[FlatNo], DeducteeMaster.[Premises], DeducteeMaster.[Road], DeducteeMaster.[Area], DeducteeMaster.[city], DeducteeMaster.[State], DeducteeMaster.[PinCode], DeducteeMaster.[PAN], DeducteeMaster.[DateofJoining], DeducteeMaster.[RetirementDate], DeducteeMaster.[DateofBirth], DeducteeMaster.[Gender], DeducteeMaster.[FatherName], DeducteeMaster.[EmailId], DeducteeMaster.[Designation], DeducteeMaster.[Occupation], DeducteeMaster.[RecptType], DeducteeMaster.[CreatedBy], DeducteeMaster.[CreatedOn], DeducteeMaster.[LastUpdatedBy], DeducteeMaster.[LastUpdatedOn], DeducteeMaster.[RecState], DeducteeMaster.[DeducteeType], DeducteeMaster.[PanRefNumber], DeducteeMaster.[AutoNumber], DeducteeMaster.[RecordFlag], DeducteeMaster.[PanUpdateFlag], DeducteeMaster.[DNameFlag], DeducteeMaster.[PanvalidFlag], DeducteeMaster.[PanCountUpdate], DeducteeMaster.[FlagPanVerify], DeducteeMaster.[TraceDBName], DeducteeMaster.[DedAddress], DeducteeMaster.[DedContact], DeducteeMaster.[DedTIN] FROM [DeducteeMaster] WHERE OrgId ='" & My.Settings.gCurrentOrgID & "';"


        Try
            If ClsDLDataManager.executequery(insertDeductee, True) = True Then
                ShowMessage("Record has been successfully Imported from deductee master to Form 15G/H master.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch Ex As Exception

        End Try

    End Sub
#Region "Fill Records for reading"

    ''' <summary>
    ''' Loads the organisation's Form 15G/H rows and income rows for the financial year in settings.
    ''' It then builds a quoted, comma-separated list of their deductee IDs and fetches the matching
    ''' general-master rows. Entry and exit are logged, the exit in Finally so it is logged even
    ''' after an error.
    ''' </summary>
    Private Sub GetRecords()
        Dim strFY As String = ""
        Try
            Clslogger.LogInfo("Entering getRecords")

            DtAllDedDetailsForm15GH = ClsDLDataManager.ReturnDT("SELECT * FROM TableForm15GH where OrgId ='" & My.Settings.gCurrentOrgID & "' AND finyear =" & My.Settings.GFiancialYear & "")
            DtAllDedDetailsForm15GH.TableName = "TableForm15GH"

            DtAllIncomeDetailsForm15GH = ClsDLDataManager.ReturnDT("SELECT * FROM IncomeDetailsForm15GH where OrgId ='" & My.Settings.gCurrentOrgID & "' AND finyear =" & My.Settings.GFiancialYear & "")
            DtAllIncomeDetailsForm15GH.TableName = "IncomeDetailsForm15GH"

            Dim stbDedID As New System.Text.StringBuilder

            For Each rowView As DataRow In DtAllDedDetailsForm15GH.Rows
                ' Each ID is wrapped in quotes with a trailing comma, so D1 and D2 give
                ' "'D1','D2',".
                stbDedID.AppendFormat("'{0}',", rowView("DeducteeId").ToString())
            Next

            ' Drops the last comma, giving "'D1','D2'" for the IN list.
            stbDedID.Remove(stbDedID.Length - 1, 1)

            dtAllDedDetails = ClsDLDataManager.ReturnDT("SELECT * FROM DeducteeMaster where OrgId ='" & My.Settings.gCurrentOrgID & "' AND DeducteeID in (" & stbDedID.ToString & ")")
            dtAllDedDetails.TableName = "TableAllDed"

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo("Leaving getRecords")
        End Try

    End Sub
    Private Sub GenerateXMLFor15GH()
        Try
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
