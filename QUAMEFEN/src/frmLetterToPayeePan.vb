' The form lists the current organisation's employees for the current financial year in a
' read-only grid. It builds a comma-separated list of single-quoted employee codes, passes it to
' frmAuthorisedReportInfo with FormType "LetterToPayeePan", and opens that form as a modal dialog.
' Double-clicking a row sends one code, and "print for all" joins column 0 of every grid row.
' "Print for selected" opens Panel1 with a checkbox list filled from a separate query and joins
' the checked codes. Escape first hides Panel1 if it is shown, and otherwise closes the form.
Option Compare Text
Imports System.Data.OleDb
Imports Telerik.WinControls.UI

Public Class frmLetterToPayeePan


    ''' <summary>
    ''' rp runs both employee queries: a table bound to the grid and a reader that fills the
    ''' checkbox list in Panel1.
    ''' </summary>
    Dim rp As New DataAccessLayer.clsReport

    Dim flg As Boolean
    Dim ScreenWidth As Integer
    ''' <summary>
    ''' The quoted code list is rebuilt from empty on each print action. For example, codes E1 and
    ''' E2 become 'E1','E2'.
    ''' </summary>
    Dim PayeePanEmpcode As String
    Private FirstTimeLoad As Boolean = True

#Region "Form Size"
    ''' <summary>
    ''' The form is sized to the parent tab window less fixed margins and placed at the top-left
    ''' corner.
    ''' </summary>
    Public Sub FormSize()
        Me.Height = FrmTabMaster.Height - 85
        Me.Width = FrmTabMaster.Width - 12
        Me.Location = New Point(0, 0)
    End Sub
#End Region

    Private Sub frmLetterToPayeePan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Panel1.Visible = True Then
            ' Character code 27 is Escape. While the selection panel is open, Escape only hides
            ' the panel.
            If Asc(e.KeyChar) = 27 Then
                Panel1.Visible = False
            End If
        Else
            If Asc(e.KeyChar) = 27 Then
                Me.Close()
                Me.Dispose()
            End If
        End If
    End Sub

    Private Sub frmLetterToPayeePan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Try
            Panel1.Visible = False
            flg = False

            Dim OrganisationName As String = ""
            FormSize()

            flg = True
            DataGridView1.Width = frmTabParent.pnlMain.Width
            With DataGridView1
                .Left = 1
                .Top = 28
                .Height = 591
                ' ScreenWidth is stored in a field because func reads it in its three-column
                ' branch to size columns.
                ScreenWidth = Screen.PrimaryScreen.Bounds.Width
                If .Columns.Count = 3 Then
                    .Columns(1).Width = ScreenWidth / 3
                    .Columns(2).Width = ScreenWidth - (ScreenWidth / 3)
                    .Height = Screen.PrimaryScreen.Bounds.Height - 137
                ElseIf .Columns.Count = 4 Then
                    .Columns(1).Width = ScreenWidth / 3 - 500
                    .Columns(2).Width = ScreenWidth / 3 + 200
                    .Columns(3).Width = ScreenWidth / 3 + 300
                    .Height = Screen.PrimaryScreen.Bounds.Height - 137
                End If
            End With
            FirstTimeLoad = False
            ' func clears the grid's columns and regenerates them from the data, so func alone
            ' decides the column layout that is shown.
            Me.func()
            Me.RadCommandBar1.Focus()
            Me.ToolStripDropDownButton1.Select()
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Sub func()
        With Me.DataGridView1
            .Columns.Clear()
            .AutoGenerateColumns = True
            .MultiSelect = False
            .SelectionMode = GridViewSelectionMode.FullRowSelect
            .ReadOnly = True
            ' The table is filtered by the current organisation id and financial year.
            ' AutoGenerateColumns creates one grid column per table column.
            .DataSource = rp.getEmployeeList_table(My.Settings.gCurrentOrgID.ToString(), gCurrentFinyear)
            ' With a screen width of 1920, this branch gives widths of 150, 640 and 1280 for
            ' columns 0, 1 and 2. The other branch recomputes ScreenWidth and uses fixed offsets
            ' across columns 1 to 3.
            If .Columns.Count >= 3 Then
                .Columns(0).Width = 150
                .Columns(1).Width = ScreenWidth / 3
                .Columns(2).Width = ScreenWidth - (ScreenWidth / 3)
                ' Column 0 is hidden but still holds the employee code that the double-click and
                ' print-all handlers read.
                .Columns(0).IsVisible = False
            Else
                ScreenWidth = Screen.PrimaryScreen.Bounds.Width
                .Columns(1).Width = ScreenWidth / 3 - 500
                .Columns(2).Width = ScreenWidth / 3 + 200
                .Columns(3).Width = ScreenWidth / 3 + 300
                .Columns(0).IsVisible = False
            End If
        End With
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub DataGridView1_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DataGridView1.ContextMenuOpening
        ' Only the row-header cells lose their context menu. Data cells keep theirs.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        If DataGridView1.Rows.Count > 0 Then
            ' The selected row's code gets the same single-quoted form that the multi-employee
            ' handlers produce for each element.
            PayeePanEmpcode = "'" & DataGridView1.SelectedRows(0).Cells(0).Value.ToString & "'"
            frmAuthorisedReportInfo.FormType = "LetterToPayeePan"
            frmAuthorisedReportInfo.empid = PayeePanEmpcode
            frmAuthorisedReportInfo.BringToFront()
            ' ShowDialog blocks this form until the report information form is closed.
            frmAuthorisedReportInfo.ShowDialog(Me)

        End If
    End Sub
    Private Sub PrintForSelectedEmployeeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintForSelectedEmployeeToolStripMenuItem.Click
        ' When the grid is empty, a message is shown instead of opening the selection panel.
        If DataGridView1.Rows.Count <= 0 Then
            getMessageBox("No record Selected to Print")
        Else
            Panel1.Visible = True
            Call func1()
        End If
    End Sub

    ''' <summary>
    ''' func1 reloads the checkbox list from scratch. Each row becomes an item with blank text and
    ''' three subitems taken from reader columns 0 to 2, so subitem 1 holds the code that tstipPrint
    ''' reads.
    ''' </summary>
    Private Sub func1()
        lstview.Items.Clear()
        Dim sr As OleDbDataReader
        Dim i As Integer = 0
        sr = rp.getPANEmployeeList(My.Settings.gCurrentOrgID.ToString(), gCurrentFinyear)
        Try
            While sr.Read
                lstview.Items.Add("")
                lstview.Items(i).SubItems.Add(sr.Item(0).ToString)
                lstview.Items(i).SubItems.Add(sr.Item(1))
                lstview.Items(i).SubItems.Add(sr.Item(2))
                ' i tracks the index of the item just added, so the subitems attach to the
                ' matching row.
                i = i + 1
            End While
        Finally
            ' Closing the reader releases it whether or not every row loads.
            sr.Close()
        End Try
    End Sub

    Private Sub tstipClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstipClose.Click
        Panel1.Visible = False
    End Sub

    Private Sub tstipPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstipPrint.Click
        Dim i As Integer
        If lstview.Items.Count > 0 Then
            frmAuthorisedReportInfo.FormType = "LetterToPayeePan"
            PayeePanEmpcode = String.Empty
            ' Only checked items contribute to the list. Unchecked items are skipped.
            For i = 0 To lstview.Items.Count - 1
                If lstview.Items(i).Checked = True Then
                    ' Only the first checked code is added without a leading comma. Checking A and
                    ' C gives 'A','C'.
                    PayeePanEmpcode = PayeePanEmpcode & IIf(PayeePanEmpcode.Length > 0, ",'" & lstview.Items(i).SubItems(1).Text & "'", "'" & lstview.Items(i).SubItems(1).Text & "'")
                End If
            Next i

            ' If nothing is checked, the panel stays open and a message is shown, so the user can
            ' tick items and print again.
            If PayeePanEmpcode <> "" Then
                Me.Panel1.Visible = False
                frmAuthorisedReportInfo.empid = PayeePanEmpcode
                frmAuthorisedReportInfo.BringToFront()
                frmAuthorisedReportInfo.ShowDialog(Me)
            Else
                Me.Panel1.Visible = True
                ShowMessage("No Employee Selected", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If
    End Sub

    Private Sub PrintForAllEmployeeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintForAllEmployeeToolStripMenuItem.Click

        If DataGridView1.Rows.Count <= 0 Then
            ShowMessage("No record Selected to Print", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        If DataGridView1.Rows.Count > 0 Then
            PayeePanEmpcode = String.Empty
            For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
                ' Every grid row is included, using the same quoting and comma rule as the
                ' checked-list print.
                PayeePanEmpcode = PayeePanEmpcode + IIf(PayeePanEmpcode.Length > 0, ",'" & Me.DataGridView1.Rows(i).Cells(0).Value.ToString & "'", "'" & Me.DataGridView1.Rows(i).Cells(0).Value.ToString & "'")
            Next i
            frmAuthorisedReportInfo.FormType = "LetterToPayeePan"
            If PayeePanEmpcode <> "" Then
                frmAuthorisedReportInfo.empid = PayeePanEmpcode
                frmAuthorisedReportInfo.ShowDialog(Me)
                frmAuthorisedReportInfo.BringToFront()
            End If


        End If
    End Sub


    ''' <summary>
    ''' Escape is handled the same way here as in the form and grid handlers, so it behaves alike
    ''' whichever control has focus.
    ''' </summary>
    Private Sub lstview_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstview.KeyPress
        If Panel1.Visible = True Then
            If Asc(e.KeyChar) = 27 Then
                Panel1.Visible = False
            End If
        Else
            If Asc(e.KeyChar) = 27 Then
                Me.Close()
                Me.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The grid repeats the form's Escape handling for when it holds focus.
    ''' </summary>
    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView1.KeyPress
        If Panel1.Visible = True Then
            If Asc(e.KeyChar) = 27 Then
                Panel1.Visible = False
            End If
        Else
            If Asc(e.KeyChar) = 27 Then
                Me.Close()
                Me.Dispose()
            End If
        End If
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim flags As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' The WS_EX_COMPOSITED extended style makes Windows paint the form and its child controls
        ' double-buffered, which reduces flicker.
        flags = flags Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, flags)

        ' Both command bars route their customize-menu opening to one handler that cancels it.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
        AddHandler RadCommandBar2.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' Setting Cancel stops the customize menu from opening at all.
        e.Cancel = True
    End Sub
End Class
