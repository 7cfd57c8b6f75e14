' Lists organisations in a read-only grid and opens a Crystal report of employees without a PAN
' for the chosen organisation. On load the form sizes itself against FrmTabMaster, fills the grid
' from rp.fillPanGrid and hides the first column, which holds the organisation ID. Double-clicking
' the grid or clicking the drop-down button calls show_report. That method loads the report file
' from the Reports folder beside the executable, filters it by the hidden ID, saves the ID to
' settings and shows the viewer modally. Pressing Escape on the form or the grid closes the form.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer

Public Class frmPanOrganisation
    Dim rp As New clsReport
    Dim ScreenWidth As Integer
    Public Sub FormSize()
        ' Sizes are taken from FrmTabMaster, so that form must already be laid out before this
        ' runs.
        Me.Height = FrmTabMaster.Height - 85
        Me.Width = FrmTabMaster.Width - 12
        Me.Location = New Point(0, 0)
    End Sub
    Private Sub frmPanOrganisation_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        SelectingDataGridRow(dgvOrganization, "Organization Code")
    End Sub
    Private Sub frmPanOrganisation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape's character code is 27, the same value as Keys.Escape, so this comparison matches
        ' the Escape key.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub frmPanOrganisation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Try
            SetDgvColors(dgvOrganization)
            FormSize()
            With Me.dgvOrganization
                .Width = Me.Width
                .Left = 1
                .Top = 28
                .Height = Screen.PrimaryScreen.Bounds.Height - 137
            End With
            filllist(dgvOrganization)
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub dgvOrganization_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvOrganization.DoubleClick
        show_report()
    End Sub
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.Dispose()
        Me.Close()
    End Sub
    Private Sub ToolStripDropDownButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton2.Click
        show_report()
    End Sub
    Private Sub filllist(ByRef obj As DataGridView)

        With obj
            .Columns.Clear()
            .AutoGenerateColumns = True
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .ReadOnly = True
            .DataSource = rp.fillPanGrid()
            ' Together the two widths equal the full screen width; for example, on a 1920-pixel
            ' screen column 1 gets 760 and column 2 gets 1160. The data source must supply at
            ' least three columns.
            .Columns(1).Width = CInt((Screen.PrimaryScreen.Bounds.Width / 2) - 200)
            .Columns(2).Width = CInt((Screen.PrimaryScreen.Bounds.Width / 2) + 200)
        End With

        ' The column is hidden but still bound, and show_report reads its value as the
        ' organisation ID.
        obj.Columns(0).Visible = False
    End Sub
    Private Sub show_report()
        Dim rptDoc As New ReportDocument
        Dim frm As New frmrptorganisation
        Dim reportPath As String = Application.StartupPath & "\Reports\frmpannumber.rpt"
        If Not System.IO.File.Exists(reportPath) Then
            ShowMessage("Report File Not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' Because the grid uses single full-row selection, SelectedRows(0) below is the
            ' highlighted row.
            If dgvOrganization.Rows.Count > 0 Then
                rptDoc.Load(reportPath)
                frm.crv1.Refresh()
                Dim cnt As String = dgvOrganization.SelectedRows(0).Cells(0).Value.ToString
                ' Doubling single quotes keeps a name that contains an apostrophe a valid quoted
                ' string literal in the formula.
                rptDoc.DataDefinition.FormulaFields("branch_name").Text = "'" & dgvOrganization.SelectedRows(0).Cells(1).Value.ToString.Replace("'", "''") & "'"

                rptDoc = setReportConnection(rptDoc)
                frm.crv1.ReportSource = rptDoc
                frm.crv1.DisplayGroupTree = False
                frm.crv1.ShowGroupTreeButton = False
                ' Keeps only employees of the selected organisation whose PAN is one of two
                ' placeholder values.
                frm.crv1.SelectionFormula = "{employeemaster.orgID}='" & cnt & "'" & _
                                            " and ({EmployeeMaster.PAN} = 'PANNOTAVBL' or {EmployeeMaster.PAN} = 'PANAPPLIED') "
                frm.WindowState = FormWindowState.Maximized

                ' Saved before the viewer opens, so the setting holds this ID while the report is
                ' shown.
                My.Settings.gCurrentOrgID = cnt
                My.Settings.Save()
                frm.BringToFront()
                frm.ShowDialog(Me)
            Else
                getMessageBox("No Record Selected to Print")
            End If
        End If
        ' The form and document are created before the checks, so they are released on every path,
        ' including when the file is missing.
        frm.Dispose()
        rptDoc.Close()
        rptDoc.Dispose()

    End Sub

    Private Sub dgvOrganization_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvOrganization.KeyPress
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
End Class
