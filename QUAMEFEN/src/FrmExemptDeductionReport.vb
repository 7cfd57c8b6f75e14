' Lists employees who have salary records for the current organisation and financial year, showing
' salary, exempt allowance, chargeable income, Chapter VI-A deduction and taxable income, and
' starts report printing for selected or all employees. Load captures the organisation code, calls
' fillgrid to query and bind the grid, and then sets the shared gCurrentFormCode. The print menu
' items set the shared globals and pass the organisation code, form code and assessment year to
' frmSelectEmployee or frmAuthorisedReportInfo through those forms' fields. Double-clicking a row
' opens frmAuthorisedReportInfo for that row's employee. Option Compare Text makes the form-code
' string comparisons case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Public Class FrmExemptDeductionReport
    ''' <summary>
    ''' fillgrid queries and rebinds only while this is False, and it starts False.
    ''' </summary>
    Dim FirstTimeLoad As Boolean = False
    Dim rp As New clsReport
    Public reportedit As String = ""
    Private SalId() As String
    Public menuitemvalue As String = ""
    ''' <summary>
    ''' Organisation code captured at load and refreshed by the print routines. A row double-click
    ''' writes it back into My.Settings.gCurrentOrgID.
    ''' </summary>
    Dim D_OrgCode As String
    ''' <summary>
    ''' Set to 1 by ShowDataGridView for the 12BA, 16/16AA, 16A, 27D and 16ExemptDeduction form
    ''' codes.
    ''' </summary>
    Public Auth12BACheck As Integer = 0

    Private Sub FrmExemptDeductionReport_FormClosed(ByVal sender As System.Object, _
  ByVal e As System.Windows.Forms.FormClosedEventArgs) _
  Handles Me.FormClosed
        ' When this report closes, the main window caption is set back to the product name
        ' followed by the current organisation name.
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName

    End Sub
    Private Sub FrmExemptDeductionReport_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F9 Then

        End If

    End Sub
    Private Sub FrmExemptDeductionReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' Captured before fillgrid runs, so D_OrgCode matches the organisation whose rows the grid
        ' shows.
        D_OrgCode = My.Settings.gCurrentOrgID.ToString
        DgvEmp.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
        fillgrid()
        gCurrentFormCode = "16ExemptDeduction"
        If UserAuthLevel = 2 Then

        End If
        ' The focus call is wrapped so that a failure here cannot abort the rest of Load.
        Try
            Me.RadCommandBar1.Focus()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub
    Private Sub ForSelectedEmployeesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForSelectedEmployeesToolStripMenuItem.Click
        gCurrentFormCode = "16ExemptDeduction"
        SSelectAll = "For Selected Employees"
        PrintSelectedEmployees()
    End Sub
    Private Sub ForAllEmployeesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForAllEmployeesToolStripMenuItem.Click
        gCurrentFormCode = "16ExemptDeduction"
        SSelectAll = "For All Employees"
        PrintAllEmployees()
    End Sub
    ''' <summary>
    ''' Hooked in New, this cancels the command bar's customize menu every time it would open.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub
    Private Sub DgvEmp_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvEmp.CellDoubleClick
        ' Double-clicking the header row is ignored because that row has no employee cells.
        If TypeOf (e.Row) Is GridViewTableHeaderRowInfo Then
            Return
        End If

        ' Users at authorisation level 2 cannot open the report dialog from a row.
        If UserAuthLevel <> 2 Then
            gCurrentFormCode = "16ExemptDeduction"
            ' Restoring the setting from D_OrgCode means the dialog works with the organisation
            ' this grid was loaded for.
            My.Settings.gCurrentOrgID = D_OrgCode
            frmAuthorisedReportInfo.D_OrgCode = D_OrgCode
            If gCurrentFinyear > 2017 Then
                ' Cell 11 is Empid in the query's column order: FirstName is 0, PAN 1, Designation
                ' 2, DateofJoining 3, RetirementDate 4, the six salary figures 5 to 10, and Empid
                ' 11. The column is hidden, but its value is still available here.
                frmAuthorisedReportInfo.empid = DgvEmp.ChildRows(e.RowIndex).Cells(11).Value.ToString()
            Else
                frmAuthorisedReportInfo.empid = DgvEmp.ChildRows(e.RowIndex).Cells(11).Value.ToString()
            End If
            frmAuthorisedReportInfo.ShowDialog(Me)
        End If
    End Sub

    Private Sub DgvEmp_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvEmp.ContextMenuOpening
        ' The context menu is suppressed only when the user right-clicks a row header cell.
        If TypeOf (e.ContextMenuProvider) Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Public Sub New()
        InitializeComponent()
        ' Adding WS_EX_COMPOSITED to the window's extended style makes Windows paint the form and
        ' its children double-buffered, which reduces flicker when the grid redraws.
        Dim i As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        i = i Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, i)
        ' CustomizeContextMenu is cast to RadItemsPopupControl so that its DropDownOpening event
        ' can be handled.
        AddHandler CType(Me.RadCommandBar1.CustomizeContextMenu, Telerik.WinControls.UI.RadItemsPopupControl).DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    Friend Sub fillgrid()
        If Not FirstTimeLoad Then
            ' The old binding is cleared before the new table is attached.
            DgvEmp.DataSource = Nothing
            Dim dt11 As New DataTable()
            Dim dt13 As New DataTable()
            If gCurrentFinyear > 2017 Then
                ' The inner join keeps only employees with a salary row in the current
                ' organisation and year where at least one of fld1a, fld1b or fld1c is positive.
                ' Quotes in the organisation id are doubled, so A'B becomes A''B.
                ' GetDeActiveUserQuery appends a further condition built from the same
                ' organisation and year.
                dt11 = ClsDLDataManager.getTable("SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, " _
    & "EmployeesalaryDetails.fld1a as [Total Amount of Salary], EmployeesalaryDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeesalaryDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeesalaryDetails.fld8 as [Gross Total Income], EmployeesalaryDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeesalaryDetails.fld11 as [Total Taxable Income] ," _
    & "EmployeesalaryDetails.Empid, EmployeesalaryDetails.Salaryid" _
    & " FROM DeducteeMaster INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid where EmployeesalaryDetails.orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " and (fld1a > 0 OR fld1b > 0 OR fld1c > 0)" & DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID.ToString(), Convert.ToInt16(gCurrentFinyear)), True, False)
            Else
                dt11 = ClsDLDataManager.getTable("SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, " _
    & "EmployeesalaryDetails.fld1a as [Total Amount of Salary], EmployeesalaryDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeesalaryDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeesalaryDetails.fld8 as [Gross Total Income], EmployeesalaryDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeesalaryDetails.fld11 as [Total Taxable Income] ," _
    & "EmployeesalaryDetails.Empid, EmployeesalaryDetails.Salaryid" _
    & " FROM DeducteeMaster INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid where EmployeesalaryDetails.orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " and (fld1a > 0 OR fld1b > 0 OR fld1c > 0)" & DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID.ToString(), Convert.ToInt16(gCurrentFinyear)), True, False)
            End If

            DgvEmp.DataSource = dt11
        End If

        ' Columns are touched only when binding produced columns. Columns(4) is RetirementDate in
        ' the query order.
        If DgvEmp.ColumnCount > 0 Then
            Me.DgvEmp.Columns(4).IsVisible = False
            DgvEmp.Columns("Empid").IsVisible = False
            DgvEmp.Columns("Salaryid").IsVisible = False
        End If

        ' Both date columns are cast to GridViewDateTimeColumn and shown in the culture's short
        ' date format "d".
        CType(CType(Me.DgvEmp.Columns("DateofJoining"), GridViewDateTimeColumn), GridViewDateTimeColumn).FormatString = "{0:d}"
        CType(CType(Me.DgvEmp.Columns("DateofJoining"), GridViewDateTimeColumn), GridViewDateTimeColumn).CustomFormat = "d"

        CType(CType(Me.DgvEmp.Columns("RetirementDate"), GridViewDateTimeColumn), GridViewDateTimeColumn).FormatString = "{0:d}"
        CType(CType(Me.DgvEmp.Columns("RetirementDate"), GridViewDateTimeColumn), GridViewDateTimeColumn).CustomFormat = "d"
        ' Widths are fitted again after formatting, so they reflect the displayed values.
        DgvEmp.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
    End Sub

    ''' <summary>
    ''' Refuses to print an empty grid. For 16A and 27D it goes straight to ShowDataGridView.
    ''' Otherwise it opens frmSelectEmployee with Rep1612All = 0 and AssessYear = finyear + 1, so
    ''' finyear 2018 gives 2019.
    ''' </summary>
    Sub PrintSelectedEmployees()
        If DgvEmp.Rows.Count <= 0 Then
            ModCommon.getMessageBox("No Item to Print")
            Return
        End If
        menuitemvalue = "Selected"
        ' The menu handler sets gCurrentFormCode to "16ExemptDeduction" first, so calls from this
        ' form take the Else branch.
        If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
            If DgvEmp.Rows.Count > 0 Then
                menuitemvalue = "Single"
                D_OrgCode = My.Settings.gCurrentOrgID.ToString
                ShowDataGridView()
            End If
        Else
            If gCurrentFormCode = "16ExemptDeduction" Then
                D_OrgCode = My.Settings.gCurrentOrgID.ToString
            End If
            frmSelectEmployee.D_OrgCode = My.Settings.gCurrentOrgID.ToString
            frmSelectEmployee.formtype = gCurrentFormCode
            frmSelectEmployee.AssessYear = gCurrentFinyear + 1
            frmSelectEmployee.Rep1612All = 0
            frmSelectEmployee.ShowDialog(Me)
            frmSelectEmployee.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' For the listed report codes, this sets Auth12BACheck, passes the organisation id through
    ''' frmAuthorisedReportInfo.empid and trims the stored setting. The 24-series codes skip that
    ''' step. For 24C no dialog opens. Errors show a message and are logged.
    ''' </summary>
    Sub ShowDataGridView()
        If DgvEmp.Rows.Count > 0 Then
            If gCurrentFormCode = "24Q" Or gCurrentFormCode = "24C" Or gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
            ElseIf gCurrentFormCode = "12BA" Or gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Or gCurrentFormCode = "16ExemptDeduction" Then
                Auth12BACheck = 1
                frmAuthorisedReportInfo.empid = My.Settings.gCurrentOrgID.ToString()
                My.Settings.gCurrentOrgID = Trim(My.Settings.gCurrentOrgID.ToString)
            End If
            Try
                If gCurrentFormCode = "24C" Then
                Else
                    frmAuthorisedReportInfo.FormType = gCurrentFormCode
                    frmAuthorisedReportInfo.ShowDialog(Me)
                End If
            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like PrintSelectedEmployees, but D_OrgCode is refreshed before the empty check and
    ''' frmSelectEmployee gets Rep1612All = 2 instead of 0. Exceptions show a message but are not
    ''' logged here.
    ''' </summary>
    Sub PrintAllEmployees()
        Try
            D_OrgCode = My.Settings.gCurrentOrgID.ToString
            If DgvEmp.Rows.Count <= 0 Then
                ModCommon.getMessageBox("No Item to Print")
                Return
            End If
            menuitemvalue = "All"
            If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                menuitemvalue = "All"
                D_OrgCode = My.Settings.gCurrentOrgID.ToString
                frmAuthorisedReportInfo.ShowDialog(Me)
            Else
                frmSelectEmployee.D_OrgCode = D_OrgCode
                frmSelectEmployee.formtype = gCurrentFormCode
                frmSelectEmployee.AssessYear = gCurrentFinyear + 1
                frmSelectEmployee.Rep1612All = 2
                frmSelectEmployee.ShowDialog(Me)
                frmSelectEmployee.BringToFront()
            End If
        Catch ex As Exception

            getErrorMsg()
        End Try
    End Sub
    Private Sub btnMergePdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMergePdf.Click
        ' Declared As Object, so the calls below are late-bound. The dialog is disposed explicitly
        ' after it closes.
        Dim rFrmMergePdf As Object = New FrmPdfMergeDialog
        rFrmMergePdf.ShowDialog(Me)
        rFrmMergePdf.BringToFront()
        rFrmMergePdf.Dispose()
    End Sub
End Class
