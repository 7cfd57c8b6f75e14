' Lists the current organisation in a grid and prints its employee report from the selected row.
' Load fills the grid from the stored current-organisation setting and sizes the form to the main
' tab form and the columns to the screen. The print button, or a double-click on the grid, saves
' the selected id back to that setting. It then opens the Employee report filtered to that id in a
' modal viewer. Escape closes the form from either the form or the grid.
Option Compare Text

Imports System.Windows.Forms.DataGridView

Public Class frmOrgEmployees
    ''' <summary>
    ''' Only picks the wording of the empty-grid message. Under Option Compare Text the comparisons
    ''' ignore case, so "employee" also matches.
    ''' </summary>
    Public criteria As String
    Dim ScreenWidth As Integer
    Dim rp As New DataAccessLayer.clsReport
    Dim D_OrgCode As String

    ''' <summary>
    ''' Fills the main tab form's client area: 85 pixels shorter and 12 narrower than it, anchored
    ''' top-left.
    ''' </summary>
    Sub FormSize()
        Me.Height = FrmTabMaster.Height - 85
        Me.Width = FrmTabMaster.Width - 12
        Me.Location = New Point(0, 0)

    End Sub

    Private Sub frmOrgEmployees_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        SelectingDataGridRow(dgvOrganization, "id")
    End Sub

    Private Sub frmOrgEmployees_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Keys.Escape equals 27, the character code of the Escape key, so Asc on the typed
        ' character matches it directly.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub frmOrgEmployees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)

        Try
            Call SetDgvColors(dgvOrganization)
            ' Column 0 of the returned table is the id column, which is hidden below and read when
            ' printing.
            dgvOrganization.DataSource = rp.getOrganisationNameWithID(My.Settings.gCurrentOrgID)

            ''Fix width of DataGrid
            dgvOrganization.Columns(0).Width = Screen.PrimaryScreen.Bounds.Width - 500
            dgvOrganization.Columns(1).Width = Screen.PrimaryScreen.Bounds.Width - (Screen.PrimaryScreen.Bounds.Width / 3)
            dgvOrganization.Columns(2).Width = Screen.PrimaryScreen.Bounds.Width / 3

            FormSize()
            dgvOrganization.Width = Me.Width
            ScreenWidth = Screen.PrimaryScreen.Bounds.Width

            ''Hide Id Column
            dgvOrganization.Columns(0).Visible = False
            ' Splits the screen width two-thirds to one-third. On a 1200-pixel screen, column 1
            ' gets 800 and column 2 gets 400.
            dgvOrganization.Columns(1).Width = ScreenWidth - (ScreenWidth / 3)
            dgvOrganization.Columns(2).Width = ScreenWidth / 3
            dgvOrganization.Height = Screen.PrimaryScreen.Bounds.Height

        Catch ex As Exception
            ' Any load failure shows a generic message and is logged, but the form still opens.
            Call getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.Close()
    End Sub

    Private Sub ToolStripDropDownButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton2.Click

        ' With no rows there is no selected cell to read an id from, so the handler stops here.
        If dgvOrganization.Rows.Count <= 0 Then
            If criteria = "Employee" Then
                ShowMessage("No Employee Selected  to Print", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            ElseIf criteria = "Others" Then
                ShowMessage("No Recipient Selected to Print", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Else
                getMessageBox("No Organization Selected to Print")
            End If
            Exit Sub
        End If
        Dim frm As New frmrptorganisation

        ' Takes the id column of the first selected cell's row as the organisation code and stores
        ' it as the current organisation, which Load reads next time.
        D_OrgCode = dgvOrganization.SelectedCells(0).OwningRow.Cells(0).Value.ToString

        My.Settings.gCurrentOrgID = D_OrgCode
        My.Settings.Save()

        Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim rptPath As String = ""


        rptPath = Application.StartupPath + "\Reports\" + "Employee.rpt"
        ' This exception is not caught in this handler.
        If Not System.IO.File.Exists(rptPath) Then
            Throw New Exception("Unable to locate report file:" & vbCrLf & rptPath)
        End If
        rptDoc.Load(rptPath)
        rptDoc.Refresh()
        rptDoc = setReportConnection(rptDoc)
        frm.crv1.ReportSource = rptDoc
        frm.crv1.ShowRefreshButton = False
        frm.crv1.ShowGroupTreeButton = True

        frm.Text = "List of Deductees"

        ' Doubling quotes keeps an id such as O'Neil inside the formula's string literal as
        ' 'O''Neil'.
        frm.crv1.SelectionFormula = "{OrganizationBranchMaster.orgid} = '" & D_OrgCode.Replace("'", "''") & "'"
        frm.WindowState = FormWindowState.Maximized
        ' Blocks until the viewer closes, so the viewer and report are disposed only after use.
        frm.ShowDialog(Me)
        frm.Dispose()
        rptDoc.Close()
        rptDoc.Dispose()
    End Sub

    Private Sub dgvOrganization_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvOrganization.DoubleClick
        ' Double-click reuses the print path, including its empty-grid check.
        ToolStripDropDownButton2.PerformClick()
    End Sub

    Private Sub dgvOrganization_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvOrganization.KeyPress
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
End Class
