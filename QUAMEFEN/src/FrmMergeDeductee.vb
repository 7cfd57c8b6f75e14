' Lets the user pick one master entry from the shared deductee table and move every other listed
' deductee's transactions into it for the current organisation and year. On load, the shared table
' is bound to the upper grid and its last column is replaced by a checkbox column. CellClick
' records the clicked row, and ValueChanged uses that index to keep one tick and copy that row
' into the lower grid. The Go button takes the master ID from the lower grid, calls the data
' manager once per other row, refreshes the active deductee form and closes.
Option Compare Text
Option Explicit On
Imports System
Imports DataAccessLayer
Imports System.Data
Public Class FrmMergeDeductee
    Dim IsFormLoaded As Boolean = False
    Dim rowIndex As Integer = 0
    ''' <summary>
    ''' Shared, so the caller must fill it before the form loads; Fillgrid binds this table directly
    ''' and the merge loop works on a copy of it.
    ''' </summary>
    Public Shared tblDedutee As DataTable
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'Double buffering
        Dim flag As Int32 = NativeWinAPI.GetWindowLong(Me.Handle, _
                         NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED makes Windows paint the form and its child controls double-buffered,
        ' which cuts flicker when the grids redraw.
        flag = Flag Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, flag)

    End Sub
    Private Sub FrmMergeDeductee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        Fillgrid()
        ' Set only after the grid is bound, so ValueChanged events raised during binding are
        ' ignored.
        IsFormLoaded = True
        ' The lower grid only shows the chosen master and is not meant for editing.
        DgActMaster.Enabled = False
    End Sub
    Private Sub Fillgrid()
        Dim Sqlstr As String = String.Empty
        Sqlstr = System.String.Empty
        DgActDeductee.Columns.Clear()
        DgActDeductee.DataSource = Nothing
        DgActDeductee.DataSource = tblDedutee

        Dim checkBoxColumn As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        checkBoxColumn.AllowFiltering = False
        ' The handlers address this checkbox column as cell index 5, so the bound table is
        ' expected to have six columns.
        DgActDeductee.Columns(DgActDeductee.ColumnCount - 1) = checkBoxColumn
        DgActDeductee.Columns(0).IsVisible = False 'DeducteeID
        DgActDeductee.Columns(1).IsVisible = False 'PAN
        DgActDeductee.Columns(2).Width = 40 'Sr.No.

        ' Stops one short of the end so the checkbox column stays editable while every data column
        ' is read-only.
        For k As Integer = 0 To DgActDeductee.Columns.Count - 2
            DgActDeductee.Columns(k).AllowFiltering = False
            DgActDeductee.Columns(k).ReadOnly = True
        Next

    End Sub

    Private Sub DgActDeductee_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgActDeductee.ContextMenuOpening
        ' Only the row header's context menu is suppressed; cell menus still open.
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DgActDeductee_ValueChanged(sender As Object, e As EventArgs) Handles DgActDeductee.ValueChanged

        If IsFormLoaded And rowIndex <> -1 Then
            ' Cleared for the rest of the handler so the value changes made below do not run this
            ' handler again.
            IsFormLoaded = False
            btnGo.Enabled = False
            Dim val As Boolean = sender.value
            DgActMaster.DataSource = Nothing
            ' Every box is reset and only the clicked row is restored; ticking row 3 while row 1
            ' is ticked leaves only row 3 ticked.
            For i As Integer = 0 To DgActDeductee.Rows.Count - 1
                DgActDeductee.Rows(i).Cells(5).ReadOnly = False
                DgActDeductee.Rows(i).Cells(5).Value = False
            Next
            DgActDeductee.Rows(rowIndex).Cells(5).Value = val

            Dim dt As DataTable = New DataTable()
            ' Copy then Clear keeps the table's columns with no rows, ready to take the imported
            ' row.
            dt = (CType(DgActDeductee.DataSource, DataTable)).Copy
            dt.Clear()
            For i As Integer = 0 To DgActDeductee.Rows.Count - 1
                If DgActDeductee.Rows(i).Cells(5).Value = True Then
                    dt.ImportRow(CType(DgActDeductee.DataSource, DataTable).Rows(rowIndex))
                End If
            Next
            DgActMaster.DataSource = dt
            DgActMaster.Columns(0).IsVisible = False 'DeducteeID
            DgActMaster.Columns(1).IsVisible = False 'PAN
            DgActMaster.Columns(2).Width = 40 'Sr.No.
            ' Hides the checkbox column in the lower grid.
            DgActMaster.Columns(5).IsVisible = False
            btnGo.Enabled = True
            IsFormLoaded = True
        End If
    End Sub

    Private Sub DgActDeductee_CellClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgActDeductee.CellClick
        If IsFormLoaded Then
            Me.rowIndex = e.Row.Index
        End If
    End Sub

    Private Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click
        ' An empty lower grid means no master has been ticked.
        If DgActMaster.Rows.Count = 0 Then
            ShowMessage("Please select a Deductee.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else
            If ShowMessage("This is recomended to take Backup of your Database. Please take backup before this process." & Environment.NewLine & "Do you want to merge transactions of these deductees?", MessageBoxButtons.YesNo, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                If ShowMessage("Do you still want to merge transactions of these deductees?" & Environment.NewLine & "This process will merge all transasctions for the selected year into master deductee.", MessageBoxButtons.YesNo, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                    ' The lower grid holds the master as its first row.
                    Dim mDeducteeID = DgActMaster.Rows(0).Cells("deducteeid").Value.ToString
                    ' Works on the whole upper table, so every listed deductee other than the
                    ' master is merged, ticked or not.
                    Dim dtNonMaster As DataTable = TryCast(DgActDeductee.DataSource, DataTable).Copy
                    For Each row As DataRow In dtNonMaster.Rows
                        ' Skips the master so it is never merged into itself.
                        If row.Item("deducteeid").ToString <> mDeducteeID Then
                            ClsDLDataManager.MergeDeductees(My.Settings.gCurrentOrgID, gCurrentFinyear, row.Item("deducteeid").ToString, mDeducteeID)
                        End If

                    Next
                    ShowMessage("All transactions merged to Master Deductee.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' Refreshes the active deductee list through its toolbar handler before this
                    ' form closes.
                    FrmActiveDeductee.CommandBarButton2_Click(sender, e)
                    Me.Close()
                End If
            End If
        End If


    End Sub
End Class
