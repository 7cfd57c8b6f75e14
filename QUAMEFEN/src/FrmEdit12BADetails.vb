' Lists the employees whose salary rows for the current organisation and financial year have fld1a
' above zero, next to their 12BA perquisite totals, and lets the user search, edit, delete or
' print that 12BA data. FillGrid12BA builds the list query from the search type and text, binds
' the result to DgvDetails and keeps a copy in Dt12BAReport. SetColumnWidth then sizes and hides
' columns by position, so the query's column order must stay in step with it. Edit and New pass
' the chosen employee to the modal Frm12ba through My.Settings.G_DeducteeID, while printing hands
' one or more employee IDs to frmAuthorisedReportInfo.
Option Compare Text

Imports System.Text
Imports Telerik.WinControls.UI
Imports System.ComponentModel


Public Class FrmEdit12BADetails

    ''' <summary>
    ''' When this is set to "new" from outside, a double-click on a row opens the editor. Otherwise,
    ''' including the default empty value, a double-click prints the current employee. Under Option
    ''' Compare Text the match ignores case.
    ''' </summary>
    Public Reportedit As String = ""
    ''' <summary>
    ''' Organisation ID captured by PrintSelectedEmployees and passed on to frmAuthorisedReportInfo
    ''' and into its Employee12BAOthers lookups.
    ''' </summary>
    Dim D_OrgCode As String
    ''' <summary>
    ''' Independent copy of the last table loaded by FillGrid12BA, replaced on every reload, so it
    ''' keeps the listed rows even after the grid's source changes.
    ''' </summary>
    Public Dt12BAReport As New DataTable

    Private Sub FrmEdit12BADetails_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Puts the main form's caption back to product and organisation name, undoing the caption
        ' that Edit12BADetails sets.
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub

    Private Sub FrmEdit12BADetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F9 Then
            TlsSearchType.Select()
            TlsSearchType.Focus()
        End If
    End Sub

    ''' <summary>
    ''' HideSearchtxt runs before FillGrid12BA so the search box starts empty and the first load
    ''' takes the unfiltered query branch.
    ''' </summary>
    Private Sub FrmEdit12BADetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)

        DgvDetails.MasterView.TableHeaderRow.MinHeight = 55
        DgvDetails.AutoSizeRows = True

        HideSearchtxt()
        FillGrid12BA()
        SetColumnWidth()
        ' For UserAuthLevel 2 the edit, delete, refresh and search tools are disabled, but New and
        ' the print menus stay enabled.
        If UserAuthLevel = 2 Then
            TlsEdit.Enabled = False
            TlsDelete.Enabled = False
            TlsRefresh.Enabled = False
            TlsSearchType.Enabled = False
        End If
        TlsEdit.Select()

    End Sub
    ''' <summary>
    ''' Widths are fractions of the grid width plus fixed offsets. For a 1200-pixel grid, column 0
    ''' gets 200+150=350, column 1 gets 200-50=150, column 2 gets 240-30=210, and columns 3 to 5 get
    ''' 240 each. CInt rounds fractions, so a 1000-pixel grid gives column 0 a width of 317.
    ''' </summary>
    Private Sub SetColumnWidth()
        Dim icnt As Integer = DgvDetails.ColumnCount
        If icnt > 0 Then
            DgvDetails.Columns(0).Width = CInt(Me.DgvDetails.Width / 6 + 150)
            DgvDetails.Columns(1).Width = CInt(Me.DgvDetails.Width / 6 - 50)
            DgvDetails.Columns(2).Width = CInt(Me.DgvDetails.Width / 5 - 30)
            DgvDetails.Columns(3).Width = CInt(Me.DgvDetails.Width / 5)
            DgvDetails.Columns(4).Width = CInt(Me.DgvDetails.Width / 5)
            DgvDetails.Columns(5).Width = CInt(Me.DgvDetails.Width / 5)
            DgvDetails.Columns(6).Width = CInt(Me.DgvDetails.Width / 5 - 15)
            DgvDetails.Columns(7).Width = CInt(Me.DgvDetails.Width / 5 - 15)
            ' Columns 6 and 7 are Empid and Salaryid in the query's select order. They stay hidden
            ' but remain in the rows for lookups by index.
            DgvDetails.Columns(6).IsVisible = False
            DgvDetails.Columns(7).IsVisible = False
            DgvDetails.Columns(1).TextAlignment = ContentAlignment.MiddleCenter
            DgvDetails.Columns(1).WrapText = True
            DgvDetails.Columns(2).TextAlignment = ContentAlignment.MiddleRight
            DgvDetails.Columns(2).WrapText = True
            DgvDetails.Columns(3).TextAlignment = ContentAlignment.MiddleRight
            DgvDetails.Columns(3).WrapText = True
            DgvDetails.Columns(4).TextAlignment = ContentAlignment.MiddleRight
            DgvDetails.Columns(4).WrapText = True
            DgvDetails.Columns(5).TextAlignment = ContentAlignment.MiddleRight
            DgvDetails.Columns(5).WrapText = True
            DgvDetails.ReadOnly = True
        End If
        DgvDetails.AutoSizeRows = True
    End Sub
    ''' <summary>
    ''' All three branches run the same join and differ only in the extra name or PAN filter. The
    ''' filtered 12BA subquery is LEFT JOINed, so employees with no snorder 180 row still appear,
    ''' with empty perquisite columns.
    ''' </summary>
    Friend Sub FillGrid12BA()
        Dim SSQL As String = String.Empty
        Dim CompTable As DataTable
        DgvDetails.DataSource = Nothing
        Dim dt As New DataTable
        CompTable = New DataTable

        ' HideSearchtxt clears the text whenever the search type is not 1 or 2, so non-empty text
        ' here goes with a name search (1) or a PAN search (2).
        If Len(TlsSearchtxt.Text) > 0 Then
            If TlsSearchType.SelectedIndex = 1 Then
                SSQL = "SELECT DeducteeMaster.FirstName as [Employee Name] , DeducteeMaster.PAN as [Employee PAN], "
                SSQL = SSQL & " B.ValueofPerq as [Total Value of perquisite] , "
                SSQL = SSQL & " B.AmtRecovered as [Total Amount, if any, recovered from the employee] , "
                SSQL = SSQL & " B.AmtChargeable as [Total Amount of perquisite chargeable to tax] , "
                SSQL = SSQL & " EmployeesalaryDetails.FLD16 as [Tax Deducted at Source for the whole year] , "
                SSQL = SSQL & " EmployeesalaryDetails.Empid, "
                SSQL = SSQL & " EmployeesalaryDetails.Salaryid FROM (DeducteeMaster  "
                SSQL = SSQL & " INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid) "
                SSQL = SSQL & " LEFT JOIN "
                SSQL = SSQL & " (Select * from Employee12BADetails where Employee12BADetails.orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                SSQL = SSQL & " and  Employee12BADetails.finyear = " & gCurrentFinyear & "  and Employee12BADetails.snorder=180) B"
                SSQL = SSQL & " ON (EmployeesalaryDetails.Orgid = B.OrgId) "
                SSQL = SSQL & " AND (EmployeesalaryDetails.FinYear = B.Finyear) AND (EmployeesalaryDetails.Empid = B.Empid) "
                SSQL = SSQL & " where EmployeesalaryDetails.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "

                SSQL = SSQL & " and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " and fld1a > 0  "
                ' The name search uses the text as typed, while the PAN branch below trims it
                ' first. Both wrap it in % for a contains match and append the clause from
                ' GetDeActiveUserQuery.
                SSQL = SSQL & " and DeducteeMaster.FirstName like '%" & ReplaceSpecialCharacter(TlsSearchtxt.Text) & "%' " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID.ToString, Convert.ToInt16(gCurrentFinyear))
            ElseIf TlsSearchType.SelectedIndex = 2 Then
                SSQL = "SELECT DeducteeMaster.FirstName as [Employee Name] , DeducteeMaster.PAN as [Employee PAN] , "
                SSQL = SSQL & " B.ValueofPerq as [Total Value of perquisite] , "
                SSQL = SSQL & " B.AmtRecovered as [Total Amount, if any, recovered from the employee] , "
                SSQL = SSQL & " B.AmtChargeable as [Total Amount of perquisite chargeable to tax] , "
                SSQL = SSQL & " EmployeesalaryDetails.FLD16 as [Tax Deducted at Source for the whole year] , "
                SSQL = SSQL & " EmployeesalaryDetails.Empid, "
                SSQL = SSQL & " EmployeesalaryDetails.Salaryid FROM (DeducteeMaster  "
                SSQL = SSQL & " INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid) "
                SSQL = SSQL & " LEFT JOIN "
                SSQL = SSQL & " (Select * from Employee12BADetails where Employee12BADetails.orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                SSQL = SSQL & " and  Employee12BADetails.finyear = " & gCurrentFinyear & "  and Employee12BADetails.snorder=180) B"
                SSQL = SSQL & " ON (EmployeesalaryDetails.Orgid = B.OrgId) "
                SSQL = SSQL & " AND (EmployeesalaryDetails.FinYear = B.Finyear) AND (EmployeesalaryDetails.Empid = B.Empid) "
                SSQL = SSQL & " where EmployeesalaryDetails.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "

                SSQL = SSQL & " and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " and fld1a > 0  "
                SSQL = SSQL & " and DeducteeMaster.PAN like '%" & ReplaceSpecialCharacter(TlsSearchtxt.Text.Trim()) & "%' " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID.ToString, Convert.ToInt16(gCurrentFinyear))
            End If
        Else
            SSQL = "SELECT DeducteeMaster.FirstName as [Employee Name], DeducteeMaster.PAN as [Employee PAN] , "
            SSQL = SSQL & " B.ValueofPerq as [Total Value of perquisite] , "
            SSQL = SSQL & " B.AmtRecovered as [Total Amount, if any, recovered from the employee] , "
            SSQL = SSQL & " B.AmtChargeable as [Total Amount of perquisite chargeable to tax] , "
            SSQL = SSQL & " EmployeesalaryDetails.FLD16 as [Tax Deducted at Source for the whole year] , "
            SSQL = SSQL & " EmployeesalaryDetails.Empid, "
            SSQL = SSQL & " EmployeesalaryDetails.Salaryid FROM (DeducteeMaster  "
            SSQL = SSQL & " INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid) "
            SSQL = SSQL & " LEFT JOIN "
            SSQL = SSQL & " (Select * from Employee12BADetails where Employee12BADetails.orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "

            SSQL = SSQL & " and  Employee12BADetails.finyear = " & gCurrentFinyear & "  and Employee12BADetails.snorder=180 ) B"
            SSQL = SSQL & " ON (EmployeesalaryDetails.Orgid = B.OrgId) "
            SSQL = SSQL & " AND (EmployeesalaryDetails.FinYear = B.Finyear) AND (EmployeesalaryDetails.Empid = B.Empid) "
            SSQL = SSQL & " where EmployeesalaryDetails.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "

            SSQL = SSQL & " and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " and fld1a > 0 " + DataAccessLayer.ModCommon.GetDeActiveUserQuery(My.Settings.gCurrentOrgID.ToString, Convert.ToInt16(gCurrentFinyear))
        End If
        dt = DataAccessLayer.ClsDLDataManager.getTable(SSQL, True, False)
        DgvDetails.DataSource = dt
        ' Hiding by name here and by index in SetColumnWidth reaches the same two columns only
        ' while Empid and Salaryid stay the last two selected.
        If (DgvDetails.ColumnCount > 0) Then
            DgvDetails.Columns("Empid").IsVisible = False
            DgvDetails.Columns("Salaryid").IsVisible = False
        End If
        SetColumnWidth()
        Dt12BAReport = New DataTable
        Dt12BAReport = dt.Copy
    End Sub

    ''' <summary>
    ''' Queues three DELETE statements per selected row, removing that employee's year of data from
    ''' Employee12BADetails, Employee12BAOthers and Employee12BAOthersBenefit. All of them go to
    ''' executeTransaction as one batch.
    ''' </summary>
    Private Function Delete12BADetails() As Boolean
        If DgvDetails.RowCount > 0 Then
            Dim arr As New ArrayList
            For i As Integer = 0 To DgvDetails.Rows.Count - 1
                ' Selection is read from ChildRows, the rows as currently shown in the grid.
                If DgvDetails.ChildRows(i).IsSelected Then
                    arr.Add("Delete from Employee12BADetails where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' and Empid='" & DgvDetails.ChildRows(i).Cells("Empid").Value.ToString & "' and finyear=" & gCurrentFinyear & " ")
                    arr.Add("Delete from Employee12BAOthers where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' and Empid='" & DgvDetails.ChildRows(i).Cells("Empid").Value.ToString & "' and finyear=" & gCurrentFinyear & " ")
                    arr.Add("Delete from Employee12BAOthersBenefit where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' and Empid='" & DgvDetails.ChildRows(i).Cells("Empid").Value.ToString & "' and finyear=" & gCurrentFinyear & " ")
                End If
            Next
            ' The success message appears only when executeTransaction returns True, but the grid
            ' reloads in either case, so it reflects whatever the database now holds.
            If DataAccessLayer.ClsDLDataManager.executeTransaction(arr) Then
                ShowMessage("Data for selected record delete succesfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
            FillGrid12BA()
        End If

    End Function

    ''' <summary>
    ''' Does nothing on an empty grid. Otherwise it stores the current row's Empid in
    ''' My.Settings.G_DeducteeID and opens Frm12ba modally.
    ''' </summary>
    Sub Edit12BADetails()
        If DgvDetails.RowCount <= 0 Then Exit Sub
        My.Settings.G_DeducteeID = DgvDetails.Rows(DgvDetails.CurrentRow.Index).Cells("Empid").Value.ToString
        FrmRegular.Text = sProdName & gCurrentOrgName & " -12BA Details"

        With Frm12ba
            .ShowDialog(Me)
            ' After ShowDialog returns, the default instance is closed and disposed, so the next
            ' use of Frm12ba builds a fresh form.
            .Close()
            .Dispose()
        End With
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub

    ''' <summary>
    ''' With an empty sRptType only the current row's Empid is sent to the report form. Any other
    ''' value sends every listed employee that has a row in Employee12BAOthers.
    ''' </summary>
    Sub PrintSelectedEmployees(Optional ByVal sRptType As String = "")
        If DgvDetails.Rows.Count <= 0 Then
            getMessageBox("No Item to Print")
            Exit Sub
        End If

        gCurrentFormCode = "12BA"
        D_OrgCode = My.Settings.gCurrentOrgID.ToString
        ' gCurrentFormCode is set to "12BA" and also passed as FormType, and the organisation ID
        ' goes to the report form as D_OrgCode.
        My.Settings.gCurrentOrgID = D_OrgCode

        frmAuthorisedReportInfo.chkNew16.Visible = False
        frmAuthorisedReportInfo.Button1.Visible = False
        frmAuthorisedReportInfo.D_OrgCode = D_OrgCode
        frmAuthorisedReportInfo.FormType = gCurrentFormCode
        If sRptType = "" Then
            frmAuthorisedReportInfo.empid = DgvDetails.MasterView.CurrentRow.Cells("Empid").Value.ToString
        Else
            Dim iCnt As Integer = 0
            If DgvDetails.Rows.Count > 0 Then
                Dim stempid As New StringBuilder
                ' Each listed Empid, read from cell 6, is checked with a scalar query and kept
                ' only when a value comes back. These are joined with ";": if rows 11, 12 and 13
                ' exist and only 11 and 13 have Employee12BAOthers data, empid becomes "11;13". If
                ' none has data, it is an empty string.
                While iCnt < DgvDetails.Rows.Count
                    Dim empid_ As String = ""
                    empid_ = DataAccessLayer.ClsDLDataManager.GetScalarValue("select Empid from Employee12BAOthers where orgid='" & D_OrgCode & "' and Finyear=" & gCurrentFinyear & " and Empid='" & DgvDetails.MasterView.Rows(iCnt).Cells(6).Value.ToString & "' ")

                    If empid_ <> "" Then
                        If stempid.Length > 0 Then
                            stempid.Append(";").Append(DgvDetails.MasterView.Rows(iCnt).Cells(6).Value.ToString)
                        Else
                            stempid.Append(DgvDetails.MasterView.Rows(iCnt).Cells(6).Value.ToString)
                        End If
                    End If
                    iCnt += 1
                End While
                frmAuthorisedReportInfo.empid = stempid.ToString
            End If

        End If

        frmAuthorisedReportInfo.ShowDialog(Me)
    End Sub

    Private Sub TlsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsDelete.Click
        If DgvDetails.RowCount <= 0 Then Exit Sub
        ' Answering No leaves everything unchanged. Any other answer goes on to delete all
        ' selected rows.
        If ShowMessage("Do you wish to delete the selected 12BA Data", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then Exit Sub
        Delete12BADetails()
    End Sub


    Private Sub TlsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsEdit.Click
        Edit12BADetails()
    End Sub


    Private Sub SelectedEmployeesTlSMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectedEmployeesTlSMenu.Click
        gCurrentFormCode = "12BA"
        ' SSelectAll is set alongside the report type, empty for the current employee and "For All
        ' Employees" for the whole list.
        SSelectAll = ""
        PrintSelectedEmployees("")
    End Sub

    Private Sub AllEmployeesTlSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllEmployeesTlSM.Click
        gCurrentFormCode = "12BA"
        SSelectAll = "For All Employees"
        PrintSelectedEmployees("For All Employees")
    End Sub

    Private Sub TlsNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsNew.Click
        ' The caption is set on FrmTabParent here, while Edit12BADetails sets it on FrmRegular.
        ' Both follow the same modal open-then-dispose cycle for Frm12ba.
        If DgvDetails.Rows.Count <= 0 Then Exit Sub
        ' The list holds every salaried employee: the 12BA is entered for the selected one, as on Edit.
        My.Settings.G_DeducteeID = DgvDetails.Rows(DgvDetails.CurrentRow.Index).Cells("Empid").Value.ToString
        FrmTabParent.Text = sProdName & gCurrentOrgName & " -12BA Details"
        With Frm12ba
            .ShowDialog(Me)
            .Close()
            .Dispose()
        End With
        FrmTabParent.Text = sProdName & "-" & gCurrentOrgName
    End Sub

    Private Sub TlSClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlSClose.Click
        Me.Close()

    End Sub

    Private Sub ExportStructureTlSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportStructureTlSM.Click
        ExportFile("Form12BA.xls", "")
    End Sub

    ''' <summary>
    ''' Go and Refresh both simply rerun FillGrid12BA with the current search type and text.
    ''' </summary>
    Private Sub TlsGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsGo.Click
        FillGrid12BA()
    End Sub

    Private Sub TlsRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsRefresh.Click
        FillGrid12BA()
    End Sub

    Private Sub TlsSearchType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsSearchType.SelectedIndexChanged
        HideSearchtxt()
    End Sub
    ''' <summary>
    ''' Index 1 (name) and index 2 (PAN) enable the search box. Any other index clears it and
    ''' disables it, so FillGrid12BA falls back to the unfiltered list.
    ''' </summary>
    Private Sub HideSearchtxt()
        Select Case TlsSearchType.SelectedIndex
            Case 1 To 2
                TlsSearchtxt.Enabled = True
            Case Else
                TlsSearchtxt.Text = ""
                TlsSearchtxt.Enabled = False
        End Select
    End Sub

    Private Sub DgvDetails_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvDetails.CellDoubleClick
        ' UserAuthLevel 2 users get no double-click action at all, in keeping with the tools
        ' disabled for them on Load.
        If UserAuthLevel = 2 Then Exit Sub
        If Reportedit = "new" Then
            Edit12BADetails()
        Else
            PrintSelectedEmployees("")
        End If
    End Sub

    Private Sub DgvDetails_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles DgvDetails.ContextMenuOpening
        ' Cancels the grid's context menu only when it opens over a row header cell. Menus on
        ' other grid elements still open.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
End Class
