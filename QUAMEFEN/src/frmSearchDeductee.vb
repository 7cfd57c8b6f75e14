' Option Compare Text makes every string comparison here case-insensitive, so a form code of
' "24qe" also matches "24QE". The form is a deductee picker. On load it sizes itself, fills the
' grid through FillGridOnFind and places the grid below the command bar and the optional find
' panel. The find panel's condition is appended to a query chosen by the current form code and the
' ShowAll flag. Choosing a row stores its DeducteeID in settings, sets a FromSearchDeductee flag
' on a calculation form chosen by year and form code, and returns OK.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Public Class FrmSearchDeductee
    Public OthSecCal As frmOtherSectionCalculation2013
    Public OthSecCal26 As frmOtherSectionCalculation2026
    ''' <summary>
    ''' When a caller has assigned this field, choosing a row under a form code other than 24QE or
    ''' 24QP sets this form's fdFromSearchDeductee instead of the shared calculation-form flag.
    ''' </summary>
    Public OthSecCalFD As frmFDICalculation
    Private Sub GenerateSelectionQuery1_Load(sender As System.Object, e As System.EventArgs) Handles GenerateSelectionQuery1.Load
        Try
            ChangeBackGroundImage(Me)

            ' Each row gives a display name, the column expression used in the generated condition
            ' and a type code for the selection-query control.
            Dim T As New DataTable("Table1")
            T.Columns.Add("ShowName")
            T.Columns.Add("ActualField")
            T.Columns.Add("dType")
            Dim row As DataRow
            Dim R1(2) As String
            row = T.NewRow
            R1(0) = "Deductee's Name"
            R1(1) = "d.FirstName"
            R1(2) = "S"
            row.ItemArray = R1
            T.Rows.Add(row)

            R1(0) = "PAN Number"
            R1(1) = "d.PAN"
            R1(2) = "S"
            ' A fresh NewRow is needed for each entry because one DataRow cannot be added to a
            ' table twice, while the R1 array can be reused because ItemArray copies its values
            ' into the row.
            row = T.NewRow
            row.ItemArray = R1
            T.Rows.Add(row)

            R1(0) = "Deductee's Code"
            R1(1) = "d.DeducteeCode"
            R1(2) = "N"
            row = T.NewRow
            row.ItemArray = R1
            T.Rows.Add(row)

            GenerateSelectionQuery1.InitControl(T, "FrmEditDeductee")

        Catch ex As Exception
            ' Load errors are shown and logged but not rethrown, so the form still opens with an
            ' unconfigured find panel.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub


    Private Sub FrmSearchDeductee_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub FrmEditDeductee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        Try
            Me.Width = 902
            Me.Height = 443
            refreshGrid()
            FirstTimeLoad = False
            GridPanelSize()
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Friend Sub refreshGrid()
        FillGridOnFind()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FillGridOnFind()
    End Sub
    Dim FirstTimeLoad As Boolean = True
    Friend Sub FillGridOnFind()

        Dim strQuery As String = GenerateSelectionQuery1.GenerateQuery
        ' A doubled wildcard is split by two quote characters, so "like '%%'" becomes "like
        ' '%''%'".
        If strQuery.IndexOf("%%") > -1 Then
            strQuery = strQuery.Replace("%%", "%''%")
        End If


        ' The ShowAll value is read for the current organization and financial year, and only the
        ' string "1" adds the "Active" argument to the queries below.
        Dim strSPChar = ClsDLDataManager.GetScalarValue("select ShowAll from DeducteeActive where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' and ActiveYear=" & gCurrentFinyear & "")
        ' A non-empty find condition is passed as " and " plus the condition; an empty one passes
        ' an empty string. The 24QE code uses the salary query with no status argument.
        If gCurrentFormCode = "24QE" Then
            fillRaddataGridView(Dgv_Deductee, ClsDLDataManager.ReturnQueryStr("OrgDeducteeSalary", My.Settings.gCurrentOrgID, 2, IIf(Len(Trim(strQuery)) > 0, Trim(" and " & strQuery), ""), gCurrentFinyear, ""))
        Else
            ' Under 24QP both IIf branches give "0,1,2", so the type list is fixed whatever the
            ' code.
            If gCurrentFormCode = "24QP" Then
                If strSPChar = "1" Then
                    fillRaddataGridView(Dgv_Deductee, ClsDLDataManager.ReturnQueryStr("OrgDeducteeInnerJoin", My.Settings.gCurrentOrgID, IIf(gCurrentFormCode = "24Q", "0,1,2", "0,1,2"), IIf(Len(Trim(strQuery)) > 0, Trim(" and " & strQuery), ""), gCurrentFinyear, "Active"))
                Else
                    fillRaddataGridView(Dgv_Deductee, ClsDLDataManager.ReturnQueryStr("OrgDeducteeInnerJoin", My.Settings.gCurrentOrgID, IIf(gCurrentFormCode = "24Q", "0,1,2", "0,1,2"), IIf(Len(Trim(strQuery)) > 0, Trim(" and " & strQuery), ""), gCurrentFinyear))
                End If
            Else
                If gCurrentFormCode = "24QP" Then
                    fillRaddataGridView(Dgv_Deductee, ClsDLDataManager.ReturnQueryStr("OrgDeducteeInnerJoin", My.Settings.gCurrentOrgID, "0,1,2", IIf(Len(Trim(strQuery)) > 0, Trim(" and " & strQuery), ""), gCurrentFinyear))
                Else
                    ' For the remaining codes the type argument is 2 for 24Q and 1 otherwise.
                    If strSPChar = "1" Then
                        fillRaddataGridView(Dgv_Deductee, ClsDLDataManager.ReturnQueryStr("OrgDeducteeInnerJoin", My.Settings.gCurrentOrgID, IIf(gCurrentFormCode = "24Q", 2, 1), IIf(Len(Trim(strQuery)) > 0, Trim(" and " & strQuery), ""), gCurrentFinyear, "Active"))
                    Else
                        fillRaddataGridView(Dgv_Deductee, ClsDLDataManager.ReturnQueryStr("OrgDeducteeInnerJoin", My.Settings.gCurrentOrgID, IIf(gCurrentFormCode = "24Q", 2, 1), IIf(Len(Trim(strQuery)) > 0, Trim(" and " & strQuery), ""), gCurrentFinyear))
                    End If
                End If
            End If
        End If

        ' Each of the first four columns gets the grid width divided by the total column count,
        ' including the hidden fifth. For example, a width of 902 gives a grid of 901, and with
        ' five columns each width is 180.2, stored as 180. The grid must have at least five
        ' columns, or the indexing fails.
        Dgv_Deductee.Width = Me.Width - 1
        Dim n As Integer = Dgv_Deductee.ColumnCount
        Dgv_Deductee.Columns(0).Width = (Dgv_Deductee.Width) / n
        Dgv_Deductee.Columns(1).Width = (Dgv_Deductee.Width) / n
        Dgv_Deductee.Columns(2).Width = (Dgv_Deductee.Width) / n
        Dgv_Deductee.Columns(3).Width = (Dgv_Deductee.Width) / n
        Dgv_Deductee.Columns(4).IsVisible = False


    End Sub


    Private Sub Dgv_Deductee_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles Dgv_Deductee.CellDoubleClick
        ' Double-clicking the header row is ignored; any other row is confirmed exactly as the
        ' select button does.
        If TypeOf e.Row Is GridViewTableHeaderRowInfo Then Exit Sub
        ToolStripButton2_Click(ToolStripButton2, New System.EventArgs)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click
        ' Hiding the panel from the label reloads the grid with the current criteria. Showing it
        ' does not change the button text.
        If PanelFind.Visible Then
            refreshGrid()
            PanelFind.Visible = False
            ToolStripButton3.Text = "Find"
        Else
            PanelFind.Visible = True
        End If

    End Sub
    Private Sub PanelFind_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelFind.VisibleChanged
        GridPanelSize()
    End Sub
    ''' <summary>
    ''' For example, with a command bar 30 high and a visible panel 100 high, the grid top is 140
    ''' and its height is 443 - 140 - 19 = 284.
    ''' </summary>
    Private Sub GridPanelSize()
        Me.PanelFind.Top = RadCommandBar1.Height
        If PanelFind.Visible Then
            Me.Dgv_Deductee.Top = RadCommandBar1.Height + PanelFind.Height + 10
            Me.Dgv_Deductee.Height = Me.Height - Dgv_Deductee.Top - 19
        Else
            Me.Dgv_Deductee.Top = RadCommandBar1.Height + 10
            Me.Dgv_Deductee.Height = Me.Height - Dgv_Deductee.Top - 19
        End If
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Try

            ' The guards stop when nothing is selected, when there is no current row or when the
            ' header row is current.
            If Me.Dgv_Deductee.SelectedRows.Count = 0 Then
                Exit Sub
            End If
            If IsNothing(Me.Dgv_Deductee.MasterView.CurrentRow) Then Exit Sub
            If TypeOf Me.Dgv_Deductee.MasterView.CurrentRow Is GridViewTableHeaderRowInfo Then
                Exit Sub
            End If
            If Me.Dgv_Deductee.MasterView.CurrentRow.Index <> -1 Then
                ' The ID is saved to user settings so it persists beyond this dialog for whatever
                ' reads G_DeducteeID.
                My.Settings.G_DeducteeID = Convert.ToString(Me.Dgv_Deductee.MasterView.CurrentRow.Cells("DeducteeID").Value).Trim()
                My.Settings.Save()


                ' Years from 2026 use the 2026 form, years from 2013 to 2025 use the 2013 form,
                ' and earlier years use frmOtherSectionCalculation. The 24QE code clears the flag,
                ' while 24QP and other codes set it.
                If gCurrentFinyear >= 2013 Then
                    If gCurrentFormCode = "24QE" Then
                        If gCurrentFinyear >= 2026 Then
                            frmOtherSectionCalculation2026.FromSearchDeductee = False
                        Else
                            frmOtherSectionCalculation2013.FromSearchDeductee = False
                        End If
                    Else
                        If gCurrentFormCode = "24QP" Then
                            If gCurrentFinyear >= 2026 Then
                                frmOtherSectionCalculation2026.FromSearchDeductee = True
                            Else
                                frmOtherSectionCalculation2013.FromSearchDeductee = True
                            End If
                        Else
                            If Not IsNothing(OthSecCalFD) Then
                                OthSecCalFD.fdFromSearchDeductee = True
                            Else
                                If gCurrentFinyear >= 2026 Then
                                    frmOtherSectionCalculation2026.FromSearchDeductee = True
                                Else
                                    frmOtherSectionCalculation2013.FromSearchDeductee = True
                                End If
                            End If
                        End If
                    End If
                Else
                    frmOtherSectionCalculation.FromSearchDeductee = True
                End If

                ' Setting DialogResult closes a dialog shown modally and returns OK to the caller.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            ' On failure only the message is logged, and the pre-2013 form's flag is cleared
            ' whatever the year. DialogResult is not set.
            Clslogger.LogInfo(ex.Message)


            frmOtherSectionCalculation.FromSearchDeductee = False

        End Try
    End Sub
    ''' <summary>
    ''' This toggles the find panel and keeps the button caption matched to the state. The
    ''' VisibleChanged handler then moves the grid.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If PanelFind.Visible Then
            PanelFind.Visible = False
            ToolStripButton3.Text = "Find"
        Else
            PanelFind.Visible = True
            ToolStripButton3.Text = "Close"
        End If

    End Sub

    Public Sub New()
        InitializeComponent()
        ' Reading Me.Handle creates the window handle early. Adding WS_EX_COMPOSITED makes Windows
        ' paint the form and its children double-buffered, which reduces flicker while the grid is
        ' resized.
        Dim Flag As Int32 = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        Flag = Flag Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, Flag)
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    ''' <summary>
    ''' Cancelling this event stops the command bar's customize menu from opening.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    Private Sub Dgv_Deductee_ContextMenuOpening(sender As System.Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles Dgv_Deductee.ContextMenuOpening
        ' Only the context menu of row-header cells is suppressed; data cells keep theirs.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub


End Class
