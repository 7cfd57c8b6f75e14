' Lists the revised pension detail records for the current organisation and financial year in a
' Telerik grid, with an optional filter by code, name or PAN, and opens the detail form that
' matches the year to add or update a record. fillgrid is the single path that queries and binds
' the grid; Shown, Go, Clear and switching the search type back to 0 all reach it. SelectDeductee
' picks one of three shared form instances by gCurrentFinyear, fills its fields and shows it
' modally. btnNew sets add mode first, so the same routine opens a blank form. Delete removes the
' revised rows and marks the base rows in one transaction, then refreshes. iRowNo holds the grid
' position used by fillgrid, CurrentRowChanged and delete.
Imports DataAccessLayer

Public Class ShowPensioners

    ''' <summary>
    ''' Runs however the form closes, whether through the Close button, the title bar or its owner,
    ''' and always sets the toggle on frmRevisedM back to Off.
    ''' </summary>
    Private Sub ShowPensioners_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmRevisedM.RadToggleButton8.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
    End Sub

    ''' <summary>
    ''' Only the 2018-and-later form has its add flag reset here, so a later double click on it
    ''' opens in update mode unless New is pressed. The older forms keep whatever flag they already
    ''' had.
    ''' </summary>
    Private Sub ShowPensioners_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call ChangeBackGroundImage(Panel1)
        Call ChangeBackGroundImage(Panel2)
        If gCurrentFinyear >= 2018 Then
            FrmPensionDetails2021Revised.bAddNewRevised = False
        End If
    End Sub

    ''' <summary>
    ''' Filling the grid here, after the form is on screen, means the no-record message that
    ''' fillgrid posts with BeginInvoke appears over the visible form.
    ''' </summary>
    Private Sub ShowPensioners_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Call fillgrid()
        ' Resets the shared CancelFlagRevised to "N" and enables the first page of frmRevisedM
        ' each time this form is shown.
        CancelFlagRevised = "N"
        frmRevisedM.RadPageViewPage1.Enabled = True
    End Sub

    ''' <summary>
    ''' All four queries have the same column list and aliases. Each joins DeducteeMaster to
    ''' EmployeePensionDetailsRevised on DeducteeID = Empid, keeps the current org and finyear, and
    ''' sorts by FirstName. Other handlers read cells by these aliases ("Empid", "SalaryID", "Name",
    ''' "Record Flag"), so renaming an alias breaks them.
    ''' </summary>
    Friend Sub fillgrid()
        ' Unbinding first leaves the grid empty when nothing is found, because DataGridFormat is
        ' only called when rows come back.
        DgvEmpSalary.DataSource = Nothing

        Dim dtSalaryDetails As New DataTable

        ' A filter applies only when there is search text, so empty text lists all records for any
        ' search type. With text present and search type 0 or none selected, no branch runs, and
        ' the empty new DataTable leads to the no-record message.
        If Len(txtsearch.Text) > 0 Then
            If TlsSearchType.SelectedIndex = 1 Then
                ' Type 1 matches DeducteeCode exactly through Val, which reads only the leading
                ' number: "12abc" searches code 12, and "A12" searches code 0.
                dtSalaryDetails = ClsDLDataManager.getTable("SELECT EmployeePensionDetailsRevised.RecordFlag as [Record Flag],DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, EmployeePensionDetailsRevised.fld1a as [Total Salary], EmployeePensionDetailsRevised.fld11 as [Total Taxable Income], EmployeePensionDetailsRevised.fld12 as [Total Tax], EmployeePensionDetailsRevised.fld15 as [Net Tax Payable], EmployeePensionDetailsRevised.fld16 as [Tax Deducted], EmployeePensionDetailsRevised.fld17 as [Payable/Refund], EmployeePensionDetailsRevised.Empid, EmployeePensionDetailsRevised.Salaryid FROM DeducteeMaster INNER JOIN EmployeePensionDetailsRevised ON DeducteeMaster.DeducteeID = EmployeePensionDetailsRevised.Empid where EmployeePensionDetailsRevised.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and EmployeePensionDetailsRevised.finyear = " & gCurrentFinyear & "   and DeducteeMaster.DeducteeCode = " & Val(txtsearch.Text) & " order by DeducteeMaster.FirstName", True, False)
            ElseIf TlsSearchType.SelectedIndex = 2 Then
                ' Type 2 finds names that contain the text. Single quotes are doubled so the text
                ' stays inside the literal, so O'Neil is sent as '%O''Neil%'.
                dtSalaryDetails = ClsDLDataManager.getTable("SELECT EmployeePensionDetailsRevised.RecordFlag as [Record Flag],DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, EmployeePensionDetailsRevised.fld1a as [Total Salary], EmployeePensionDetailsRevised.fld11 as [Total Taxable Income], EmployeePensionDetailsRevised.fld12 as [Total Tax], EmployeePensionDetailsRevised.fld15 as [Net Tax Payable], EmployeePensionDetailsRevised.fld16 as [Tax Deducted], EmployeePensionDetailsRevised.fld17 as [Payable/Refund], EmployeePensionDetailsRevised.Empid, EmployeePensionDetailsRevised.Salaryid FROM DeducteeMaster INNER JOIN EmployeePensionDetailsRevised ON DeducteeMaster.DeducteeID = EmployeePensionDetailsRevised.Empid where EmployeePensionDetailsRevised.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and EmployeePensionDetailsRevised.finyear = " & gCurrentFinyear & "   and DeducteeMaster.FirstName like '%" & txtsearch.Text.Replace("'", "''") & "%' order by DeducteeMaster.FirstName ", True, False)
            ElseIf TlsSearchType.SelectedIndex = 3 Then
                ' Type 3 uses the same contains match and quote doubling, but on PAN.
                dtSalaryDetails = ClsDLDataManager.getTable("SELECT EmployeePensionDetailsRevised.RecordFlag as [Record Flag],DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, EmployeePensionDetailsRevised.fld1a as [Total Salary], EmployeePensionDetailsRevised.fld11 as [Total Taxable Income], EmployeePensionDetailsRevised.fld12 as [Total Tax], EmployeePensionDetailsRevised.fld15 as [Net Tax Payable], EmployeePensionDetailsRevised.fld16 as [Tax Deducted], EmployeePensionDetailsRevised.fld17 as [Payable/Refund], EmployeePensionDetailsRevised.Empid, EmployeePensionDetailsRevised.Salaryid FROM DeducteeMaster INNER JOIN EmployeePensionDetailsRevised ON DeducteeMaster.DeducteeID = EmployeePensionDetailsRevised.Empid where EmployeePensionDetailsRevised.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and EmployeePensionDetailsRevised.finyear = " & gCurrentFinyear & "   and DeducteeMaster.PAN like '%" & txtsearch.Text.Replace("'", "''") & "%' order by DeducteeMaster.FirstName ", True, False)
            End If
        Else
            dtSalaryDetails = ClsDLDataManager.getTable("SELECT EmployeePensionDetailsRevised.RecordFlag as [Record Flag],DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, EmployeePensionDetailsRevised.fld1a as [Total Salary], EmployeePensionDetailsRevised.fld11 as [Total Taxable Income], EmployeePensionDetailsRevised.fld12 as [Total Tax], EmployeePensionDetailsRevised.fld15 as [Net Tax Payable], EmployeePensionDetailsRevised.fld16 as [Tax Deducted], EmployeePensionDetailsRevised.fld17 as [Payable/Refund], EmployeePensionDetailsRevised.Empid, EmployeePensionDetailsRevised.Salaryid FROM DeducteeMaster INNER JOIN EmployeePensionDetailsRevised ON DeducteeMaster.DeducteeID = EmployeePensionDetailsRevised.Empid where EmployeePensionDetailsRevised.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and EmployeePensionDetailsRevised.finyear = " & gCurrentFinyear & "   order by DeducteeMaster.FirstName", True, False)


        End If

        Try

            ' A non-empty result binds the grid and points iRowNo at the first row. An empty
            ' result sets iRowNo to -1 (no current row).
            If dtSalaryDetails.Rows.Count > 0 Then
                DataGridFormat(DgvEmpSalary, dtSalaryDetails, False)

                iRowNo = 0

            Else
                iRowNo = -1
                ' BeginInvoke queues the message to run after the current handler returns, so the
                ' grid is already cleared when the modal box appears.
                Me.BeginInvoke(New MethodInvoker(AddressOf CloseIt))

            End If

        Catch ex As Exception
            ' Any exception while checking or binding the table is reported with the same
            ' no-record message, and the exception text is not shown.
            Me.BeginInvoke(New MethodInvoker(AddressOf CloseIt))
        End Try

    End Sub

    ''' <summary>
    ''' Shows only the information message; the form stays open.
    ''' </summary>
    Private Sub CloseIt()

        ShowMessage("No record Found...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Reruns the query with whatever search type and text are current.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        Call fillgrid()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' When the index was not already 0, this fires SelectedIndexChanged, which itself clears
        ' the text and refills. The lines below then clear and refill again, so the grid loads
        ' twice in that case.
        TlsSearchType.SelectedIndex = 0
        txtsearch.Text = ""
        Call fillgrid()

    End Sub

    ''' <summary>
    ''' Update mode runs when the chosen form's add flag is false and a row is selected. It copies
    ''' Empid into settings and SalaryID, Name and Record Flag into the form, hides the name box and
    ''' labels the button "Update". Otherwise add mode clears and saves the deductee id, shows an
    ''' editable empty name box and labels the button "Save".
    ''' </summary>
    Private Sub SelectDeductee()
        Try
            Dim bRemarks As Boolean = False
            ' The form code is set to "24Q" before any detail form opens, the same as in
            ' CellClick.
            gCurrentFormCode = "24Q"

            ' No selected row forces add mode even without New. btnNew clears the selection so
            ' that this is always true on that path.
            If DgvEmpSalary.SelectedRows.Count = 0 Then
                bRemarks = True
            End If

            ' The three year ranges match those in btnNew and CellClick: 2018 or later uses the
            ' pension form, 2013 to 2017 uses the 2013 salary form, and earlier years use
            ' FrmSalaryDetailsRevised. For example, 2016 takes the middle branch.
            If gCurrentFinyear >= 2018 Then
                If Not FrmPensionDetails2021Revised.bAddNewRevised And Not bRemarks Then
                    ' Values come from CurrentRow, not from SelectedRows, and are read by the
                    ' query's column aliases.
                    My.Settings.G_DeducteeID = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Empid").Value)
                    FrmPensionDetails2021Revised.SalaryidRevised = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("SalaryID").Value)
                    FrmPensionDetails2021Revised.txtName.Text = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Name").Value)
                    FrmPensionDetails2021Revised.SalaryRecordFlag = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Record Flag").Value)
                    FrmPensionDetails2021Revised.bAddNewRevised = False
                    FrmPensionDetails2021Revised.txtName.Visible = False
                    FrmPensionDetails2021Revised.txtName.Enabled = False
                    FrmPensionDetails2021Revised.Button1.Text = "Update"
                    ' ShowDialog blocks until the detail form closes, with this form as owner, so
                    ' BringToFront runs only after the dialog is gone.
                    FrmPensionDetails2021Revised.ShowDialog(Me)
                    FrmPensionDetails2021Revised.BringToFront()
                Else
                    ' Only the add path persists the cleared id with Save. The update path sets
                    ' G_DeducteeID in memory only.
                    My.Settings.G_DeducteeID = ""
                    My.Settings.Save()
                    FrmPensionDetails2021Revised.SalaryidRevised = ""
                    FrmPensionDetails2021Revised.txtName.Text = ""
                    FrmPensionDetails2021Revised.txtName.Visible = True
                    FrmPensionDetails2021Revised.txtName.Enabled = True
                    FrmPensionDetails2021Revised.bAddNewRevised = True
                    FrmPensionDetails2021Revised.Button1.Text = "Save"
                    FrmPensionDetails2021Revised.ShowDialog(Me)
                    FrmPensionDetails2021Revised.BringToFront()
                End If
            ElseIf gCurrentFinyear = 2013 Or gCurrentFinyear = 2014 Or gCurrentFinyear = 2015 Or gCurrentFinyear = 2016 Or gCurrentFinyear = 2017 Then

                ' Same update-or-add choice and field setup as above, applied to the 2013 to 2017
                ' form.
                If Not FrmSalaryDetails2013Revised.bAddNewRevised And Not bRemarks Then
                    My.Settings.G_DeducteeID = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Empid").Value)
                    FrmSalaryDetails2013Revised.SalaryidRevised = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("SalaryID").Value)
                    FrmSalaryDetails2013Revised.txtName.Text = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Name").Value)
                    FrmSalaryDetails2013Revised.SalaryRecordFlag = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Record Flag").Value)
                    FrmSalaryDetails2013Revised.bAddNewRevised = False
                    FrmSalaryDetails2013Revised.txtName.Visible = False
                    FrmSalaryDetails2013Revised.txtName.Enabled = False
                    FrmSalaryDetails2013Revised.Button1.Text = "Update"
                    FrmSalaryDetails2013Revised.ShowDialog(Me)
                    FrmSalaryDetails2013Revised.BringToFront()
                Else
                    My.Settings.G_DeducteeID = ""
                    My.Settings.Save()
                    FrmSalaryDetails2013Revised.SalaryidRevised = ""
                    FrmSalaryDetails2013Revised.txtName.Text = ""
                    FrmSalaryDetails2013Revised.txtName.Visible = True
                    FrmSalaryDetails2013Revised.txtName.Enabled = True
                    FrmSalaryDetails2013Revised.bAddNewRevised = True
                    FrmSalaryDetails2013Revised.Button1.Text = "Save"
                    FrmSalaryDetails2013Revised.ShowDialog(Me)
                    FrmSalaryDetails2013Revised.BringToFront()
                End If
            Else

                ' Same update-or-add choice and field setup, applied to the form used before 2013.
                If Not FrmSalaryDetailsRevised.bAddNewRevised And Not bRemarks Then
                    My.Settings.G_DeducteeID = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Empid").Value)
                    FrmSalaryDetailsRevised.SalaryidRevised = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("SalaryID").Value)
                    FrmSalaryDetailsRevised.txtName.Text = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Name").Value)
                    FrmSalaryDetailsRevised.SalaryRecordFlag = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Record Flag").Value)
                    FrmSalaryDetailsRevised.bAddNewRevised = False
                    FrmSalaryDetailsRevised.txtName.Visible = False
                    FrmSalaryDetailsRevised.txtName.Enabled = False
                    FrmSalaryDetailsRevised.Button1.Text = "Update"

                    FrmSalaryDetailsRevised.ShowDialog(Me)
                    FrmSalaryDetailsRevised.BringToFront()
                Else
                    My.Settings.G_DeducteeID = ""
                    My.Settings.Save()
                    FrmSalaryDetailsRevised.SalaryidRevised = ""
                    FrmSalaryDetailsRevised.txtName.Text = ""
                    FrmSalaryDetailsRevised.txtName.Visible = True
                    FrmSalaryDetailsRevised.txtName.Enabled = True
                    FrmSalaryDetailsRevised.bAddNewRevised = True
                    FrmSalaryDetailsRevised.Button1.Text = "Save"

                    FrmSalaryDetailsRevised.ShowDialog(Me)
                    FrmSalaryDetailsRevised.BringToFront()

                End If
            End If

        Catch ex As Exception
            ' Any error while reading the row or opening a detail form is shown as an error box
            ' with the exception text.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Index 0 means show all: it hides the search controls, clears the text and reloads at once.
    ''' Indexes 1 to 3 only show the search controls, and the grid does not reload until Go is
    ''' pressed.
    ''' </summary>
    Private Sub TlsSearchType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsSearchType.SelectedIndexChanged

        Select Case TlsSearchType.SelectedIndex

            Case 0
                ' Panel1 moves left to where the hidden text box was.
                Panel1.Left = txtsearch.Left
                txtsearch.Text = ""
                txtsearch.Visible = False
                Panel1.Visible = False
                btnClear.Visible = False
                btnGo.Visible = False
                Call fillgrid()
            Case 1, 2, 3
                ' Panel1 is placed just to the right of the visible text box.
                Panel1.Left = txtsearch.Left + txtsearch.Width
                txtsearch.Visible = True
                btnClear.Visible = True
                btnGo.Visible = True
                Panel1.Visible = True
        End Select

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' EndEdit commits any pending cell edit, and ClearSelection empties SelectedRows, which
        ' makes SelectDeductee take the add path.
        DgvEmpSalary.EndEdit()
        DgvEmpSalary.ClearSelection()
        ' The add flag is set on the same form that SelectDeductee will choose for this year.
        If gCurrentFinyear >= 2018 Then
            FrmPensionDetails2021Revised.bAddNewRevised = True
            FrmPensionDetails2021Revised.Button1.Text = "Save"
        ElseIf gCurrentFinyear = 2013 Or gCurrentFinyear = 2014 Or gCurrentFinyear = 2015 Or gCurrentFinyear = 2016 Or gCurrentFinyear = 2017 Then

            FrmSalaryDetails2013Revised.bAddNewRevised = True
            FrmSalaryDetails2013Revised.Button1.Text = "Save"
        Else

            FrmSalaryDetailsRevised.bAddNewRevised = True
            FrmSalaryDetailsRevised.Button1.Text = "Save"
        End If
        Call SelectDeductee()

    End Sub

    ''' <summary>
    ''' The SalaryID of the current row drives three deletes from the revised tables and two updates
    ''' that set RecordFlag 'D' in the base tables. All five go to executeTransaction as one list.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim cmd As New ArrayList()


        If DgvEmpSalary.MasterTemplate.CurrentRow Is Nothing Then
            iRowNo = -1
        Else
            ' Recomputed as the current row's position among ChildRows, the rows the grid is
            ' showing, because the cells below are read through ChildRows. If the current row is
            ' not among them, IndexOf gives -1 and the select-a-record message appears.
            iRowNo = DgvEmpSalary.ChildRows.IndexOf(DgvEmpSalary.MasterTemplate.CurrentRow)
        End If

        If iRowNo <> -1 Then
            If ShowMessage("Do you want to delete the salary detail this employee ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then Exit Sub

            ' An empty SalaryID skips the delete without any message.
            If Len(Convert.ToString(DgvEmpSalary.ChildRows(iRowNo).Cells("SalaryID").Value)) > 0 Then


                cmd.Add("Delete from  EmployeePensionDetailsRevised where salaryid='" & Convert.ToString(DgvEmpSalary.ChildRows(iRowNo).Cells("SalaryID").Value).Replace("'", "''") & "'")
                cmd.Add("Delete from  EmployeeChapVIADetailsRevised where salaryid='" & Convert.ToString(DgvEmpSalary.ChildRows(iRowNo).Cells("SalaryID").Value).Replace("'", "''") & "'")
                cmd.Add("Delete from  EmployeeAllowancesRevised where salaryid='" & Convert.ToString(DgvEmpSalary.ChildRows(iRowNo).Cells("SalaryID").Value).Replace("'", "''") & "'")

                cmd.Add("Update EmployeesalaryDetails set RecordFlag='D' where salaryid='" & Convert.ToString(DgvEmpSalary.ChildRows(iRowNo).Cells("SalaryID").Value).Replace("'", "''") & "'")
                cmd.Add("Update EmployeeChapVIADetails set RecordFlag='D' where salaryid='" & Convert.ToString(DgvEmpSalary.ChildRows(iRowNo).Cells("SalaryID").Value).Replace("'", "''") & "'")


                ' The success message and refresh happen only when the transaction reports True. A
                ' False result shows nothing here.
                If ClsDLDataManager.executeTransaction(cmd) Then
                    ShowMessage("Record Delete Successfully ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Call fillgrid()

                End If

            End If
        Else
            ShowMessage("Select the record !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub BtnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHelp.Click
        Try
            ' Opens C4.htm from the TDSManual folder under the application directory through the
            ' shell. If that fails, getErrorMsg reports it.
            Process.Start(Application.StartupPath & "\TDSManual\C4.htm")
        Catch ex As Exception
            getErrorMsg()
        End Try


    End Sub

    ''' <summary>
    ''' Grid position shared by fillgrid (0 or -1), CurrentRowChanged and delete. -1 means no row.
    ''' </summary>
    Private iRowNo As Integer = -1
    ''' <summary>
    ''' A single click only primes the detail form for the current year: it copies Empid into
    ''' settings and SalaryID and Name into the form, and shows the name box read-only. It does not
    ''' change the add flag or open the form.
    ''' </summary>
    Private Sub DgvEmpSalary_CellClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvEmpSalary.CellClick

        If TypeOf e.Row Is Telerik.WinControls.UI.GridViewTableHeaderRowInfo Then Return

        gCurrentFormCode = "24Q"
        My.Settings.G_DeducteeID = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Empid").Value)

        If gCurrentFinyear >= 2018 Then
            FrmPensionDetails2021Revised.SalaryidRevised = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("SalaryID").Value)
            FrmPensionDetails2021Revised.txtName.Text = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Name").Value)
            FrmPensionDetails2021Revised.txtName.Visible = True
            FrmPensionDetails2021Revised.txtName.Enabled = False
        ElseIf gCurrentFinyear = 2013 Or gCurrentFinyear = 2014 Or gCurrentFinyear = 2015 Or gCurrentFinyear = 2016 Or gCurrentFinyear = 2017 Then
            FrmSalaryDetails2013Revised.SalaryidRevised = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("SalaryID").Value)
            FrmSalaryDetails2013Revised.txtName.Text = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Name").Value)
            FrmSalaryDetails2013Revised.txtName.Visible = True
            FrmSalaryDetails2013Revised.txtName.Enabled = False
        Else
            FrmSalaryDetailsRevised.SalaryidRevised = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("SalaryID").Value)
            FrmSalaryDetailsRevised.txtName.Text = Convert.ToString(DgvEmpSalary.CurrentRow.Cells("Name").Value)
            FrmSalaryDetailsRevised.txtName.Visible = True
            FrmSalaryDetailsRevised.txtName.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Header rows are ignored. For data rows, the chosen form's add flag and the selection decide
    ''' whether SelectDeductee opens it for update or add.
    ''' </summary>
    Private Sub DgvEmpSalary_CellDoubleClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvEmpSalary.CellDoubleClick
        If TypeOf e.Row Is Telerik.WinControls.UI.GridViewTableHeaderRowInfo Then Return

        Call SelectDeductee()
    End Sub

    Private Sub DgvEmpSalary_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvEmpSalary.ContextMenuOpening
        ' Suppresses the context menu only when it is opened from a row header cell.
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DgvEmpSalary_CurrentRowChanged(sender As Object, e As Telerik.WinControls.UI.CurrentRowChangedEventArgs) Handles DgvEmpSalary.CurrentRowChanged
        If e.CurrentRow IsNot Nothing Then
            ' A null current row is ignored, so iRowNo keeps its last value when the grid clears
            ' its current row.
            Me.iRowNo = e.CurrentRow.Index
        End If
    End Sub

    Private Sub DgvEmpSalary_DataError(sender As Object, e As Telerik.WinControls.UI.GridViewDataErrorEventArgs) Handles DgvEmpSalary.DataError
        ' Cancelling stops the grid's default handling of cell data errors.
        e.Cancel = True
    End Sub


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Reading Me.Handle creates the window here, so the extended style can be changed at once.
        ' Adding WS_EX_COMPOSITED makes Windows paint the form and its children double-buffered,
        ' which reduces flicker.
        Dim flags As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        flags = flags Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, flags)
        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
