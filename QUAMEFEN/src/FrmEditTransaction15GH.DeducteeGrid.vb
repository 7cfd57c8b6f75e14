' Lists the current organisation's 15G/15H deductees in Dgv_Deductee and opens other forms from a
' chosen row. refreshGrid loads every row and FillGridOnFind loads the rows matching the find
' criteria; both then lay out the same five leading columns. Opening a record first writes the
' row's cells 3 and 4 into settings and shared state, so the form opened next finds them already
' saved. A side panel copies the grid rows into LstDedType, where ticked rows get a new deductee
' type and the list is rebuilt from the reloaded grid.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.IO
Imports DataAccessLayer.modDatabaseLayer
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class FrmEditTransaction15GH
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Loads the grid with no filter. The layout needs at least five columns. Column 3, which
    ''' OpenSelectedRecord reads as the deductee id, is hidden.
    ''' </summary>
    Friend Sub refreshGrid()
        Try
            fillRaddataGridView15GH(Dgv_Deductee, "", "", True, My.Settings.gCurrentOrgID.ToString)
            Dim colCount As Integer = Dgv_Deductee.ColumnCount
            Dgv_Deductee.Columns(0).Width = 100
            Dgv_Deductee.Columns(0).IsVisible = True
            ' The division gives a Double that is rounded into the Integer width. A grid 802 wide
            ' gives 200.5, which rounds to even, so the width is 200.
            Dgv_Deductee.Columns(1).Width = Dgv_Deductee.Width / 4
            Dgv_Deductee.Columns(2).Width = Dgv_Deductee.Width / 4

            Dgv_Deductee.Columns(3).IsVisible = False
            Dgv_Deductee.Columns(4).IsVisible = True
            Dgv_Deductee.Columns(4).Width = Dgv_Deductee.Width / 4

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        FillGridOnFind()


    End Sub
    Friend Sub FillGridOnFind()
        Try
            ' An empty query from the find panel leaves the grid as it is.
            Dim strWhere As String = GenerateSelectionQuery1.GenerateQuery()
            If strWhere Is "" Then
                Exit Sub
            End If

            ' Each "%%" becomes "%''%", which puts a doubled single quote between the two
            ' wildcards before the text reaches the fill call.
            If strWhere.IndexOf("%%") > -1 Then
                strWhere = strWhere.Replace("%%", "%''%")
            End If

            fillRaddataGridView15GH(Dgv_Deductee, "", strWhere, True, My.Settings.gCurrentOrgID.ToString)

            ' The width is set before the column widths, so columns 1 and 2 take a quarter of the
            ' new width. This path zeroes column 3's width and, unlike refreshGrid, leaves column
            ' 4's width unchanged.
            Dgv_Deductee.Width = Me.Width - 1


            Dim colCount As Integer = Dgv_Deductee.ColumnCount
            Dgv_Deductee.Columns(0).Width = 100
            Dgv_Deductee.Columns(1).Width = Dgv_Deductee.Width / 4
            Dgv_Deductee.Columns(2).Width = Dgv_Deductee.Width / 4
            Dgv_Deductee.Columns(3).Width = 0
            Dgv_Deductee.Columns(3).IsVisible = False
            Dgv_Deductee.Columns(4).IsVisible = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub Dgv_Deductee_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles Dgv_Deductee.CellDoubleClick
        ' A double-click on the header row opens nothing.
        If Not (TypeOf e.Row Is GridViewTableHeaderRowInfo) Then
            OpenSelectedRecord()
        End If
    End Sub



    Private Sub Dgv_Deductee_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles Dgv_Deductee.ContextMenuOpening
        ' No context menu opens over the row header cells.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub


    Private Sub Dgv_Deductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Dgv_Deductee.KeyPress
        ' Character code 27 is Esc, which closes and disposes this form.
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Needs a current row. Cell 3 becomes G_DeducteeID and cell 4 becomes FormType15GH, and both
    ''' are saved before either target form opens.
    ''' </summary>
    Private Sub OpenSelectedRecord()
        If IsNothing(Dgv_Deductee.CurrentRow) Then
            ShowMessage("Please select a record first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        My.Settings.G_DeducteeID = Dgv_Deductee.CurrentRow.Cells(3).Value.ToString()
        FormType15GH = Dgv_Deductee.CurrentRow.Cells(4).Value.ToString()
        My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString()
        My.Settings.Save()
        ' Disposing the default instance makes the next reference to FrmTransation15 create a
        ' fresh form, so no earlier record's state carries over.
        If FormName = "Form15" Then
            If Not FrmTransation15.IsDisposed Then
                FrmTransation15.Dispose()
            End If
            ' Reads the first selected quarter item. "Quarter-3", for example, gives "Q3" and
            ' quarter 3, and any unlisted text falls back to quarter 1. Option Compare Text makes
            ' the match case-insensitive.
            Dim qtrText As String = TlsCmbQuarter.SelectedItems(0).Text.ToString()
            Select Case qtrText
                Case "Quarter-1"
                    FrmTransation15.quarterSelected = "Q1"
                    gCurrentQuarter = 1
                Case "Quarter-2"
                    FrmTransation15.quarterSelected = "Q2"
                    gCurrentQuarter = 2
                Case "Quarter-3"
                    FrmTransation15.quarterSelected = "Q3"
                    gCurrentQuarter = 3
                Case "Quarter-4"
                    FrmTransation15.quarterSelected = "Q4"
                    gCurrentQuarter = 4
                Case Else
                    FrmTransation15.quarterSelected = "Q1"
                    gCurrentQuarter = 1
            End Select
            ' TopLevel must be False before the form is added to FrmRegular's panel, because
            ' WinForms refuses to add a top-level form to a control.
            FrmTransation15.TopLevel = False
            FrmRegular.PnlMain.Controls.Add(FrmTransation15)
            FrmTransation15.Dock = DockStyle.Fill
            FrmTransation15.BringToFront()
            FrmTransation15.Show()
            FrmTransation15.BringToFront()
        Else
            Dim objDeducteeMst As New FrmDeducteeMaster15GH

            objDeducteeMst.ShowDialog(Me)
            objDeducteeMst.Dispose()
        End If

        My.Settings.Save()
        ' The form is enabled again once the other form returns or is embedded.
        Me.Enabled = True
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()

        Me.Dispose()
    End Sub

    Private Sub TlsBtnFind_Click(sender As Object, e As EventArgs) Handles TlsBtnFind.Click
        ' Closing the find panel also reloads the unfiltered grid, so no find result stays on
        ' screen after the panel is hidden.
        If Panel4.Visible = True Then
            TlsBtnFind.Text = "Find"
            refreshGrid()
            Panel4.Visible = False
        Else
            TlsBtnFind.Text = "Close"
            Panel4.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Behaves exactly like the Find button, toggling the panel and reloading on close.
    ''' </summary>
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        If Panel4.Visible = True Then
            TlsBtnFind.Text = "Find"
            refreshGrid()
            Panel4.Visible = False
        Else
            TlsBtnFind.Text = "Close"
            Panel4.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Heights are added or subtracted relative to their current values rather than set outright,
    ''' so this must run exactly once per panel toggle. For example, PanelFind at 40 with Panel4 at
    ''' 60 grows to 100 when Panel4 shows and drops back to 40 when it hides.
    ''' </summary>
    Private Sub GridPanelSize()

        PanelFind.Top = RadCommandBar1.Height
        If Panel4.Visible = True Then
            PanelFind.Height = PanelFind.Height + Panel4.Height
            Dgv_Deductee.Top = RadCommandBar1.Height + PanelFind.Height
            Dgv_Deductee.Height = Me.Height - Dgv_Deductee.Top
            Dgv_Deductee.Width = Me.Width - 20
        Else
            PanelFind.Height = PanelFind.Height - Panel4.Height
            Dgv_Deductee.Top = RadCommandBar1.Height + PanelFind.Height
            ' In the hidden state the command bar height is also taken off the grid height.
            Dgv_Deductee.Height = Me.Height - Dgv_Deductee.Top - RadCommandBar1.Height
            Dgv_Deductee.Width = Me.Width - 20
        End If
        PanelFind.Width = Me.Width
    End Sub

    Private Sub ToolStripButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRefresh.Click
        refreshGrid()
    End Sub
    Private Sub TlsCmbOrg_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' The reload is skipped while FirstTimeLoad is set.
            If Not FirstTimeLoad Then
                My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString
                My.Settings.Save()
                refreshGrid()
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub tlsNewDeductee_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString
            ' The id is cleared and saved before the master form opens, so it starts as a new
            ' deductee.
            My.Settings.G_DeducteeID = ""
            My.Settings.Save()
            FrmDeducteeMaster15GH.ShowDialog(Me)
            Me.Enabled = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub
    Private Sub tlsDeleteDeductee_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' organizationcheck returns True when there is no organisation, which stops the
            ' delete.
            If organizationcheck() Then
                Exit Sub
            End If
            If Not IsNothing(Dgv_Deductee.CurrentRow) Then
                If ShowMessage("Do you wish to delete the selected Deductee?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then

                    ' The value in cell 4 of the current row is passed to both the constructor and
                    ' Update1, and the grid is reloaded after the update.
                    Dim objded As New ClsDLDeductee(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells(4).Value.ToString, My.Settings.gCurrentOrgID, False)
                    objded.Update1(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells(4).Value.ToString, True)
                    refreshGrid()
                End If
            Else
                ShowMessage("Please select a record first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub tlsEditDeductee_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenSelectedRecord()
    End Sub

    Private Sub TlsBtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsBtnPrint.Click
        Try
            Dim rptDocument As ReportDocument = New ReportDocument
            Dim rptPath As String = ""
            Dim frm As New frmrptorganisation
            Dim id As String = My.Settings.gCurrentOrgID.ToString
            rptPath = Application.StartupPath & "/Reports/Employee.rpt"
            If Not System.IO.File.Exists(rptPath) Then
                ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            rptDocument.Load(rptPath)
            ' The report is limited to rows whose OrganizationBranchMaster.OrgId equals the
            ' current organisation id.
            rptDocument.RecordSelectionFormula = "{OrganizationBranchMaster.OrgId}='" & id & "'"
            frm.crv1.ShowGroupTreeButton = True


            ' The connection is applied before the report is given to the viewer.
            rptDocument = setReportConnection(rptDocument)
            frm.crv1.ReportSource = rptDocument
            frm.WindowState = FormWindowState.Maximized
            frm.Text = "Deductee Report"
            frm.ShowDialog(Me)
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The result is True when there is no organisation, meaning callers should stop. vbNullString
    ''' compares equal to an empty string here.
    ''' </summary>
    Public Function organizationcheck() As Boolean
        If My.Settings.gCurrentOrgID.ToString = vbNullString Then
            ShowMessage("Please Create the organization first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Return True
        Else
            Return False
        End If
    End Function

#Region "FillDeducteeType"

    Private Sub Dgv_Deductee_MouseClick(sender As Object, e As MouseEventArgs) Handles Dgv_Deductee.MouseClick
        Try
            ' A_Ind is -1 when no row is current, and that value decides which menu items are
            ' enabled below.
            A_Ind = If(IsNothing(Dgv_Deductee.CurrentRow), -1, Dgv_Deductee.CurrentRow.Index)

            Glpath = My.Application.Info.DirectoryPath

            If e.Button = MouseButtons.Right Then

                With ctr
                    .Items.Clear()
                    .Items.Add("New Deductee")
                    .Items.Add("Edit Deductee")
                    .Items.Add("Delete Deductee")
                End With
                ' With no current row only "New Deductee" is enabled; otherwise the row is
                ' selected and only Edit and Delete are enabled.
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
                ' Removing before adding keeps exactly one ctr_click handler attached, however
                ' many right-clicks occur.
                RemoveHandler ctr.MouseClick, AddressOf ctr_click

                AddHandler ctr.MouseClick, AddressOf ctr_click
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ctr_click(sender As Object, e As MouseEventArgs)

    End Sub


    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        If LstDedType.RowCount > 0 Then
            LstDedType.Rows.Clear()
        End If
        CmbDeducteeType.SelectedIndex = 0
        Dim fill As Integer
        Dim rcount As Integer
        rcount = LstDedType.RowCount - 1
        For fill = 0 To rcount
            LstDedType.Rows(fill).Cells(0).Value = CbxAll.Checked
        Next

        Dim LR As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim LR1 As Integer = Screen.PrimaryScreen.Bounds.Height

        ' Either dimension is enough to match, so a 1366 by 768 screen also gets a left of 115.
        If LR = 1024 Or LR1 = 768 Then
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
    ''' Appends one row per grid row without clearing first, so callers clear LstDedType beforehand.
    ''' The list's cells 1, 2, 3 and 4 take the grid's cells 1, 3, 2 and 4, and each tick starts
    ''' unset.
    ''' </summary>
    Private Sub fillDeducteType()
        For fill As Integer = 0 To Dgv_Deductee.RowCount - 1
            Dim tempAdd As Integer = -1
            With LstDedType
                .RowCount += 1
                tempAdd = LstDedType.RowCount - 1
                LstDedType.Rows(tempAdd).Cells(0).Value = False
                LstDedType.Rows(tempAdd).Cells(1).Value = Convert.ToString(Dgv_Deductee.Rows(fill).Cells(1).Value)
                LstDedType.Rows(tempAdd).Cells(2).Value = Convert.ToString(Dgv_Deductee.Rows(fill).Cells(3).Value)
                LstDedType.Rows(tempAdd).Cells(3).Value = Convert.ToString(Dgv_Deductee.Rows(fill).Cells(2).Value)
                LstDedType.Rows(tempAdd).Cells(4).Value = Convert.ToString(Dgv_Deductee.Rows(fill).Cells(4).Value)
            End With
        Next


    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Unticking CbxAll fires its ToggleStateChanged handler, which clears every tick in
            ' the list.
            CbxAll.Checked = False
            Panel1.Visible = False
            CmbDeducteeType.SelectedIndex = 0
            CmbSearch.SelectedIndex = 0
            txtSearch.Text = ""
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CbxAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbxAll.ToggleStateChanged
        Dim fill As Integer
        Dim rcount As Integer
        rcount = LstDedType.RowCount - 1
        For fill = 0 To rcount
            LstDedType.Rows(fill).Cells(0).Value = CbxAll.Checked
        Next
    End Sub

    ''' <summary>
    ''' Each ticked row is updated using its cells 4 and 1. The combo text maps to 2 for Employee, 1
    ''' for Others and 0 for Both, compared case-insensitively. Any other text leaves the value at
    ''' 0.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim itemSlctd As Boolean = False
        For i As Integer = 0 To LstDedType.RowCount - 1
            If LstDedType.Rows(i).Cells(0).Value = True Then
                Dim dedtypval As Integer
                If CmbDeducteeType.Text.ToLower = "Employee".ToLower Then
                    dedtypval = 2
                ElseIf CmbDeducteeType.Text.ToLower = "Others".ToLower Then
                    dedtypval = 1
                ElseIf CmbDeducteeType.Text.ToLower = "Both".ToLower Then
                    dedtypval = 0
                End If
                itemSlctd = True
                ClsDLOrganization.UpdateDeducteeType(dedtypval, LstDedType.Rows(i).Cells(4).Value.ToString, LstDedType.Rows(i).Cells(1).Value.ToString)
            End If
        Next

        ' The list is rebuilt from the reloaded grid so it shows the updated types.
        If LstDedType.RowCount > 0 Then
            LstDedType.Rows.Clear()
        End If
        Call refreshGrid()
        Call fillDeducteType()

        If itemSlctd = True Then
            ShowMessage("Record saved successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ShowMessage("Kindly Select Employee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If
        ' Resetting CbxAll also unticks every row of the rebuilt list through its handler.
        CbxAll.Checked = False

    End Sub
#End Region

End Class
