' Lists tax challans for the chosen organization, financial year and month, optionally narrowed by
' a filter built in GenerateSelectionQuery1. The shared ChallanEdit flag picks the mode: in edit
' mode the current row opens FrmTaxDepositTrial, otherwise the delete button is shown. The fields
' Orgid, finyear, mon and SecondaryQuery are set by the toolbar combos and the filter button, and
' each change reloads the grid through LoadDetails. Double-click and the right-click menu act only
' by clicking whichever toolbar button is visible. Option Compare Text makes string comparisons
' here case-insensitive.
Option Compare Text
Imports Telerik.WinControls.UI
Imports System.Drawing.Color
Imports DataAccessLayer
Imports GenricClass
Public Class FrmDeleteChallan
    ''' <summary>
    ''' An empty Orgid makes LoadDetails return without querying, so the grid stays unchanged until
    ''' an organization is known.
    ''' </summary>
    Dim Orgid As String = ""
    Dim finyear As Integer
    ''' <summary>
    ''' One-based month taken from the month combo's SelectedIndex plus one, so index 0 gives 1.
    ''' </summary>
    Dim mon As Integer
    ''' <summary>
    ''' Extra filter joined onto the query with " and "; blank means no extra filter.
    ''' </summary>
    Dim SecondaryQuery As String = ""
    Dim sec As New Section
    ''' <summary>
    ''' Stays True while the form loads, so selection changes raised during binding do not overwrite
    ''' the saved organization setting.
    ''' </summary>
    Dim FirstTimeLoad As Boolean = True
    ''' <summary>
    ''' Builds the filter field list: display name, the column expression with the OM or HED alias
    ''' used by the query, and a type code. The itm array is reused, but setting ItemArray copies
    ''' its values into the row, so later edits to itm leave earlier rows unchanged.
    ''' </summary>
    Private Sub InitGenerateQuery()
        Dim tab As DataTable = New DataTable("Table1")
        tab.Columns.Add("ShowName")
        tab.Columns.Add("ActualField")
        tab.Columns.Add("dType")
        Dim itm() As String = New String(2) {}
        Dim row As DataRow = tab.NewRow()
        itm(0) = "Organization Name"
        itm(1) = "OM.OrgName"
        itm(2) = "S"
        row.ItemArray = itm
        tab.Rows.Add(row)
        itm(0) = "Section Code"
        itm(1) = "HED.SectionCode"
        itm(2) = "S"
        row = tab.NewRow()
        row.ItemArray = itm
        tab.Rows.Add(row)

        itm(0) = "Challan No"
        itm(1) = "HED.ChallanNo"
        itm(2) = "S"
        row = tab.NewRow()
        row.ItemArray = itm
        tab.Rows.Add(row)

        itm(0) = "Bank BSR Code"
        itm(1) = "HED.BSRCode"
        itm(2) = "S"
        row = tab.NewRow()
        row.ItemArray = itm
        tab.Rows.Add(row)

        itm(0) = "Challan Amount"
        itm(1) = "HED.TotalAmount"
        itm(2) = "S"
        row = tab.NewRow()
        row.ItemArray = itm
        tab.Rows.Add(row)

        GenerateSelectionQuery1.InitControl(tab, "FrmDeleteChallan")

    End Sub
    Private Sub FrmDeleteChallan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Resets the shared mode flag, so a later opening shows delete mode unless the caller sets
        ' ChallanEdit again.
        ChallanEdit = False
    End Sub
    Private Sub FrmDeleteChallan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character code 27 is Escape.
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub DeleteChallan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        SetDgvColors(DGVChallanDetail)
        ' Only one of the two buttons is visible; the double-click and context-menu handlers
        ' depend on this to choose the action.
        If ChallanEdit Then
            TstrEditChallan.Visible = True
            ToolStripButtonDelete.Visible = False
        Else
            TstrEditChallan.Visible = False
            ToolStripButtonDelete.Visible = True
        End If
        Me.Width = 1036
        Me.Height = 634
        InitGenerateQuery()
        ' The fixed size set above is replaced here by a size fitted to the main tab window, less
        ' the menu strip and a margin.
        Me.Width = FrmTabMaster.DisplayRectangle.Width - 5
        Dim widthtaken As Integer = IIf(FrmTabMaster.MenuStrip.Visible = True, FrmTabMaster.MenuStrip.Height, 0)
        Me.Height = FrmTabMaster.DisplayRectangle.Height - FrmTabMaster.MenuStrip.Height - 30
        ' Organization must load first so Orgid is set before the year and month selections raise
        ' handlers that call LoadDetails.
        LoadOrganization()
        TstrFinyear.SelectedIndex = My.Settings.GFiancialYear
        TstrMonth.SelectedIndex = 0
        setGridHeight()
        ' From here on, organization changes are saved to settings.
        FirstTimeLoad = False
    End Sub
    Private Sub ToolStripButtonClose_Click(ByVal sender As System.Object,
                                           ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub LoadDetails()
        If Orgid = "" Then
            Exit Sub
        End If
        Dim qstr As String = ""
        ' The filter is appended to the month argument as text: mon 4 with SecondaryQuery "X"
        ' passes "4 and X"; a blank or whitespace filter passes just "4".
        qstr = ClsDLDataManager.ReturnQueryStr("EntryHeadWithOrg", Orgid, finyear, mon & IIf(Trim(SecondaryQuery).Length = 0, "", " and " & SecondaryQuery), "", "", False, "")
        DGVChallanDetail.DataSource = ClsDLDataManager.getTable(qstr, True, False)
        ' Challanid, Orgid and SectionCode cells are still read from the current row by the edit
        ' handler even though some are hidden here.
        DGVChallanDetail.Columns("Challanid").Visible = False
        DGVChallanDetail.Columns("Orgid").Visible = False
        DGVChallanDetail.Columns("ChallanMonth").Visible = False
    End Sub
    Private Sub LoadOrganization()
        Dim tabl As DataTable = Nothing
        tabl = ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("OrgNameID", "0", "", "", "", "", False, ""), True, False)
        TstrOrgList.ComboBox.DataSource = tabl
        TstrOrgList.ComboBox.DisplayMember = "Orgname"
        TstrOrgList.ComboBox.ValueMember = "OrgID"
        ' Restores the last saved organization; if that id is not in the list, the first entry is
        ' selected instead.
        If Len(My.Settings.gCurrentOrgID) > 0 Then
            TstrOrgList.ComboBox.SelectedValue = My.Settings.gCurrentOrgID
            If TstrOrgList.ComboBox.SelectedIndex < 0 Then
                TstrOrgList.ComboBox.SelectedIndex = 0
            End If
        Else
            TstrOrgList.ComboBox.SelectedValue = 0
        End If
        Orgid = Convert.ToString(TstrOrgList.ComboBox.SelectedValue)
    End Sub

    Private Sub TstrOrgList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TstrOrgList.SelectedIndexChanged

        ' During Load, binding changes are not saved.
        If FirstTimeLoad = False Then
            My.Settings.gCurrentOrgID = TstrOrgList.ComboBox.SelectedValue
            My.Settings.Save()
        End If
        ' While binding is still in progress SelectedValue can be the bound row object rather than
        ' an id, so the saved id is used instead.
        If Convert.ToString(TstrOrgList.ComboBox.SelectedValue) <> "System.Data.DataRowView" Then
            Orgid = Convert.ToString(TstrOrgList.ComboBox.SelectedValue)
        Else
            Orgid = Convert.ToString(My.Settings.gCurrentOrgID)
        End If
        LoadDetails()
    End Sub

    Private Sub TstrFinyear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TstrFinyear.SelectedIndexChanged
        ' Takes the first four characters of the year text as a number, e.g. "2023-24" gives 2023;
        ' Val gives 0 if they are not digits.
        finyear = Val(TstrFinyear.Text.Substring(0, 4))
        If Orgid <> "" Then
            LoadDetails()
        End If
        ' The index, not the year, is saved, and Load restores it the same way.
        My.Settings.GFiancialYear = TstrFinyear.ComboBox.SelectedIndex
        My.Settings.Save()
        ' Copies the shared gCurrentFinyear into the data manager.
        ClsDLDataManager.gCurrentFinyear = gCurrentFinyear
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Each click replaces the whole filter; an empty result removes any previous filter on
        ' reload.
        SecondaryQuery = GenerateSelectionQuery1.GenerateQuery
        LoadDetails()
    End Sub

    Private Sub TstrMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TstrMonth.SelectedIndexChanged
        mon = TstrMonth.SelectedIndex + 1
        If Orgid <> "" Then
            LoadDetails()
        End If
    End Sub

    Private Sub TstrBtnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TstrBtnFind.Click

        ' Toggles the find panel; its VisibleChanged handler then resizes the grid.
        If PnlFind.Visible = False Then
            PnlFind.Visible = True
        Else
            PnlFind.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Places the grid under the toolbar, or under the toolbar and the find panel when that panel
    ''' is visible, and fills the remaining height with a 10-pixel margin.
    ''' </summary>
    Public Sub setGridHeight()
        If PnlFind.Visible = False Then
            DGVChallanDetail.Top = ToolStrip1.Height
            DGVChallanDetail.Height = Me.Height - DGVChallanDetail.Top - 10

        Else
            DGVChallanDetail.Top = ToolStrip1.Height + PnlFind.Height + 10
            DGVChallanDetail.Height = Me.Height - DGVChallanDetail.Top - 10


        End If

        DGVChallanDetail.Width = Me.Width - 10
    End Sub

    Private Sub Panel1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PnlFind.VisibleChanged
        setGridHeight()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        PnlFind.Visible = False
    End Sub

    Private Sub TstrOrgList_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TstrOrgList.Leave
        validate_combo(TstrOrgList.ComboBox, "Orgname")
    End Sub

 
    Private Sub DGVChallanDetail_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVChallanDetail.CellDoubleClick
        Try
            ' A negative row index is the header row, which has no challan to act on.
            If e.RowIndex < 0 Then
                Exit Sub
            End If
            If Not IsNothing(DGVChallanDetail.CurrentRow) Then

                ' Delegates to whichever button the mode made visible, so double-click does the
                ' same as clicking that button.
                If ToolStripButtonDelete.Visible = True Then
                    ToolStripButtonDelete.PerformClick()
                ElseIf TstrEditChallan.Visible = True Then
                    TstrEditChallan.PerformClick()

                End If


            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub DGVChallanDetail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGVChallanDetail.KeyPress
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The outer Finally reloads the grid on every exit, including the early Exit Sub and errors,
    ''' so edits made in the dialog show at once.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TstrEditChallan.Click
        Try
            Try
                If DGVChallanDetail.CurrentRow Is Nothing Then
                    Exit Sub
                End If
                If DGVChallanDetail.CurrentRow.Index <> -1 Then
                    ' These shared values describe the selected challan and are set before the
                    ' modal dialog opens.
                    gCurrentChallan = Convert.ToString(DGVChallanDetail.CurrentRow.Cells("Challanid").Value)
                    My.Settings.gCurrentOrgID = Convert.ToString(DGVChallanDetail.CurrentRow.Cells("Orgid").Value)
                    gCurrentFinyear = (TstrFinyear.Text).Substring(0, 4)
                    gCurrentFormCode = sec.getFormCodeFromvalue(Convert.ToString(DGVChallanDetail.CurrentRow.Cells("SectionCode").Value))
                    ChallanSection = Convert.ToString(DGVChallanDetail.CurrentRow.Cells("SectionCode").Value)

                    FrmTaxDepositTrial.ShowInTaskbar = False
                    FrmTaxDepositTrial.ShowDialog(Me)
                    FrmTaxDepositTrial.BringToFront()
                End If
            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        Finally
            LoadDetails()
        End Try
    End Sub




    ''' <summary>
    ''' One context menu is reused; its items are rebuilt on every right-click.
    ''' </summary>
    Dim ctr As New ContextMenuStrip
    Dim dgv As String = ""
    Dim hit As DataGridView.HitTestInfo
    Dim A_Ind As Integer

    Private Sub DGVChallanDetail_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGVChallanDetail.MouseClick
        hit = DGVChallanDetail.HitTest(e.X, e.Y)
        ' RowIndex is -1 when the click falls outside any data row.
        A_Ind = hit.RowIndex
        Glpath = My.Application.Info.DirectoryPath

        If e.Button = Windows.Forms.MouseButtons.Right Then
            With ctr
                .Items.Clear()
                If ChallanEdit = True Then
                    .Items.Add("Edit Challan")
                Else
                    .Items.Add("Delete Challan")

                End If
            End With
            ' Clicking empty grid space still shows the menu, but its only item is disabled when
            ' the grid has no rows.
            If A_Ind = -1 Then
                With ctr
                    EmpBoolCheck = True
                    If DGVChallanDetail.RowCount < 1 Then
                        .Items.Item(0).Enabled = False
                    End If
                    .Show(DGVChallanDetail, New Point(e.X, e.Y))
                End With
            Else
                ' Selecting the clicked row makes it CurrentRow, which the button handlers read.
                DGVChallanDetail.CurrentCell = DGVChallanDetail.Rows.Item(A_Ind).Cells(0)
                DGVChallanDetail.Rows.Item(A_Ind).Selected = True
                With ctr
                    EmpBoolCheck = False
                    .Items.Item(0).Enabled = True
                    .Show(DGVChallanDetail, New Point(e.X, e.Y))
                End With
            End If
            ' Removing before adding keeps exactly one ctr_click handler attached however many
            ' times the menu is shown.
            RemoveHandler ctr.MouseClick, AddressOf ctr_click
            AddHandler ctr.MouseClick, AddressOf ctr_click
        End If
    End Sub
    Dim EmpBoolCheck As Boolean = True

    Private Sub ctr_click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Finds the item under the click point; clicks that hit no item are ignored.
        Dim itm As ToolStripItem = ctr.GetItemAt(e.X, e.Y)
        If IsNothing(itm) Then
            Exit Sub
        End If
        Dim str As String = itm.Text
        ctr.Close()
        ' Matches the item text set in the mouse-click handler, which decides whether edit or
        ' delete runs.
        Select Case str
            Case "Edit Challan"
                TstrEditChallan.PerformClick()

            Case "Delete Challan"

                Try
                    ToolStripButtonDelete.PerformClick()
                Catch ex As Exception
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try

        End Select


    End Sub

End Class
