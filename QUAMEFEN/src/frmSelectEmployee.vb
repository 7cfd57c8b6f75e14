' Lets the user pick employees or pensioners of one organisation from a grid, then passes the
' picked IDs, joined by semicolons, to frmAuthorisedReportInfo. The caller sets D_OrgCode,
' formtype, EmployeeOrPensioner, findText and Rep1612All before the form loads. Load calls Bind,
' which picks a clsReport reader from those settings and fills the grid. The print button then
' builds the ID list from checked rows. When Rep1612All is 2, Load skips the picking and sends
' every row. Because of Option Compare Text, every string comparison here ignores case.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Public Class frmSelectEmployee
    ''' <summary>
    ''' Holds IDs from grid column 1, joined by ";", for example "E1;E3".
    ''' </summary>
    Public DeducteeId As System.Text.StringBuilder
    Public D_OrgCode As String
    Public AssessYear As String
    Public formtype As String
    Dim dr As OleDb.OleDbDataReader
    ''' <summary>
    ''' The value 2 makes Load pass all listed rows without user selection.
    ''' </summary>
    Public Rep1612All As Integer
    Private status As Boolean = False
    Dim rp As New clsReport
    ''' <summary>
    ''' Filter used only by the reader calls that take three arguments in Bind.
    ''' </summary>
    Public findText As String = ""
    Public EmployeeOrPensioner As String = ""

    Private Sub tlsbutPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsbutPrint.Click
        If lstview.RowCount > 0 Then
            Dim j As Integer = 0
            DeducteeId = New System.Text.StringBuilder
            For j = 0 To lstview.RowCount - 1
                ' Column 0 is the checkbox. If rows E1, E2 and E3 exist and E1 and E3 are checked,
                ' the result is "E1;E3".
                If lstview.ChildRows(j).Cells(0).Value = True Then

                    If DeducteeId.Length > 0 Then
                        DeducteeId.Append(";").Append(lstview.ChildRows(j).Cells(1).Value.ToString)
                    Else
                        DeducteeId.Append(lstview.ChildRows(j).Cells(1).Value.ToString)
                    End If
                End If

            Next
            ' An empty result means no row was checked, so the form stays open. If the grid has no
            ' rows at all, the click does nothing.
            If DeducteeId.ToString = "" Then
                ShowMessage("Please select employee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Else

                Me.Close()

                ' Stores the organisation in settings and hands it to the report form before that
                ' form opens modally.
                My.Settings.gCurrentOrgID = D_OrgCode
                frmAuthorisedReportInfo.D_OrgCode = D_OrgCode
                frmAuthorisedReportInfo.empid = DeducteeId.ToString
                frmAuthorisedReportInfo.ShowDialog(Me)
                Me.Dispose()

            End If
        End If

    End Sub
    Private Sub tlsButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsButClose.Click
        Me.Dispose()
        Me.Close()

    End Sub
    Private Sub tlsButSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsButSelectAll.Click
        Dim rows As Integer = 0
        ' The button caption doubles as the toggle state, so the two captions set here must match
        ' these tests.
        If UCase(tlsButSelectAll.Text) = UCase("Select All") Then
            For rows = 0 To lstview.RowCount - 1
                lstview.ChildRows(rows).Cells(0).Value = True
            Next
            tlsButSelectAll.Text = "Deselect All"
        ElseIf UCase(tlsButSelectAll.Text) = UCase("Deselect All") Then
            For rows = 0 To lstview.RowCount - 1
                lstview.ChildRows(rows).Cells(0).Value = False
            Next
            tlsButSelectAll.Text = "Select All"
        End If
    End Sub
    Private Sub frmSelectEmployee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Try
            Me.Width = 532
            Me.Height = 510
            ' status is true only while Bind runs.
            status = True
            Call Bind()
            status = False

            Dim i As Integer = 0
            ' Auto-selection needs more than one row. With a single row, the form stays up for
            ' normal checking.
            If Rep1612All = 2 Then
                If lstview.RowCount > 1 Then
                    frmAnnualQuarterReturns.Auth12BACheck = 2
                    Me.Visible = False
                    DeducteeId = New System.Text.StringBuilder
                    While i < lstview.RowCount
                        If DeducteeId.Length > 0 Then
                            DeducteeId.Append(";").Append(lstview.ChildRows(i).Cells(1).Value.ToString)
                        Else
                            DeducteeId.Append(lstview.ChildRows(i).Cells(1).Value.ToString)
                        End If
                        i += 1
                    End While
                    Me.Close()

                    frmAuthorisedReportInfo.D_OrgCode = D_OrgCode
                    My.Settings.gCurrentOrgID = D_OrgCode

                    frmAuthorisedReportInfo.empid = DeducteeId.ToString
                    frmAuthorisedReportInfo.ShowDialog(Me)
                    Me.Dispose()
                End If
            End If
        Catch ex As Exception
            ' Any exception from Bind or the report dialog resets status and is shown to the user
            ' instead of being thrown.
            status = False
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
    Public Sub PrintAll()

    End Sub

    Private Sub Bind()

        ' Clearing first stops repeated binds from adding duplicate rows.
        lstview.Rows.Clear()
        Dim _Row As Integer = 0
        ' "MTR" and "SumaryTaxDedEmp" reach the same employee call as "12BA" and "16/16AA". Any
        ' unmatched formtype uses the two-argument lists, which ignore findText.
        If EmployeeOrPensioner = "Pensioners" Then
            If formtype = "12BA" Or formtype = "16/16AA" Then
                dr = rp.getPensionersList_dr(D_OrgCode, gCurrentFinyear, findText)
            ElseIf formtype = "16ExemptDeduction" Then
                dr = rp.getPensionersListExemptDeduction_dr(D_OrgCode, gCurrentFinyear, findText)
            Else
                dr = rp.getPensionersList(D_OrgCode, gCurrentFinyear)
            End If

        Else
            If formtype = "12BA" Or formtype = "16/16AA" Then
                dr = rp.getEmployeeList_dr(D_OrgCode, gCurrentFinyear, findText)
            ElseIf formtype = "MTR" Or formtype = "SumaryTaxDedEmp" Then
                dr = rp.getEmployeeList_dr(D_OrgCode, gCurrentFinyear, findText)
            ElseIf formtype = "16ExemptDeduction" Then
                dr = rp.getEmployeeListExemptDeduction_dr(D_OrgCode, gCurrentFinyear, findText)
            Else
                dr = rp.getEmployeeList(D_OrgCode, gCurrentFinyear)
            End If
        End If

        ' Each reader record becomes one unchecked row. The first four fields are stored as text
        ' in columns 1 to 4, and column 1 is the ID that gets joined later.
        While dr.Read
            With lstview
                .RowCount += 1
                _Row = lstview.RowCount - 1
                lstview.ChildRows(_Row).Cells(0).Value = False
                lstview.ChildRows(_Row).Cells(1).Value = dr(0).ToString
                lstview.ChildRows(_Row).Cells(2).Value = dr(1).ToString
                lstview.ChildRows(_Row).Cells(3).Value = dr(2).ToString
                lstview.ChildRows(_Row).Cells(4).Value = dr(3).ToString
            End With

        End While
        ' Closes the reader so its connection is not held after binding.
        dr.Close()
        lstview.Refresh()
    End Sub

    Public Sub New()


        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED to the window style, so Windows paints the form and its children
        ' double-buffered, which reduces flicker.
        Dim styleEx As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        styleEx = styleEx Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, styleEx)
        ' Add any initialization after the InitializeComponent() call.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    ''' <summary>
    ''' Cancels every opening of the command bar's customize menu, so that menu never appears.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' If you don't want the dropdown to open cancel the operation.
        e.Cancel = True

    End Sub


    Private Sub lstview_CellBeginEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles lstview.CellBeginEdit
        ' Only the checkbox column can be edited. The ID and detail columns stay read-only.
        If e.ColumnIndex <> 0 Then
            e.Cancel = True
        End If

    End Sub

    Private Sub lstview_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles lstview.ContextMenuOpening
        ' Blocks the context menu only on row header cells. Other grid cells keep it.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If

    End Sub
End Class
