' Lists the deductees of the current organization in the Telerik grid Dgv_Deductee and routes
' every add, edit, delete, import, export, print and bulk type change through it. refreshGrid
' loads the full list and FillGridOnFind loads a filtered one built by GenerateSelectionQuery1;
' both pass My.Settings.gCurrentOrgID to fillRaddataGridView and then size the columns. Opening a
' record, whether by double-click, toolbar or context menu, goes through OpenSelectedRecord, which
' hands the row's ID to the next form through My.Settings.G_DeducteeID and clears it afterwards.
' Several handlers rely on the same column layout: columns 2 to 4 hold the values copied into the
' type panel and searched, and hidden column 5 holds the deductee ID used to open, delete, retype
' and export rows. The type panel (Panel1 with LstDedType) is a working copy of the grid rows that
' btnSave_Click writes back one checked row at a time.
Option Compare Text
Imports VB = Microsoft.VisualBasic

Imports DataAccessLayer.ClsDLOrganization
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.ClsDLDeductee
Imports DataAccessLayer
Imports System.IO
Imports System.Data.OleDb
Imports BaseClassLibrary
Imports CrystalDecisions.CrystalReports.Engine
Public Class FrmEditDeductee
    ''' <summary>
    ''' Set to False in the Load handler before the first grid fill; TlsCmbOrg_SelectedIndexChanged
    ''' reloads only once this is False, so selection events raised while the form is still being
    ''' built do not trigger a reload.
    ''' </summary>
    Dim FirstTimeLoad As Boolean = True
    ''' <summary>
    ''' Set by the caller before the form is used; the value "Form15" makes OpenSelectedRecord host
    ''' FrmTransation15 instead of opening the deductee master dialog.
    ''' </summary>
    Public FormName As String
    ''' <summary>
    ''' Re-entry guard for OpenSelectedRecord: it is set on entry and reset on both exit paths, so a
    ''' second double-click arriving while a record is being opened is ignored.
    ''' </summary>
    Dim BoolIsOpenSelectedRecord As Boolean = False

    ''' <summary>
    ''' Describes the searchable fields to GenerateSelectionQuery1, one row each: the label shown to
    ''' the user, the SQL column with the alias d, and a type code, S for name and PAN and N for the
    ''' code.
    ''' </summary>
    Private Sub GenerateSelectionQuery1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateSelectionQuery1.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Try

            Dim dt As New DataTable("Table1")
            dt.Columns.Add("ShowName")
            dt.Columns.Add("ActualField")
            dt.Columns.Add("dType")

            ' One three-slot array is reused for all rows; setting DataRow.ItemArray copies the
            ' values into the row, so changing mRow afterwards does not alter rows already added.
            Dim mRow(2) As String
            Dim mDR As DataRow

            mDR = dt.NewRow

            mRow(0) = "Deductee's Name"
            mRow(1) = "d.FirstName"
            mRow(2) = "S"
            mDR.ItemArray = mRow
            dt.Rows.Add(mDR)

            mRow(0) = "PAN Number"
            mRow(1) = "d.PAN"
            mRow(2) = "S"
            ' A new DataRow is needed for each entry, because adding the same DataRow to a table a
            ' second time throws.
            mDR = dt.NewRow
            mDR.ItemArray = mRow
            dt.Rows.Add(mDR)

            mRow(0) = "Deductee's Code"
            mRow(1) = "d.DeducteeCode"
            mRow(2) = "N"
            mDR = dt.NewRow
            mDR.ItemArray = mRow
            dt.Rows.Add(mDR)

            ' The form name is passed along with the field table so the control knows which screen
            ' it is serving.
            GenerateSelectionQuery1.InitControl(dt, "FrmEditDeductee")

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub FrmEditDeductee_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Puts the main window title back to the product name and current organization when this
        ' form closes.
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub

    Private Sub FrmEditDeductee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Shift+C is a shortcut for ToolStripButton2, which opens the deductee type panel.
        If e.KeyCode = Keys.C And e.Shift = True Then
            ToolStripButton2.PerformClick()
        End If
    End Sub

    Private Sub FrmEditDeductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape closes and disposes the form; the grid's own KeyPress handler does the same,
        ' since the grid usually holds focus after Load.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub FrmEditDeductee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)

        Try


            Dim i As Integer = 0


            ' Cleared before the first fill so later organization changes are allowed to reload
            ' the grid.
            FirstTimeLoad = False

            ' The type panel stays hidden until ToolStripButton2 or Shift+C opens it.
            Panel1.Visible = False

            refreshGrid()
            ' Focus goes to the grid so Escape and arrow keys act on it straight away.
            Dgv_Deductee.Focus()
            Dgv_Deductee.Select()

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub
    ''' <summary>
    ''' This function will refresh the Deductee Grid For the given organization
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub refreshGrid()

        Try

            ' Empty second and third arguments ask for the unfiltered list; FillGridOnFind makes
            ' the same call with its generated filter as the third argument.
            fillRaddataGridView(Dgv_Deductee, "", "", True, My.Settings.gCurrentOrgID.ToString())
            ' Writes a description of the listing and the organization ID to the log; this text is
            ' only logged and is not executed here.
            Clslogger.LogInfo("Form Frmeditdeductee and event refresh grid" & vbCrLf & _
                    "Query is Select d.DeducteeCode, d.FirstName as [Deductee's Name]," & _
                    "d.PAN as [Permanent Account Number]," & _
                    " iif(d.deducteeType=0,'Both', CASE WHEN d.deducteeType=1 THEN 'Receipt' WHEN d.deducteeType=2 TEHN 'Employee' as [Deductee_Type],d.deducteeID" & _
                    " from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid " & _
                    " where org.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and org.ArchiveOrg = 0")

            Dim col As Integer = Dgv_Deductee.ColumnCount

            ' The first two columns get fixed widths and the rest are fractions of the grid width.
            ' For a grid 1000 wide, column 2 gets 1000/3 = 333.33, stored as 333, columns 3 and 4
            ' get 167 each, and column 6 gets 333. At least seven columns must come back, or the
            ' indexing throws and is logged by the Catch below.
            Dgv_Deductee.Columns(0).Width = 70
            Dgv_Deductee.Columns(1).Width = 90
            Dgv_Deductee.Columns(2).Width = Dgv_Deductee.Width / 3
            Dgv_Deductee.Columns(3).Width = Dgv_Deductee.Width / 6
            Dgv_Deductee.Columns(4).Width = Dgv_Deductee.Width / 6
            Dgv_Deductee.Columns(4).IsVisible = True
            ' Column 5 is hidden but still read by the open, delete, type-change and export code
            ' as the deductee ID.
            Dgv_Deductee.Columns(5).IsVisible = False
            Dgv_Deductee.Columns(6).Width = Dgv_Deductee.Width / 3

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        FillGridOnFind()
    End Sub
    ''' <summary>
    ''' Loads the grid from the filter built in the find panel, then sizes the columns the same way
    ''' refreshGrid does.
    ''' </summary>
    Friend Sub FillGridOnFind()
        Try

            Dim mQry As String = GenerateSelectionQuery1.GenerateQuery()
            ' An empty query leaves the grid as it was.
            If mQry Is "" Then
                Exit Sub
            End If
            ' Any "%%" in the generated text becomes "%''%" before it is passed on, so LIKE '%%'
            ' becomes LIKE '%''%'.
            If mQry.IndexOf("%%") > -1 Then
                mQry = mQry.Replace("%%", "%''%")
            End If
            fillRaddataGridView(Dgv_Deductee, "", mQry, True, My.Settings.gCurrentOrgID.ToString())
            ' The grid is first widened to the form width minus 1, so the fractional column widths
            ' below come from the new width.
            Dgv_Deductee.Width = Me.Width - 1
            Dim col As Integer = Dgv_Deductee.ColumnCount


            Dgv_Deductee.Columns(0).Width = 70
            Dgv_Deductee.Columns(1).Width = 90
            Dgv_Deductee.Columns(2).Width = Dgv_Deductee.Width / 3
            Dgv_Deductee.Columns(3).Width = Dgv_Deductee.Width / 6
            Dgv_Deductee.Columns(4).Width = Dgv_Deductee.Width / 6
            Dgv_Deductee.Columns(4).IsVisible = True
            Dgv_Deductee.Columns(5).IsVisible = False
            Dgv_Deductee.Columns(6).Width = Dgv_Deductee.Width / 3

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    Private Sub Dgv_Deductee_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles Dgv_Deductee.CellDoubleClick
        ' Double-clicks on the header row are ignored, so only data rows open a record.
        If Not (TypeOf (e.Row) Is Telerik.WinControls.UI.GridViewTableHeaderRowInfo) Then
            OpenSelectedRecord()
        End If
    End Sub

    Private Sub Dgv_Deductee_ContextMenuOpening(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles Dgv_Deductee.ContextMenuOpening
        ' Cancels the built-in context menu on row header cells; other cells keep theirs.
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If

    End Sub

    Private Sub Dgv_Deductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Dgv_Deductee.KeyPress
        ' Same Escape handling as the form's KeyPress, for when the grid has focus.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' For Opens Corresponding Record in the Deductee Master
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OpenSelectedRecord()

        ' Works only when no other open is in progress; see BoolIsOpenSelectedRecord.
        If BoolIsOpenSelectedRecord = False Then
            BoolIsOpenSelectedRecord = True
            Dim SerialNumber As Integer = 0
            ' A missing "Serial Number" column or a missing current row makes this read throw into
            ' the empty Catch, leaving SerialNumber at 0.
            Try
                SerialNumber = Dgv_Deductee.CurrentRow.Cells("Serial Number").Value
            Catch ex As Exception

            End Try
            ' The current-row check comes after the serial number read; when no row is current the
            ' user is told to pick one and the guard is reset.
            If IsNothing(Dgv_Deductee.CurrentRow) Then
                ShowMessage("Please select a record first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                BoolIsOpenSelectedRecord = False
                Exit Sub
            Else
                ' The ID from hidden column 5 is saved to settings so the form opened next can
                ' read it; it is cleared and saved again at the end of this method.
                My.Settings.G_DeducteeID = Dgv_Deductee.CurrentRow.Cells(5).Value.ToString()
                ' gCurrentOrgID is reassigned its own string value before the settings are saved.
                My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString()
                My.Settings.Save()
                If FormName = "Form15" Then

                    ' Disposing the default instance makes the next reference to FrmTransation15
                    ' build a fresh form, so each open starts from a new instance.
                    If Not FrmTransation15.IsDisposed Then
                        FrmTransation15.Dispose()

                    End If
                    ' TopLevel must be False before the form can be added as a child control of
                    ' the main window's panel and docked to fill it.
                    FrmTransation15.TopLevel = False
                    FrmRegular.PnlMain.Controls.Add(FrmTransation15)
                    FrmTransation15.Dock = DockStyle.Fill
                    ' Years from 2026 on show the OK button of FrmTaxDepositTrial2026, earlier
                    ' years that of FrmTaxDepositTrial2013; for example gCurrentFinyear 2025 uses
                    ' the 2013 form.
                    If (gCurrentFinyear >= 2026) Then
                        FrmTaxDepositTrial2026.tlsBtnTaxDtOk.VisibleInStrip = True
                    Else
                        FrmTaxDepositTrial2013.tlsBtnTaxDtOk.VisibleInStrip = True
                    End If

                    FrmTransation15.BringToFront()
                    FrmTransation15.Show()
                    FrmTransation15.BringToFront()
                Else
                    ' Any FormName other than "Form15" opens the deductee master as a modal dialog
                    ' on the serial number read above.
                    Dim FD As New FrmDeducteeMaster
                    FD.serialNumber = SerialNumber
                    FD.ShowDialog(Me)
                End If
                ' The ID is removed once the transaction form has been shown or the master dialog
                ' has closed, so later screens do not pick up this deductee.
                My.Settings.G_DeducteeID = ""
                My.Settings.Save()

                ' Re-enables this form, which the context menu's "New Deductee" action disables
                ' while the revised master form is open.
                Me.Enabled = True
                BoolIsOpenSelectedRecord = False
            End If
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub TlsBtnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsBtnFind.Click
        ' Toggles the find panel; closing it also reloads the full list, dropping any filter
        ' applied with FillGridOnFind.
        If PanelFind.Visible = True Then
            TlsBtnFind.Text = "Find"
            refreshGrid()

            PanelFind.Visible = False
        Else
            TlsBtnFind.Text = "Close"
            PanelFind.Visible = True
        End If

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        ' Same toggle as the Find button, for clicks on the label.
        If PanelFind.Visible = True Then
            TlsBtnFind.Text = "Find"
            refreshGrid()
            PanelFind.Visible = False
        Else
            TlsBtnFind.Text = "Close"
            PanelFind.Visible = True
        End If
    End Sub

    Private Sub PanelFind_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelFind.VisibleChanged
    End Sub
    ''' <summary>
    ''' Lays out the find panel and grid under the command bar. With a bar 30 high, a panel 60 high
    ''' and a form 600 high, the grid gets top 90 and height 510 when the panel shows, and top 30
    ''' and height 540 when it is hidden.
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
        Call refreshGrid()
    End Sub

    Private Sub TlsCmbOrg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Skipped while FirstTimeLoad is still True, so only user-driven organization changes
            ' reload the grid.
            If Not FirstTimeLoad Then
                My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString()
                My.Settings.Save()
                refreshGrid()
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the revised deductee master for a new entry; G_DeducteeID is emptied and saved first,
    ''' so no earlier deductee ID is left for that form to read.
    ''' </summary>
    Private Sub tlsNewDeductee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString()
            My.Settings.G_DeducteeID = ""
            My.Settings.Save()

            FrmDeducteeMasterRevised.ShowDialog(Me)

            ' Re-enabled after the modal dialog returns.
            Me.Enabled = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current row's deductee through ClsDLDeductee, built from the hidden column 5 ID
    ''' and the current organization, then calls Update1 with that ID and True and reloads the grid.
    ''' </summary>
    Private Sub tlsDeleteDeductee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim ClsDelDed As ClsDLDeductee
            ' organizationcheck returns True when there is no current organization, and this
            ' handler then stops.
            If organizationcheck() Then
                Exit Sub
            End If
            If Not IsNothing(Dgv_Deductee.CurrentRow) Then
                If ShowMessage("Do you wish to delete the selected Deductee?", CType(MessageBoxButtons.YesNo Or MessageBoxIcon.Question, MessageBoxButtons), sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ClsDelDed = New ClsDLDeductee(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells(5).Value.ToString(), My.Settings.gCurrentOrgID, False)
                    ClsDelDed.Update1(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells(5).Value.ToString(), True)
                    Call refreshGrid()
                End If
            Else
                ShowMessage("Please select a record first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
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
    ''' Prints the report from Reports/Employee.rpt under the application folder, after asking the
    ''' main form to update the employee master first.
    ''' </summary>
    Private Sub TlsBtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsBtnPrint.Click
        Try
            FrmRegular.UpdateEmployeeMaster()

            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            Dim Selformula As String = ""
            Dim frmorg As New frmrptorganisation()
            Dim OrgID As String = My.Settings.gCurrentOrgID.ToString()
            Selformula = Application.StartupPath & "/Reports/Employee.rpt"
            ' A missing report file gives a message and stops before the report engine is touched.
            If File.Exists(Selformula) = False Then
                ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            rpt.Load(Selformula)
            ' The selection formula limits the report to rows whose branch organization ID equals
            ' the current organization.
            rpt.RecordSelectionFormula = "{OrganizationBranchMaster.OrgId}='" & OrgID & "'"
            frmorg.crv1.ShowGroupTreeButton = True
            ' The connection is set on the loaded report before it is handed to the viewer.
            rpt = setReportConnection(rpt)
            frmorg.crv1.ReportSource = rpt
            frmorg.WindowState = FormWindowState.Maximized
            frmorg.Text = "Deductee Report"
            frmorg.ShowDialog(Me)
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True, after telling the user, when the organization ID string equals Nothing; in
    ''' Visual Basic that comparison is also true for an empty string. Otherwise the function ends
    ''' without a Return and yields False, so callers go on.
    ''' </summary>
    Function organizationcheck() As Boolean
        If My.Settings.gCurrentOrgID.ToString() = Nothing Then
            ShowMessage("Please Create the organization first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Return True
        End If
    End Function
    ''' <summary>
    ''' Imports deductees from an Excel workbook through FrmImportExcel, then reloads the grid.
    ''' </summary>
    Private Sub TlsBtnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim dlg = New OpenFileDialog()
            With dlg
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "Deductee.xls"  'Assign Name According to requirement

            End With

            If dlg.ShowDialog() = DialogResult.OK Then
                ' The chosen path must contain "Deductee" after its first character. For example
                ' C:\Data\Deductee.xls is accepted, while C:\Data\Staff.xls gets the wrong-file
                ' message.
                If Not dlg.FileName.IndexOf("Deductee") > 0 Then
                    If dlg.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Deductee Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
                Dim ClsDl As New ClsDLDataManager
                Dim DSOrg As New DataSet()
                ' The loaded data set is checked for Nothing before use; its first table is
                ' renamed DeducteeMaster before the import form receives it.
                DSOrg = ClsDl.FetchExcelData(dlg.FileName, "DeducteeMaster", 1, 0)
                If IsNothing(DSOrg) = False Then
                    With DSOrg
                        .Tables(0).TableName = "DeducteeMaster"
                    End With
                    FrmImportExcel.DSOrg = DSOrg
                    ' The import type "DEDUCTEE" goes to the import form together with the data;
                    ' the grid reloads after that modal dialog closes.
                    FrmImportExcel.sImpType = "DEDUCTEE"
                    FrmImportExcel.ShowDialog(Me)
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
            ' Exports the Deductee.xls structure with an empty second argument, the same call as
            ' the employee structure menu item.
            ExportFile("Deductee.xls", "")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub Dgv_Deductee_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dgv_Deductee.MouseClick
        Try
            ' With no current row the index is -1, which enables only "New Deductee".
            A_Ind = If(IsNothing(Dgv_Deductee.CurrentRow), -1, Dgv_Deductee.CurrentRow.Index)
            ' Glpath is set to the application folder on every click on the grid.
            Glpath = My.Application.Info.DirectoryPath
            ' The menu is rebuilt on each right-click. With no current row only "New Deductee" is
            ' enabled; with a row, only Edit and Delete are.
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
                    ' The clicked row is marked selected, so the context-menu delete, which scans
                    ' rows by IsSelected, includes it.
                    Dgv_Deductee.Rows(A_Ind).IsSelected = True
                    With ctr
                        EmpBoolCheck = False
                        .Items(0).Enabled = False
                        .Items(1).Enabled = True

                        .Items(2).Enabled = True
                        .Show(Dgv_Deductee, New Point(e.X, e.Y))
                    End With

                End If
                ' Removing before adding keeps exactly one ctr_click handler on the shared menu,
                ' although this code runs on every right-click.
                RemoveHandler ctr.MouseClick, AddressOf ctr_click
                AddHandler ctr.MouseClick, AddressOf ctr_click
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Handles a click on the shared context menu: finds the item under the mouse, closes the menu
    ''' and acts on the item's text.
    ''' </summary>
    Private Sub ctr_click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim tsi As ToolStripItem
        Dim str As String
        tsi = ctr.GetItemAt(e.X, e.Y)

        ' A click that lands on no item does nothing.
        If IsNothing(tsi) Then
            Exit Sub
        End If
        str = tsi.Text
        ctr.Close()
        Select Case str
            Case "New Deductee"


                Try

                    ' sender is the menu itself, so each action runs only if its item was enabled
                    ' when the menu was built.
                    If sender.Items(0).Enabled = True Then

                        My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString()
                        My.Settings.G_DeducteeID = ""
                        My.Settings.Save()
                        ' The revised master form is shown without blocking, and this form is
                        ' disabled while it is open.
                        FrmDeducteeMasterRevised.Show()
                        Me.Enabled = False
                    End If

                Catch ex As Exception
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try

            Case "Edit Deductee"

                If sender.Items(1).Enabled = True Then
                    ' Editing uses the same path as a double-click.
                    OpenSelectedRecord()
                End If

            Case "Delete Deductee"

                Try

                    If sender.Items(2).Enabled = True Then

                        If organizationcheck() Then
                            Exit Sub
                        End If
                        Dim i As Integer = 0

                        ' One slot per selected row; the loop fills them in grid order. With three
                        ' rows selected, slots 0 to 2 get their DeducteeID values.
                        Dim NewStr(Dgv_Deductee.SelectedRows.Count - 1) As String
                        Dim DistRepCount As Integer = 0
                        Dim TCount As Integer = 0

                        For i = 0 To Dgv_Deductee.Rows.Count - 1

                            If Dgv_Deductee.Rows(i).IsSelected = True Then

                                NewStr(TCount) = Dgv_Deductee.Rows(i).Cells("DeducteeID").Value.ToString()
                                TCount = TCount + 1

                            End If
                        Next
                        ' Lists every deductee ID used in either transaction table or either
                        ' pension table; IDs in this list must not be deleted.
                        Dim DeducteeUsed As String = "select distinct DeducteeId from (select DeducteeId from DeducteeTransactions union Select DeducteeId from DeducteeTransactions2013 UNION SELECT Empid AS DeducteeId FROM EmployeePensionDetails UNION SELECT Empid AS DeducteeId FROM EmployeePensionDetailsRevised) A"
                        Dim DuctDetail As DataTable = ClsDLDataManager.getTable(DeducteeUsed, True, False)
                        ' The shared buffer is emptied first: only the deletes confirmed below run, not those
                        ' left from an earlier delete.
                        Array.Clear(GlobalRevisedFunction.str, 0, GlobalRevisedFunction.str.Length)
                        If (ShowMessage("Do you wish to delete the selected Deductee?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing)) = Windows.Forms.DialogResult.Yes Then
                            If Dgv_Deductee.SelectedRows.Count > 0 Then


                                ' Each selected ID is checked with embedded quotes doubled. The
                                ' first ID found in the used list shows the message and leaves
                                ' before executeTransaction runs, so nothing is deleted. For
                                ' example, with A and B selected and B used, A's statement is
                                ' built but never run.
                                For A = 0 To (NewStr.Length) - 1

                                    If (DuctDetail.Select("DeducteeId='" & Replace(NewStr(A), "'", "''") & "'").Length = 0) Then

                                        GlobalRevisedFunction.str(DistRepCount) = "delete from DeducteeMaster where deducteeid='" & Replace(NewStr(A), "'", "''") & "'"
                                        DistRepCount = DistRepCount + 1
                                    Else
                                        clsloggerDAL.getErrorMsg("Deductee data has been found in the Transaction" & vbCrLf & "First delete the data from transaction to delete the deductee")
                                        Exit Sub
                                    End If

                                Next

                            End If
                        End If




                        ' All built statements run in one call, and the grid reloads only when it
                        ' reports success. If the user answered No, the cleared buffer is what
                        ' gets passed.
                        If executeTransaction(GlobalRevisedFunction.str) Then
                            Call refreshGrid()
                        End If


                    End If


                Catch ex As Exception
                    getErrorMsg()
                    Clslogger.LogInfo(ex)

                End Try

        End Select

    End Sub

    ''' <summary>
    ''' Index of the current row at the last grid click, or -1 when there was none.
    ''' </summary>
    Dim A_Ind As Integer
    ''' <summary>
    ''' A single context menu shared by every right-click on the grid.
    ''' </summary>
    Dim ctr As New ContextMenuStrip
    Dim dgv As String = ""
    Dim hit As DataGridView.HitTestInfo
    ''' <summary>
    ''' Set to True when the menu was opened with no current row and to False when a row was
    ''' current.
    ''' </summary>
    Dim EmpBoolCheck As Boolean = True
    ''' <summary>
    ''' ID list filled by GetEmpIDtoExport or GetRecptIDtoExport.
    ''' </summary>
    Dim EmpId() As String
    ''' <summary>
    ''' Opens the deductee type panel with a fresh copy of the grid rows and the type combo reset to
    ''' its first entry.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If LstDedType.RowCount > 0 Then
            LstDedType.Rows.Clear()
        End If
        Dim X As Integer
        CmbDeducteeType.SelectedIndex = 0
        For X = 0 To LstDedType.RowCount - 1
            LstDedType.Rows(X).Cells(0).Value = CbxAll.Checked
        Next
        Dim i, j As Integer
        i = Screen.PrimaryScreen.Bounds.Width
        j = Screen.PrimaryScreen.Bounds.Height
        ' Screens 1024 wide or 768 high get the panel nearer the left edge: left 115 instead of
        ' 223.
        If i = 1024 Or j = 768 Then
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
    ''' Appends one unchecked LstDedType row per grid row, copying grid columns 2 to 5 into list
    ''' cells 1 to 4, so cell 4 holds the ID. It appends and does not replace;
    ''' ToolStripButton2_Click and btnSave_Click clear the list before calling it.
    ''' </summary>
    Private Sub fillDeducteType()
        Dim k As Integer = -1
        For i As Integer = 0 To Dgv_Deductee.RowCount - 1
            k = -1
            LstDedType.RowCount += 1
            k = LstDedType.RowCount - 1
            LstDedType.Rows(k).Cells(0).Value = False
            LstDedType.Rows(k).Cells(1).Value = Convert.ToString(Dgv_Deductee.Rows(i).Cells(2).Value)
            LstDedType.Rows(k).Cells(2).Value = Convert.ToString(Dgv_Deductee.Rows(i).Cells(3).Value)
            LstDedType.Rows(k).Cells(3).Value = Convert.ToString(Dgv_Deductee.Rows(i).Cells(4).Value)
            LstDedType.Rows(k).Cells(4).Value = Convert.ToString(Dgv_Deductee.Rows(i).Cells(5).Value)

        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Hides the type panel and resets its check-all box, combos and search text for the
            ' next time it opens.
            CbxAll.Checked = False
            Panel1.Visible = False
            CmbDeducteeType.SelectedIndex = 0
            CmbSearch.SelectedIndex = 0
            txtSearch.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the check-all state into the check column of every list row.
    ''' </summary>
    Private Sub CbxAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbxAll.ToggleStateChanged
        Dim loop_Renamed As Integer
        For loop_Renamed = 0 To LstDedType.RowCount - 1
            LstDedType.Rows(loop_Renamed).Cells(0).Value = CbxAll.Checked
        Next loop_Renamed
    End Sub

    ''' <summary>
    ''' Applies the chosen type to each checked list row. Employee maps to 2, Others to 1 and Both
    ''' to 0, case-insensitively; text matching none of these leaves DType at its last value, which
    ''' starts at 0.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim flag As Boolean = False
        Dim i As Integer
        Dim DType As Integer
        For i = 0 To LstDedType.RowCount - 1
            If LstDedType.Rows(i).Cells(0).Value = True Then
                If CmbDeducteeType.Text.ToLower() = "Employee".ToLower Then
                    DType = 2
                ElseIf CmbDeducteeType.Text.ToLower() = "Others".ToLower Then
                    DType = 1
                ElseIf CmbDeducteeType.Text.ToLower() = "Both".ToLower Then
                    DType = 0
                End If

                flag = True
                ' Each checked row is updated on its own, by the ID in cell 4 and the name in cell
                ' 1.
                DataAccessLayer.ClsDLOrganization.UpdateDeducteeType(DType, LstDedType.Rows(i).Cells(4).Value.ToString(), LstDedType.Rows(i).Cells(1).Value.ToString())
            End If
        Next
        ' After saving, the list is cleared, the grid reloaded and the list rebuilt from it, so
        ' the panel shows the stored types. The message depends on whether any row was checked.
        If LstDedType.RowCount > 0 Then
            LstDedType.Rows.Clear()
        End If
        Call refreshGrid()
        Call fillDeducteType()
        If flag Then
            ShowMessage("Record saved successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ShowMessage("Kindly Select Employee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If
        CbxAll.Checked = False

    End Sub
    ''' <summary>
    ''' Filters the type panel list from the grid rows by case-insensitive substring: search type 1
    ''' looks in grid column 2, type 2 in column 3 and type 3 in column 4. For example, "ram"
    ''' matches "Sriram". Type 0 refills the whole list.
    ''' </summary>
    Private Sub BtnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGo.Click

        ' Both a search type and a search text are needed; otherwise the user is told and the list
        ' stays as it was.
        If CmbSearch.Text <> "" Then
            If txtSearch.Text <> "" Then
                LstDedType.Rows.Clear()
                If CmbSearch.SelectedIndex = 1 Then
                    For j As Integer = 0 To Dgv_Deductee.RowCount - 1
                        If CStr(Dgv_Deductee.Rows(j).Cells(2).Value).Trim.ToLower.Contains(txtSearch.Text.Trim.ToLower) Then
                            Dim k As Integer = -1
                            LstDedType.RowCount += 1
                            k = LstDedType.RowCount - 1
                            LstDedType.Rows(k).Cells(0).Value = False
                            LstDedType.Rows(k).Cells(1).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(2).Value)
                            LstDedType.Rows(k).Cells(2).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(3).Value)
                            LstDedType.Rows(k).Cells(3).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(4).Value)
                            LstDedType.Rows(k).Cells(4).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(5).Value)
                        End If
                    Next
                End If
                If CmbSearch.SelectedIndex = 2 Then
                    For j As Integer = 0 To Dgv_Deductee.RowCount - 1
                        If CStr(Dgv_Deductee.Rows(j).Cells(3).Value).Trim.ToLower.Contains(txtSearch.Text.Trim.ToLower) Then
                            Dim k As Integer = -1
                            LstDedType.RowCount += 1
                            k = LstDedType.RowCount - 1
                            LstDedType.Rows(k).Cells(0).Value = False
                            LstDedType.Rows(k).Cells(1).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(2).Value)
                            LstDedType.Rows(k).Cells(2).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(3).Value)
                            LstDedType.Rows(k).Cells(3).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(4).Value)
                            LstDedType.Rows(k).Cells(4).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(5).Value)
                        End If
                    Next
                End If
                If CmbSearch.SelectedIndex = 3 Then
                    For j As Integer = 0 To Dgv_Deductee.RowCount - 1
                        If CStr(Dgv_Deductee.Rows(j).Cells(4).Value).Trim.ToLower.Contains(txtSearch.Text.ToLower) Then
                            Dim k As Integer = -1
                            LstDedType.RowCount += 1
                            k = LstDedType.RowCount - 1
                            LstDedType.Rows(k).Cells(0).Value = False
                            LstDedType.Rows(k).Cells(1).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(2).Value)
                            LstDedType.Rows(k).Cells(2).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(3).Value)
                            LstDedType.Rows(k).Cells(3).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(4).Value)
                            LstDedType.Rows(k).Cells(4).Value = Convert.ToString(Dgv_Deductee.Rows(j).Cells(5).Value)
                        End If
                    Next
                End If
                If CmbSearch.SelectedIndex = 0 Then
                    Call fillDeducteType()
                End If

            Else
                ShowMessage("No value has been entered to search", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Else
            ShowMessage("Kindly select Search Type", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Collects the column 5 IDs of rows whose type column reads "Employee", growing EmpId by one
    ''' for each match. Rows typed Employee, Both, Employee give the first and third IDs. With no
    ''' match, EmpId is left as one empty slot.
    ''' </summary>
    Public Sub GetEmpIDtoExport()
        ReDim EmpId(0)
        Dim j As Integer = 0
        For i As Int16 = 0 To Dgv_Deductee.Rows.Count - 1

            If Dgv_Deductee.Rows(i).Cells(4).Value = "Employee" Then
                ReDim Preserve EmpId(j)

                EmpId(j) = Dgv_Deductee.Rows(i).Cells(5).Value
                j = j + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' The complement of GetEmpIDtoExport: every row whose type column is not "Employee", including
    ''' Both, goes into EmpId.
    ''' </summary>
    Public Sub GetRecptIDtoExport()
        ReDim EmpId(0)
        Dim j As Integer = 0
        For i As Int16 = 0 To Dgv_Deductee.Rows.Count - 1

            If Dgv_Deductee.Rows(i).Cells(4).Value <> "Employee" Then
                ReDim Preserve EmpId(j)
                EmpId(j) = Dgv_Deductee.Rows(i).Cells(5).Value
                j = j + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Employee import: same checks and flow as TlsBtnImport_Click, with the path required to
    ''' contain "Deductee" and import type "DEDUCTEE".
    ''' </summary>
    Private Sub EmployeeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmployeeToolStripMenuItem1.Click
        Try

            Dim dlg = New OpenFileDialog()
            With dlg
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "Deductee.xls"  'Assign Name According to requirement

            End With

            If dlg.ShowDialog() = DialogResult.OK Then
                If Not dlg.FileName.IndexOf("Deductee") > 0 Then
                    If dlg.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Deductee Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
                Dim ClsDl As New ClsDLDataManager
                Dim DSOrg As New DataSet()
                DSOrg = ClsDl.FetchExcelData(dlg.FileName, "DeducteeMaster", 1, 0)
                If IsNothing(DSOrg) = False Then
                    With DSOrg
                        .Tables(0).TableName = "DeducteeMaster"
                    End With
                    FrmImportExcel.DSOrg = DSOrg
                    FrmImportExcel.sImpType = "DEDUCTEE"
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
    ''' Recipient import: the path must contain "Others" after its first character, and the import
    ''' form receives the type "Others".
    ''' </summary>
    Private Sub RecipientToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecipientToolStripMenuItem1.Click
        Try

            Dim dlg = New OpenFileDialog()
            With dlg
                .Filter = "Excel Files(*.xls)|*.xls"
                .Title = sProdName
                .FileName = "Others.xls"  'Assign Name According to requirement

            End With

            If dlg.ShowDialog() = DialogResult.OK Then

                If Not dlg.FileName.IndexOf("Others") > 0 Then
                    If dlg.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Deductee Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If

                Dim ClsDl As New ClsDLDataManager
                Dim DSOrg As New DataSet()
                DSOrg = ClsDl.FetchExcelData(dlg.FileName, "DeducteeMaster", 1, 0)
                If IsNothing(DSOrg) = False Then
                    With DSOrg
                        .Tables(0).TableName = "DeducteeMaster"
                    End With
                    FrmImportExcel.DSOrg = DSOrg
                    FrmImportExcel.sImpType = "Others"
                    FrmImportExcel.ShowDialog(Me)
                    refreshGrid()
                End If
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub EmployeeWithDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmployeeWithDataToolStripMenuItem.Click
        Try
            ' Counts deductees of type 0 or 2 in the current organization, with quotes in the ID
            ' doubled; zero gives a message and no export.
            Dim TotalRecord As Integer = Val(ClsDLDataManager.GetScalarValue("Select count(DeducteeID) from DeducteeMaster where DeducteeType in (0,2) and  orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString(), "'", "''") & "'"))
            If TotalRecord = 0 Then
                ShowMessage("No Deductee Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' Exports employee data to Deductee.xls with mode 1; the recipient export uses
            ' Others.xls with mode 2.
            ExportEmpFile_DataBank("Deductee.xls", 1, "", 0)

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub EmployeStructureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmployeStructureToolStripMenuItem.Click
        Call ExportFile("Deductee.xls", "")
    End Sub

    Private Sub RecipientWithDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecipientWithDataToolStripMenuItem.Click
        Try
            ' Recipients are types 0 and 1, so type 0 (Both) deductees are counted in both the
            ' employee and the recipient export.
            Dim TotalRecord As Integer = Val(ClsDLDataManager.GetScalarValue("Select count(DeducteeID) from DeducteeMaster where DeducteeType in (0,1) and  orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString(), "'", "''") & "'"))
            If TotalRecord = 0 Then
                ShowMessage("No Deductee Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ExportEmpFile_DataBank("Others.xls", 2, "", 0)
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub RecipientStructureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecipientStructureToolStripMenuItem.Click
        Call ExportFile("Others.xls", "")
    End Sub

    ''' <summary>
    ''' Opens the deductee master for a new entry, numbered one past the current row count; with 12
    ''' rows the new serial number is 13.
    ''' </summary>
    Private Sub TlsNewDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsNewDed.Click
        Try
            My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString()
            My.Settings.G_DeducteeID = ""
            My.Settings.Save()
            Dim FD As New FrmDeducteeMaster
            FD.serialNumber = Dgv_Deductee.RowCount + 1
            FD.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            FD.Dispose()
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
    ''' Toolbar delete: same flow as the context-menu delete, but it reads IDs from column 5 of
    ''' ChildRows, and the used-ID check covers only the two transaction tables.
    ''' </summary>
    Private Sub TlsDeleteDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsDeleteDed.Click
        Try

            Dim i As Integer = 0
            ' Local statement array with one slot per selected row; each deletable ID fills the
            ' next slot.
            Dim delCode(Dgv_Deductee.SelectedRows.Count - 1) As String
            Dim DistRepCount As Integer = 0
            If organizationcheck() Then
                Exit Sub
            End If

            Dim NewStr(Dgv_Deductee.SelectedRows.Count - 1) As String
            Dim TCount As Integer = 0

            For i = 0 To Dgv_Deductee.Rows.Count - 1

                If Dgv_Deductee.ChildRows(i).IsSelected = True Then

                    NewStr(TCount) = Dgv_Deductee.ChildRows(i).Cells(5).Value.ToString()
                    TCount = TCount + 1

                End If
            Next

            Dim DeducteeUsed As String = "select distinct DeducteeId from (select DeducteeId from DeducteeTransactions union Select DeducteeId from DeducteeTransactions2013) A"
            Dim DuctDetail As DataTable = ClsDLDataManager.getTable(DeducteeUsed, True, False)
            If (ShowMessage("Do you wish to delete the selected Deductee?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing)) = Windows.Forms.DialogResult.Yes Then
                If Dgv_Deductee.SelectedRows.Count > 0 Then


                    For A = 0 To (NewStr.Length) - 1

                        ' The first selected ID found in a transaction stops the whole delete
                        ' before any statement runs.
                        If (DuctDetail.Select("deducteeID='" & Replace(NewStr(A), "'", "''") & "'").Length = 0) Then

                            delCode(DistRepCount) = "delete from DeducteeMaster where deducteeid='" & Replace(NewStr(A), "'", "''") & "'"
                            DistRepCount = DistRepCount + 1
                        Else
                            clsloggerDAL.getErrorMsg("Deductee data has been found in the Transaction" & vbCrLf & "First delete the data from transaction to delete the deductee")
                            Exit Sub
                        End If

                    Next

                End If

            End If


            ' The collected statements run in one call. If the user answered No, every slot is
            ' still Nothing.
            If executeTransaction(delCode) Then
                Call refreshGrid()
            Else

            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Appends the grid rows to the list again without clearing it first.
        Call fillDeducteType()
        CmbDeducteeType.Focus()
    End Sub

    Private Sub CommandBarButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton1.Click
        ' Closes the forms open in the main window, then hosts FrmActiveDeductee in the main panel
        ' the same way OpenSelectedRecord hosts the transaction form.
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
        ' The button is enabled only for years after 2013: 2014 enables it, 2013 does not.
        If (gCurrentFinyear > 2013) Then
            CommandBarButton1.Enabled = True
        Else
            CommandBarButton1.Enabled = False
        End If

    End Sub
    Public Sub New()
        InitializeComponent()
        Dim nParam As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED makes Windows paint the form and all its child controls
        ' double-buffered, bottom to top.
        nParam = nParam Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, nParam)
        ' The command bar's customize menu is always cancelled by the handler below.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    ''' <summary>
    ''' For Closing Customize item control.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    Private Sub LstDedType_CellBeginEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles LstDedType.CellBeginEdit
        ' Only column 0, the checkbox, can be edited; the copied name, PAN, type and ID cells stay
        ' read-only.
        If e.ColumnIndex > 0 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub CommandBarButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton3.Click
        ' Does nothing when the grid is empty; otherwise opens the attachments dialog for the
        ' current organization with TranType 1 and an empty TranID, and disposes it after it
        ' closes.
        If Dgv_Deductee.RowCount = 0 Then Exit Sub
        Dim FrmAttach As New FrmAttachFiles
        FrmAttach.TranType = 1
        FrmAttach.OrgID = My.Settings.gCurrentOrgID.ToString()
        FrmAttach.TranID = ""

        FrmAttach.ShowDialog(Me)
        FrmAttach.Dispose()
    End Sub

    Private Sub LstDedType_ContextMenuOpening(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles LstDedType.ContextMenuOpening
        ' Same as the grid: no context menu on the list's row header cells.
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
End Class
