' Shows, for the organisation saved in settings and the current financial year, the revised salary
' rows joined to each deductee's name and PAN in a grid, with an optional filter by code, name or
' PAN. A double-click or New hands the selected row's ids, or blanks, to the salary form that
' SalaryForm picks for the year, and shows that form modally. iRowNo tracks the current grid row
' and gates Delete. Delete runs five statements through executeTransaction and then refills the
' grid. Closing this form turns a toggle on frmRevisedM off.
Imports DataAccessLayer

''' <summary>
''' C4 salary correction: lists the current organisation's revised salary records (Annexure II) of
''' the year and opens the year's salary detail form to add, edit or delete them. Written from its
''' callers (frmRevisedM step C4, the salary detail forms refreshing it through fillgrid) after
''' ShowPensioners, its pension counterpart.
''' </summary>
Public Class ShowDeductee

    ''' <summary>
    ''' A value of -1 means no row is current. fillgrid sets it to 0 or -1, CurrentRowChanged moves
    ''' it, and btnDelete refuses to act while it is -1.
    ''' </summary>
    Private iRowNo As Integer = -1

    Private Sub ShowDeductee_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close, whether from btnClose or the window's close box.
        frmRevisedM.RadToggleButton4.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
    End Sub

    Private Sub ShowDeductee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ChangeBackGroundImage(Panel1)
        Call ChangeBackGroundImage(Panel2)
        ' The order of these items fixes the indexes that fillgrid and
        ' TlsSearchType_SelectedIndexChanged test: 0 All, 1 Employee Code, 2 Name, 3 PAN.
        TlsSearchType.Items.Clear()
        For Each s As String In {"All", "Employee Code", "Name", "PAN"}
            TlsSearchType.Items.Add(s)
        Next
        TlsSearchType.SelectedIndex = 0
        SalaryForm().bAddNewRevised = False
    End Sub

    Private Sub ShowDeductee_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The grid is filled on Shown rather than Load, so the form is already visible when an
        ' empty result queues its message.
        Call fillgrid()
        CancelFlagRevised = "N"
        frmRevisedM.RadPageViewPage1.Enabled = True
    End Sub

    ''' <summary>The salary detail form of the current financial year.</summary>
    Private Function SalaryForm() As Object
        ' Cases are checked from the top and the first match wins. For example, 2025 returns the
        ' 2024 form, 2019 the 2018 form and 2012 the base form.
        Select Case gCurrentFinyear
            Case Is >= 2026 : Return FrmSalaryDetails2026Revised
            Case Is >= 2024 : Return FrmSalaryDetails2024Revised
            Case Is >= 2018 : Return FrmSalaryDetails2018Revised
            Case Is >= 2013 : Return FrmSalaryDetails2013Revised
            Case Else : Return FrmSalaryDetailsRevised
        End Select
    End Function

    ''' <summary>Refills the grid from the search type and text; called on show, search and after saves and deletes.</summary>
    Friend Sub fillgrid()
        DgvEmpSalary.DataSource = Nothing
        ' Only Orgid and FinYear always filter. Text typed while All is selected adds no
        ' condition.
        Dim sql As String = "SELECT S.RecordFlag as [Record Flag], D.FirstName as [Name], D.PAN, S.fld1a as [Total Salary], S.fld11 as [Total Taxable Income], S.fld12 as [Total Tax], S.fld15 as [Net Tax Payable], S.fld16 as [Tax Deducted], S.fld17 as [Payable/Refund], S.Empid, S.Salaryid FROM DeducteeMaster D INNER JOIN EmployeeSalaryDetailsRevised S ON D.DeducteeID = S.Empid WHERE S.Orgid = @Orgid AND S.FinYear = @FinYear"
        Dim search As String = txtsearch.Text
        If Len(search) > 0 Then
            Select Case TlsSearchType.SelectedIndex
                ' The code is matched as a number through Val, so "0042" finds 42 and "abc" looks
                ' for 0.
                Case 1 : sql &= " AND D.DeducteeCode = @Code"
                ' The search text is wrapped in % on both sides, so "ram" matches any name or PAN
                ' that contains it.
                Case 2 : sql &= " AND D.FirstName LIKE @Text"
                Case 3 : sql &= " AND D.PAN LIKE @Text"
            End Select
        End If
        sql &= " ORDER BY D.FirstName"
        Try
            Dim dt As New DataTable
            ' The Provider part is cut out up to its first semicolon because SqlConnection rejects
            ' that keyword. For example, "Provider=SQLOLEDB;Data Source=x" becomes "Data
            ' Source=x".
            Dim cs As String = System.Text.RegularExpressions.Regex.Replace(ClsDLDataManager.sqlConnstr, "Provider.*?;", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Using cn As New Global.SqlConnection(cs), cmd As New Global.SqlCommand(sql, cn)
                cmd.Parameters.AddWithValue("@Orgid", My.Settings.gCurrentOrgID.ToString)
                cmd.Parameters.AddWithValue("@FinYear", gCurrentFinyear)
                cmd.Parameters.AddWithValue("@Code", Val(search))
                cmd.Parameters.AddWithValue("@Text", "%" & search & "%")
                cn.Open()
                Using rd = cmd.ExecuteReader()
                    dt.Load(rd)
                End Using
            End Using
            If dt.Rows.Count > 0 Then
                ' A non-empty result makes the first row current.
                DataGridFormat(DgvEmpSalary, dt, False)
                iRowNo = 0
            Else
                iRowNo = -1
                ' BeginInvoke defers the message until this call returns. An empty result or any
                ' exception leaves the grid empty, since its DataSource was cleared first.
                Me.BeginInvoke(New MethodInvoker(AddressOf CloseIt))
            End If
        Catch ex As Exception
            Me.BeginInvoke(New MethodInvoker(AddressOf CloseIt))
        End Try
    End Sub

    Private Sub CloseIt()
        ShowMessage("No record Found...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        Call fillgrid()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        TlsSearchType.SelectedIndex = 0
        txtsearch.Text = ""
        Call fillgrid()
    End Sub

    Private Sub TlsSearchType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsSearchType.SelectedIndexChanged
        ' Going back to All hides the search controls and clears the text, so the next fillgrid
        ' runs unfiltered.
        Dim searching As Boolean = TlsSearchType.SelectedIndex > 0
        If Not searching Then txtsearch.Text = ""
        txtsearch.Visible = searching
        btnClear.Visible = searching
        btnGo.Visible = searching
    End Sub

    ''' <summary>Opens the year's salary form on the selected record, or blank for a new one.</summary>
    Private Sub SelectDeductee(ByVal addNew As Boolean)
        Try
            gCurrentFormCode = "24Q"
            Dim frm As Object = SalaryForm()
            ' txtName and Button1 are Friend, which a late-bound call does not reach: found by name.
            Dim txtName As Control = CType(frm, Form).Controls.Find("txtName", True)(0)
            Dim Button1 As Control = CType(frm, Form).Controls.Find("Button1", True)(0)
            ' With no current row, even a double-click falls through to the blank, new-record
            ' branch.
            If Not addNew AndAlso DgvEmpSalary.CurrentRow IsNot Nothing Then
                ' Cells are read by the column aliases of fillgrid's SELECT, so changing an alias
                ' there breaks these lookups.
                My.Settings.G_DeducteeID = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Empid").Value)
                frm.SalaryidRevised = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Salaryid").Value)
                txtName.Text = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Name").Value)
                frm.SalaryRecordFlag = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Record Flag").Value)
                frm.bAddNewRevised = False
                txtName.Enabled = False
                Button1.Text = "Update"
            Else
                ' Only the new-record branch saves settings at this point.
                My.Settings.G_DeducteeID = ""
                My.Settings.Save()
                frm.SalaryidRevised = ""
                txtName.Text = ""
                txtName.Visible = True
                txtName.Enabled = True
                frm.bAddNewRevised = True
                Button1.Text = "Save"
            End If
            ' The call is modal with this form as owner, so nothing after it runs until the salary
            ' form closes.
            frm.ShowDialog(Me)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' EndEdit commits any pending cell edit before the salary form is opened.
        DgvEmpSalary.EndEdit()
        Call SelectDeductee(True)
    End Sub

    Private Sub DgvEmpSalary_CellDoubleClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvEmpSalary.CellDoubleClick
        ' Double-clicks on the header row are ignored, so they never open a record.
        If TypeOf e.Row Is Telerik.WinControls.UI.GridViewTableHeaderRowInfo Then Return
        Call SelectDeductee(False)
    End Sub

    Private Sub DgvEmpSalary_CurrentRowChanged(sender As Object, e As Telerik.WinControls.UI.CurrentRowChangedEventArgs) Handles DgvEmpSalary.CurrentRowChanged
        If e.CurrentRow IsNot Nothing Then iRowNo = e.CurrentRow.Index
    End Sub

    ''' <summary>
    ''' Removes the employee's revised salary rows; the original salary and Chapter VI-A rows are
    ''' flagged 'D' (deleted in the correction), all in one transaction.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' A current row alone is not enough. iRowNo must also have been set by a fill or a row
        ' change.
        If DgvEmpSalary.CurrentRow Is Nothing OrElse iRowNo = -1 Then
            ShowMessage("Select the record !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        If ShowMessage("Do you want to delete the salary detail this employee ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.No Then Exit Sub
        ' Single quotes are doubled because the id is joined into the SQL text. An empty id stops
        ' before any statement is built.
        Dim sid As String = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Salaryid").Value).Replace("'", "''")
        If sid.Length = 0 Then Exit Sub
        Dim cmd As New ArrayList()
        cmd.Add("Delete from EmployeeSalaryDetailsRevised where salaryid='" & sid & "'")
        cmd.Add("Delete from EmployeeChapVIADetailsRevised where salaryid='" & sid & "'")
        cmd.Add("Delete from EmployeeAllowancesRevised where salaryid='" & sid & "'")
        cmd.Add("Update EmployeesalaryDetails set RecordFlag='D' where salaryid='" & sid & "'")
        cmd.Add("Update EmployeeChapVIADetails set RecordFlag='D' where salaryid='" & sid & "'")
        ' The grid is refilled only when executeTransaction reports success. On failure nothing is
        ' shown here.
        If ClsDLDataManager.executeTransaction(cmd) Then
            ShowMessage("Record Delete Successfully ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Call fillgrid()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub BtnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHelp.Click
        Try
            ' The page opens with whatever program the system links to .htm files. Any failure is
            ' passed to getErrorMsg.
            Process.Start(Application.StartupPath & "\TDSManual\C4.htm")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
