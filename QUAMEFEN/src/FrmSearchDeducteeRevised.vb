' Lets the user search the current organisation's deductees and pick one, returning the choice
' through saved settings and the dialog result. The embedded query control is loaded with the
' searchable fields, and its condition drives FillGridOnFind. FillGridOnFind runs on form load,
' the Find button and hiding the find panel. Picking a row stores the deductee ID, then sets a
' flag on the calculation form chosen by financial year. GridPanelSize places the grid below the
' command bar, and below the find panel when that panel is shown.
Option Compare Text

Imports System.ComponentModel
Imports Telerik.WinControls.UI
Imports DataAccessLayer

Partial Public Class FrmSearchDeducteeRevised
    Public OthSecCalRevised As frmOtherSectionCalculation2013Revised
    Public OthSecCalRevised26 As frmOtherSectionCalculation2026Revised
    Dim FirstTimeLoad As Boolean = True
    ''' <summary>
    ''' Builds the field list for the query control: each row holds a display caption, the aliased
    ''' column the condition will use and a type code ("S" or "N"). The form name is passed in as
    ''' well.
    ''' </summary>
    Private Sub GenerateSelectionQuery1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateSelectionQuery1.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Try
            Dim dT As New DataTable("Table1")

            dT.Columns.Add("ShowName")
            dT.Columns.Add("ActualField")
            dT.Columns.Add("dType")
            Dim str(2) As String
            ' A fresh DataRow comes from NewRow for each entry, so reusing the same string array
            ' does not make the rows share values.
            Dim dR As DataRow = dT.NewRow
            str(0) = "Deductee's Name"
            str(1) = "d.FirstName"
            str(2) = "S"
            dR.ItemArray = str
            dT.Rows.Add(dR)
            str(0) = "PAN Number"
            str(1) = "d.PAN"
            str(2) = "S"
            dR = dT.NewRow
            dR.ItemArray = str
            dT.Rows.Add(dR)
            str(0) = "Deductee's Code"
            str(1) = "d.DeducteeCode"
            str(2) = "N"
            dR = dT.NewRow
            dR.ItemArray = str
            dT.Rows.Add(dR)
         
            GenerateSelectionQuery1.InitControl(dT, "FrmEditDeductee")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub FrmSearchDeducteeRevised_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub FrmEditDeductee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Try
            Me.Width = 902
            Me.Height = 443

            ' The grid is filled before GridPanelSize runs, so the layout is applied to the loaded
            ' grid.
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

    Friend Sub FillGridOnFind()
        ' The control returns only the condition body, without a leading "and". It may be blank
        ' when no criteria are set.
        Dim strQuery As String = GenerateSelectionQuery1.GenerateQuery() ' this function in user control gives condition
        ' This rewrites the global form code itself, so 24QP stays 24Q after this call, not only
        ' for this query.
        If gCurrentFormcode = "24QP" Then gCurrentFormcode = "24Q"
        If strQuery.IndexOf("%%") > -1 Then
            ' Every "%%" in the condition becomes "%''%", with a pair of single quotes between the
            ' two wildcards.
            strQuery = strQuery.Replace("%%", "%''%")
        End If
        ' For 24QE the salary query gets the financial year. Other codes use the inner-join query
        ' with no year, passing 2 for 24Q and 1 for anything else. In both cases the condition is
        ' prefixed with " and " only when it is not blank.
        If gCurrentFormcode = "24QE" Then
            fillRaddataGridView(Dgv_Deductee, ClsDLDataManager.ReturnQueryStr("OrgDeducteeSalary", My.Settings.gCurrentOrgID, 2, IIf(Len(Trim(strQuery)) > 0, Trim(" and " & strQuery), ""), gCurrentFinyear, "", True, GlobalRevisedFunction.RevisedQtr), "", False, "")
        Else
            fillRaddataGridView(Dgv_Deductee, ClsDLDataManager.ReturnQueryStr("OrgDeducteeInnerJoin", My.Settings.gCurrentOrgID, IIf(gCurrentFormcode = "24Q", 2, 1), IIf(Len(Trim(strQuery)) > 0, Trim(" and " & strQuery), ""), "", "", True, GlobalRevisedFunction.RevisedQtr), "", False, "")
        End If
        
        Dgv_Deductee.Width = (Me.Width) - 1

        Dim totalcolInGrid As Integer = Dgv_Deductee.ColumnCount
        ' The grid width is split evenly across all columns and given to the first four. For
        ' example, 901 pixels over 5 columns is 180.2, which becomes 180 when stored as an Integer
        ' width.
        Dgv_Deductee.Columns(0).Width = Dgv_Deductee.Width / totalcolInGrid
        Dgv_Deductee.Columns(1).Width = Dgv_Deductee.Width / totalcolInGrid
        Dgv_Deductee.Columns(2).Width = Dgv_Deductee.Width / totalcolInGrid
        Dgv_Deductee.Columns(3).Width = Dgv_Deductee.Width / totalcolInGrid
        Dgv_Deductee.Columns(4).IsVisible = False
    End Sub
    Private Sub Dgv_Deductee_CellDoubleClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles Dgv_Deductee.CellDoubleClick
        If TypeOf (e.Row) Is GridViewTableHeaderRowInfo Then
            Exit Sub
        End If
        ' A double-click on a data row works like the select button; header rows are ignored.
        ToolStripButton2_Click(ToolStripButton2, New EventArgs)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click
        ' Hiding the panel here first re-runs the search. Showing it does not change the button
        ' text.
        If PanelFind.Visible = True Then
            refreshGrid()
            PanelFind.Visible = False
            ToolStripButton3.Text = "Find"
        Else
            PanelFind.Visible = True

        End If

    End Sub

    Private Sub PanelFind_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelFind.VisibleChanged
        GridPanelSize()
    End Sub

    Private Sub GridPanelSize()
        PanelFind.Top = RadCommandBar1.Height
        If PanelFind.Visible = True Then
            ' The 10-pixel gap and the 19-pixel bottom margin hold in both states. For example,
            ' with a 443-high form, a 30-high bar and a 50-high panel, the grid top is 90 and its
            ' height is 334.
            Dgv_Deductee.Top = RadCommandBar1.Height + PanelFind.Height + 10
            Dgv_Deductee.Height = Me.Height - Dgv_Deductee.Top - 19
        Else
            Dgv_Deductee.Top = RadCommandBar1.Height + 10
            Dgv_Deductee.Height = Me.Height - Dgv_Deductee.Top - 19
        End If
    End Sub


    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Try
            If Dgv_Deductee.SelectedRows.Count = 0 Then Exit Sub
            If IsNothing(Dgv_Deductee.MasterView.CurrentRow) Then Exit Sub
            If TypeOf (Dgv_Deductee.MasterView.CurrentRow) Is Telerik.WinControls.UI.GridViewTableHeaderRowInfo Then Exit Sub

            If Not Dgv_Deductee.MasterView.CurrentRow.Index = -1 Then
                ' The selected ID goes into user settings and is saved at once, so it can be read
                ' after this dialog closes.
                My.Settings.G_DeducteeID = Convert.ToString(Dgv_Deductee.MasterView.CurrentRow.Cells("DeducteeID").Value).Trim()
                My.Settings.Save()

                ' The year picks which calculation form gets the flag: 2026 or later, 2013 to
                ' 2025, or earlier. For example, 2020 matches the 2013 case. The OK result closes
                ' a modal dialog.
                Select Case gCurrentFinyear
                    Case Is >= 2026
                        frmOtherSectionCalculation2026Revised.FromSearchDeducteeRevised = True
                    Case Is >= 2013
                        frmOtherSectionCalculation2013Revised.FromSearchDeducteeRevised = True
                    Case Else
                        frmOtherSectionCalculationRevised.FromSearchDeducteeRevised = True
                End Select
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message)
            ' If selection fails, the same year-chosen flag is cleared, so the calculation form
            ' does not act as though a deductee was picked.
            Select Case gCurrentFinyear
                Case Is >= 2026
                    frmOtherSectionCalculation2026Revised.FromSearchDeducteeRevised = False
                Case Is >= 2013
                    frmOtherSectionCalculation2013Revised.FromSearchDeducteeRevised = False
                Case Else
                    frmOtherSectionCalculationRevised.FromSearchDeducteeRevised = False
            End Select

        End Try
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If PanelFind.Visible = True Then
            PanelFind.Visible = False
            ToolStripButton3.Text = "Find"
        Else
            PanelFind.Visible = True
            ToolStripButton3.Text = "Close"
        End If
    End Sub
    
   
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Reading Me.Handle creates the window so the composited extended style can be OR-ed in.
        ' Existing style bits are kept.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
        ' Add any initialization after the InitializeComponent() call.
        AddHandler CType(RadCommandBar1.CustomizeContextMenu, Telerik.WinControls.UI.RadItemsPopupControl).DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As CancelEventArgs)
        ' Cancelling the command bar's customize menu stops it from ever opening.
        e.Cancel = True
    End Sub
    Private Sub Dgv_Deductee_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles Dgv_Deductee.ContextMenuOpening
        ' Only the row-header context menu is suppressed; other grid context menus still open.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
End Class
