Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls.UI

Public Class frmPaninfo
    Private SortBy As String = ""
    ''' <summary>
    ''' Query text shared by both grid loaders; each load normally rebuilds it from scratch and then
    ''' hands it to ClsDLDataManager.getTable.
    ''' </summary>
    Private sSql As String = ""
    ''' <summary>
    ''' Replaced with a new DataTable at the start of each grid load, so it holds whichever of the
    ''' two grids' results was fetched last, never both.
    ''' </summary>
    Private dt As New DataTable
    Private mnth As String
    ''' <summary>
    ''' Organisation id read from settings in the Load handler. The grid loaders take it as a
    ''' parameter, while Save and Revert read My.Settings.gCurrentOrgID directly, so both paths
    ''' depend on the same setting.
    ''' </summary>
    Private strOrgid As String
    ''' <summary>
    ''' Id of the deductee whose rows fill DGUpdatePanGrid, set only by DGPanEnterClick. Save and
    ''' Revert call ToString on it, so a deductee must have been chosen first; until then the value
    ''' is Nothing.
    ''' </summary>
    Private strCurrentDeductee As String
    ''' <summary>
    ''' Validator whose Panformatcheck is applied to the PAN typed in TextBox4, to the PAN search
    ''' text and to each PAN in the lower grid before saving.
    ''' </summary>
    Private pancheck As New GenricClass.PANDeductee
    Private bCheck As Boolean = False
    ''' <summary>
    ''' Scratch flag for CheckSelect. Its per-row loop overwrites it, so only the last row's outcome
    ''' reaches the final ChkAll decision.
    ''' </summary>
    Private iCheck As Boolean = False
    Private LoadCheck As Boolean
    Private cCheck As Boolean

    ''' <summary>
    ''' Turns RadToggleButton5 on frmRevisedM off whenever this form closes, whether through
    ''' btnClose or the window frame, so the parent's toggle does not stay on for a closed form.
    ''' </summary>
    Private Sub frmPaninfo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        frmRevisedM.RadToggleButton5.ToggleState = False
    End Sub

    ''' <summary>
    ''' Sets up only what needs no data: background images, the read-only file-details property grid
    ''' and the organisation id. The deductee grid is filled later in the Shown handler, which
    ''' depends on strOrgid being set here.
    ''' </summary>
    Private Sub frmPaninfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '== Subroutine to set the form background image ==
        ChangeBackGroundImage(Me)
        ChangeBackGroundImage(Panel1)
        ChangeBackGroundImage(RadPanel2)
        ChangeBackGroundImage(GroupBox2)
        '== Property Grid initiallize ==
        Dim lblformsno As String = ""
        Dim lblqtr As String = ""
        Dim lblfinyear As String = ""
        Dim lblackno As String = ""
        ' The four strings start empty, and whatever they hold after this call becomes the values
        ' shown under File Details; if the call leaves them empty, the items show blank text.
        Call GetlabelvalueProp(lblformsno, lblqtr, lblfinyear, lblackno)
        ' Each PropertyStoreItem takes the value type, display name, value, description, category
        ' and a read-only flag; passing True keeps the four file details from being edited in
        ' RadPropertyGrid1.
        Dim txtfileno As New PropertyStoreItem(GetType(String), "Form No.", lblformsno.ToString, "Test", "File Details", True)
        Dim txtfileqrt As New PropertyStoreItem(GetType(String), "Quarter", lblqtr.ToString, "Test", "File Details", True)
        Dim txtfileyear As New PropertyStoreItem(GetType(String), "Financial Year", lblfinyear.ToString, "Test", "File Details", True)
        Dim txtfilebko As New PropertyStoreItem(GetType(String), "Ack. No.", lblackno.ToString, "Test", "File Details", True)
        '=======================================
        Dim propertyStore As New RadPropertyStore()
        propertyStore.Add(txtfileno)
        propertyStore.Add(txtfileqrt)
        propertyStore.Add(txtfileyear)
        propertyStore.Add(txtfilebko)
        '========================================
        RadPropertyGrid1.SelectedObject = propertyStore
        '=============================================================
        Dim strQ As String = "Q" & RevisedQtr
        '=============================================================

        ChkAll.Checked = False
        ChkAll.Text = "Check All"

        ' Must run before the Shown handler, because FillDeducteePanGrid and UpdateDeducteePanGrid
        ' receive strOrgid as their organisation filter.
        strOrgid = My.Settings.gCurrentOrgID.ToString
        ' Save starts hidden. Modify shows it and hides itself, while DGPanEnterClick and a
        ' completed Save swap them back, so which of the two is visible tells the handlers whether
        ' edit mode is on.
        btnSave.Visible = False

    End Sub

    ''' <summary>
    ''' Runs once the form is on screen, so the width below uses the final form size and the grid
    ''' load and first-row selection happen with the controls visible.
    ''' </summary>
    Private Sub frmPaninfo_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' GroupBox1 gets half of the width left beside RadPanel1. With a form 1001 wide and
        ' RadPanel1 200 wide, "/" yields the Double 400.5, which is rounded to 400 when assigned
        ' to the Integer width.
        GroupBox1.Width = (Me.Width - RadPanel1.Width) / 2
        '======Code Fill Grid Function CAlling =======================
        FillDeducteePanGrid(strOrgid, gCurrentFinyear)
        '=============================================================
        Call Desablecontrol(GroupBox1)
        Call Desablecontrol(GroupBox2)
        Call Clearcontrol(GroupBox2)
        CancelFlagRevised = "N"
        btnModify.Enabled = False
        ' Chooses the first deductee automatically so the lower grid is populated without a click.
        ' With an empty upper grid, the lower grid stays cleared as FillDeducteePanGrid left it.
        If DGDeducteePan.RowCount > 0 Then
            Call DGPanEnterClick(0)
        End If

        ' Re-enables the first page of the parent frmRevisedM's page view once this form is
        ' showing.
        frmRevisedM.RadPageViewPage1.Enabled = True


    End Sub

    ''' <summary>
    ''' Clears and disables the detail controls before closing; the FormClosing handler then resets
    ''' the parent's toggle button.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Call Clearcontrol(GroupBox1)
        Call Desablecontrol(GroupBox1)
        Call Desablecontrol(GroupBox2)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicks are ignored while btnSave is disabled, which Modify arranges until TextBox4 accepts a
    ''' valid PAN. Moving the current row still reloads the details through CurrentRowChanged,
    ''' regardless of this gate.
    ''' </summary>
    Private Sub DGDeducteePan_CellClick(sender As Object, e As GridViewCellEventArgs) Handles DGDeducteePan.CellClick

        If btnSave.Enabled = False Then Exit Sub

        ' The column header row has no deductee, so clicks on it are dropped instead of being
        ' passed on as a row index.
        If TypeOf e.Row Is Telerik.WinControls.UI.GridViewTableHeaderRowInfo Then Exit Sub
        DGPanEnterClick(e.RowIndex)

    End Sub

    ''' <summary>
    ''' Cancels the context menu only when it opens from a row header cell; menus opened from data
    ''' cells appear normally.
    ''' </summary>
    Private Sub DGDeducteePan_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGDeducteePan.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Each change of current row by mouse or keyboard reloads the lower grid for the newly current
    ''' deductee, even when CellClick is gated off.
    ''' </summary>
    Private Sub DGDeducteePan_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles DGDeducteePan.CurrentRowChanged
        DGPanEnterClick(e.CurrentRow.Index)
    End Sub

    ''' <summary>
    ''' Enter is marked handled, and focus moves to Modify only when the chosen deductee has detail
    ''' rows; with an empty lower grid, focus stays in the list.
    ''' </summary>
    Private Sub DGDeducteePan_KeyDown(sender As Object, e As KeyEventArgs) Handles DGDeducteePan.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If (DGUpdatePanGrid.RowCount > 0) Then btnModify.Select()

        End If
    End Sub

    ''' <summary>
    ''' Calling DGPanEnterClick without an index takes its default of -1, so the deductee is read
    ''' from the grid's CurrentRow rather than from a row index.
    ''' </summary>
    Private Sub DGDeducteePan_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGDeducteePan.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            DGPanEnterClick()
        End If
    End Sub

    ''' <summary>
    ''' Applies the ChkAll state to the tick column of the detail rows and then refreshes column 12
    ''' through updatePanNo; iCheck simply mirrors the box. Code elsewhere in this form that sets
    ''' ChkAll.Checked can start this handler too.
    ''' </summary>
    Private Sub ChkAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAll.ToggleStateChanged
        If ChkAll.Checked Then
            iCheck = True
        Else : iCheck = False
        End If
        If DGUpdatePanGrid.RowCount > 0 Then
            For iloop As Integer = 0 To DGUpdatePanGrid.RowCount - 1
                ' With more than one row, each tick cell gets the ChkAll value and is locked
                ' read-only, and the label reads "Check All". With a single row, a checked box
                ' ticks it and relabels ChkAll "Clear", while an unchecked box unticks it and
                ' relabels "Check All"; that single cell is not made read-only.
                If DGUpdatePanGrid.Rows.Count > 1 Then

                    DGUpdatePanGrid.Rows(iloop).Cells(0).Value = ChkAll.Checked
                    DGUpdatePanGrid.Rows(iloop).Cells(0).ReadOnly = True
                    ChkAll.Text = "Check All"
                Else
                    If ChkAll.Checked = True Then
                        If DGUpdatePanGrid.Rows.Count > 1 Then
                            DGUpdatePanGrid.Rows(iloop).Cells(0).Value = False
                            DGUpdatePanGrid.Rows(iloop).Cells(0).ReadOnly = True
                        Else
                            DGUpdatePanGrid.Rows(iloop).Cells(0).Value = True
                        End If
                        ChkAll.Text = "Clear"
                    Else

                        If DGUpdatePanGrid.Rows.Count > 1 Then

                            DGUpdatePanGrid.Rows(iloop).Cells(0).Value = ChkAll.Checked
                            DGUpdatePanGrid.Rows(iloop).Cells(0).ReadOnly = True
                        Else

                            DGUpdatePanGrid.Rows(iloop).Cells(0).Value = ChkAll.Checked
                        End If

                        ChkAll.Text = "Check All"


                    End If
                End If

            Next
            ' Copies the TextBox4 PAN into column 12 of the rows now ticked and blanks it
            ' elsewhere, so column 12 agrees with the new tick state before Save reads it.
            updatePanNo()
        End If
    End Sub

    ''' <summary>
    ''' Enters edit mode: both groups are enabled, focus goes to the new-PAN box, and Save is shown
    ''' but disabled until the KeyPress or Leave handler of TextBox4 accepts a valid PAN.
    ''' </summary>
    Private Sub btnModify_Click(sender As Object, e As EventArgs) Handles btnModify.Click

        Call Enabledcontrol(GroupBox1)
        Call Enabledcontrol(GroupBox2)
        TextBox4.Focus()
        btnSave.Enabled = False
        btnSave.Visible = True
        btnModify.Visible = False

    End Sub

    ''' <summary>
    ''' Enter in the new-PAN box. A blank box does nothing; a malformed PAN shows the format message
    ''' and keeps focus; a valid one is applied to the detail rows and enables Save.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            If Trim(TextBox4.Text) = "" Then
                Exit Sub
            ElseIf Not pancheck.Panformatcheck(Trim(TextBox4.Text)) Then
                msgShEror()
                TextBox4.Focus()
                Exit Sub
            Else
                ' Setting Checked can start the ChkAll handler, which ticks rows and calls
                ' updatePanNo before the loop below, and the loop then decides each row's tick
                ' again. The text "Clear" is set explicitly because that handler writes "Check
                ' All" when the grid has several rows.
                ChkAll.Checked = True
                ChkAll.Text = "Clear"
                For iloop As Integer = 0 To DGUpdatePanGrid.RowCount - 1
                    ' A row whose PanCountUpdate is above 1 is left unticked. For example, a row
                    ' with count 2 stays unticked and keeps whatever column 12 already held, while
                    ' a row with count 0 or 1 is ticked and gets the PAN in upper case; Save later
                    ' blanks the count-above-1 rows.
                    If DGUpdatePanGrid.Rows(iloop).Cells("PanCountUpdate").Value > 1 Then
                        DGUpdatePanGrid.Rows(iloop).Cells(0).Value = False
                    Else
                        DGUpdatePanGrid.Rows(iloop).Cells(0).Value = True
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = UCase(Trim(TextBox4.Text))
                    End If
                Next

                ' The detail grid and Save become usable only after the PAN has passed the format
                ' check above.
                DGUpdatePanGrid.Enabled = True
                DGUpdatePanGrid.Focus()
                btnSave.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same acceptance as the KeyPress handler, run when focus leaves the box, but it also reads
    ''' FVUMode. Rows in mode "F" end with a blank column 12 even when ticked, and since Save skips
    ''' ticked rows with a blank column 12, such rows are not updated; rows with PanCountUpdate
    ''' above 1 are unticked and blanked.
    ''' </summary>
    Private Sub TextBox4_Leave(sender As Object, e As EventArgs) Handles TextBox4.Leave
        If Trim(TextBox4.Text) = "" Then
            Exit Sub
        ElseIf Not pancheck.Panformatcheck(Trim(TextBox4.Text)) Then
            msgShEror()
            TextBox4.Focus()
            Exit Sub
        Else
            ChkAll.Checked = True
            ChkAll.Text = "Clear"
            For iloop As Integer = 0 To DGUpdatePanGrid.RowCount - 1
                If DGUpdatePanGrid.Rows(iloop).Cells("PanCountUpdate").Value > 1 Then
                    DGUpdatePanGrid.Rows(iloop).Cells(0).Value = False
                    If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                    Else
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                    End If
                Else
                    DGUpdatePanGrid.Rows(iloop).Cells(0).Value = True
                    If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                    Else
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = UCase(Trim(TextBox4.Text))
                    End If
                End If
            Next
            ' Repeats the check after the loop; because the box was already checked above, this
            ' assignment normally changes nothing and starts no further handler call.
            ChkAll.Checked = True


            DGUpdatePanGrid.Enabled = True
            DGUpdatePanGrid.Focus()
            btnSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the new PAN for the ticked rows of the current deductee. A RecordFlag of "R" on the
    ''' deductee's revised master row stops everything with the prosecution notice. Otherwise the
    ''' PAN is checked, each ticked row is expanded to its transaction or salary records, all UPDATE
    ''' statements go to executeTransaction together, and both grids are reloaded with the same
    ''' upper row chosen again.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim strvalue As String
        strvalue = ClsDLDataManager.GetScalarValue("SELECT RecordFlag from DeducteeMasterRevised WHERE Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & strCurrentDeductee.ToString & "' and Quarter=" & RevisedQtr & " ")
        If strvalue = "R" Then
            MsgBox("Your case has been identified for prosecution. Please contact your jurisdictional TDS Assessing Officer for further details.", MsgBoxStyle.OkOnly, ApplicationName)
        Else
            Dim row As Integer
            ' Index of the current deductee row, taken before the reloads so that column 6 of the
            ' same row can be marked afterwards; CurrentRow must not be Nothing here.
            row = DGDeducteePan.CurrentRow.Index

            ' A blank box shows a prompt. A malformed PAN returns silently here, since the format
            ' message comes only from the KeyPress and Leave handlers.
            If Trim(TextBox4.Text) = "" Then
                ShowMessage("Enter New Pan Number...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                TextBox4.Focus()
                Exit Sub
            ElseIf Not pancheck.Panformatcheck(Trim(TextBox4.Text)) Then
                Exit Sub
            Else
                ' First pass over the detail rows: rows with PanCountUpdate above 1 that carry a
                ' PAN are unticked and blanked, and the PAN of each remaining ticked row is
                ' rechecked. One malformed PAN aborts the save before any statement is built.
                For iloop As Integer = 0 To DGUpdatePanGrid.RowCount - 1

                    If Trim(DGUpdatePanGrid.Rows(iloop).Cells(12).Value.ToString) <> "" Then
                        If DGUpdatePanGrid.Rows(iloop).Cells("PanCountUpdate").Value > 1 Then
                            DGUpdatePanGrid.Rows(iloop).Cells(0).Value = False
                            If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                                DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                            Else
                                DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                            End If
                        End If
                    End If


                    If DGUpdatePanGrid.Rows(iloop).Cells(0).Value = True Then

                        If Not Trim(DGUpdatePanGrid.Rows(iloop).Cells(12).Value.ToString) = "" Then
                            If Not pancheck.Panformatcheck(Trim(DGUpdatePanGrid.Rows(iloop).Cells(12).Value.ToString)) Then
                                Exit Sub
                            End If
                        End If
                    End If
                Next

            End If


            ' Statements are only collected here; nothing reaches the database until the single
            ' executeTransaction call after both loops.
            Dim lststr As New ArrayList
            Dim strsql As String = ""
            Dim transactionno As String = ""
            Dim seqno As Integer

            ' Second pass: each ticked row with a non-blank column 12 adds the two master-flag
            ' updates, then one or two record updates per matching transaction or salary line.
            ' With several qualifying rows the master updates are repeated, each copy setting the
            ' same 'U' and 'PU' values.
            For iloop As Integer = 0 To DGUpdatePanGrid.RowCount - 1

                If DGUpdatePanGrid.Rows(iloop).Cells(0).Value = True Then
                    If Trim(DGUpdatePanGrid.Rows(iloop).Cells(12).Value.ToString) <> "" Then

                        ' The revised master row for this deductee and quarter gets RecordFlag 'U'
                        ' and PanUpdateFlag 'PU'; the next list load reads that flag to show the
                        ' UPDATE marker and count.
                        strsql = "Update DeducteeMasterRevised Set "
                        strsql = strsql + " RecordFlag = 'U' , "
                        strsql = strsql + " PanUpdateFlag='PU'  "
                        ' Quarter is inserted unquoted, so RevisedQtr must be numeric. The
                        ' DeducteeMaster statement below filters only on organisation and
                        ' deductee, so it marks the deductee across all periods.
                        strsql = strsql + " where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & strCurrentDeductee.ToString & "' and Quarter=" & RevisedQtr & " "
                        lststr.Add(strsql)


                        '=============== PanUpadte in Deductee Master Table =================
                        strsql = "Update DeducteeMaster Set "
                        strsql = strsql + " RecordFlag = 'U' , "
                        strsql = strsql + " PanUpdateFlag='PU'  "
                        strsql = strsql + " where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & strCurrentDeductee.ToString & "'  "
                        lststr.Add(strsql)

                        Dim tempdt As New DataTable

                        ' Rows tagged "SD" come from salary details and all others from deductee
                        ' transactions. Both queries alias their columns to Transactionid,
                        ' DD_FVU_dd_sequenceno and ChNo, so the loop below reads either result the
                        ' same way.
                        If Trim(DGUpdatePanGrid.Rows(iloop).Cells("SD_TDDetails").Value.ToString).ToUpper <> "SD" Then
                            tempdt = ClsDLDataManager.getTable("SELECT DT.Transactionid, DT.DD_FVU_dd_sequenceno, H.FVu_ch_sequenceno AS ChNo FROM DeducteeTransactionsRevised AS DT INNER JOIN HeadEntryTaxDepositRevised AS H ON DT.Challanid = H.Challanid where DT.Orgid='" & My.Settings.gCurrentOrgID & "' and H.Orgid='" & My.Settings.gCurrentOrgID & "' and DT.DeducteeID='" & strCurrentDeductee.ToString & "' and DT.Finyear = " & gCurrentFinyear.ToString & " and DT.FormCode = '" & StrCmbFormCode & "'", True, False)
                        Else
                            ' The salary query has no form-code filter, so each of the employee's
                            ' salary lines for the year is a candidate, narrowed only by the SD
                            ' record number below.
                            tempdt = ClsDLDataManager.getTable("SELECT salaryId AS Transactionid, sd_fvu_lineno AS DD_FVU_dd_sequenceno, sd_fvu_sdno AS ChNo FROM EmployeesalaryDetailsRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and Empid='" & strCurrentDeductee.ToString & "' and Finyear = " & gCurrentFinyear.ToString & " ", True, False)
                        End If
                        For Each dr As DataRow In tempdt.Rows
                            ' One grid row stands for a whole challan or SD record, so only
                            ' records whose number equals the row's "Challan No / SD Record No"
                            ' are updated. Both sides go through Convert.ToString, so a grid value
                            ' 3 matches a ChNo of 3, and a null on either side becomes an empty
                            ' string.
                            If Convert.ToString(dr("ChNo")) <> Convert.ToString(DGUpdatePanGrid.Rows(iloop).Cells("Challan No / SD Record No").Value) Then Continue For


                            If Trim(DGUpdatePanGrid.Rows(iloop).Cells("SD_TDDetails").Value.ToString).ToUpper <> "SD" Then

                                transactionno = dr("Transactionid").ToString
                                ' The sequence number is read as text and converted implicitly to
                                ' the Integer seqno, so a non-numeric value raises a conversion
                                ' error here.
                                seqno = dr("DD_FVU_dd_sequenceno").ToString

                                '======================================================== For Update PanNoRv Column ===
                                strsql = "Update DeducteeTransactionsRevised Set "
                                ' The PAN written is the text of TextBox4 after QReplace, not
                                ' column 12 of the row; column 12 only decides whether the row is
                                ' included.
                                strsql = strsql + " PanNoRv='" & QReplace(Trim(TextBox4.Text)) & "' , "
                                strsql = strsql + " PanUpdateFlag='PU'  "
                                strsql = strsql + " where Orgid='" & My.Settings.gCurrentOrgID & "' and "
                                strsql = strsql + " Transactionid='" + transactionno + "' and DeducteeID='" & strCurrentDeductee.ToString & "'  "
                                strsql = strsql + " and Finyear = " + gCurrentFinyear.ToString + " and DD_FVU_dd_sequenceno =" + seqno.ToString + " "
                                strsql = strsql + " and formcode = '" + StrCmbFormCode + "'  "
                                lststr.Add(strsql)
                                '======================================================== For Update PanNoRv Column ===

                                '=============== PanUpadte in Deductee Transaction Table 2013 =================
                                Select Case gCurrentFinyear
                                    ' Years from 2013 on flag the record in
                                    ' DeducteeTransactions2013 and earlier years in
                                    ' DeducteeTransactions; for example, a financial year of 2012
                                    ' takes the Case Else branch. Only the revised table receives
                                    ' the PAN itself.
                                    Case Is >= 2013
                                        strsql = "Update DeducteeTransactions2013 Set "
                                        strsql = strsql + " PanUpdateFlag='PU'  "
                                        strsql = strsql + " where Orgid='" & My.Settings.gCurrentOrgID & "' and "
                                        strsql = strsql + " Transactionid='" + transactionno + "' and DeducteeID='" & strCurrentDeductee.ToString & "'  "
                                        strsql = strsql + " and Finyear = " + gCurrentFinyear.ToString + " and DD_FVU_dd_sequenceno =" + seqno.ToString + " "
                                        strsql = strsql + " and formcode = '" + StrCmbFormCode + "' "
                                        lststr.Add(strsql)

                                    Case Else
                                        strsql = "Update DeducteeTransactions Set "
                                        strsql = strsql + " PanUpdateFlag='PU'  "
                                        strsql = strsql + " where Orgid='" & My.Settings.gCurrentOrgID & "' and "
                                        strsql = strsql + " Transactionid='" + transactionno + "' and DeducteeID='" & strCurrentDeductee.ToString & "'  "
                                        strsql = strsql + " and Finyear = " + gCurrentFinyear.ToString + " and DD_FVU_dd_sequenceno =" + seqno.ToString + " "
                                        strsql = strsql + " and formcode = '" + StrCmbFormCode + "' "
                                        lststr.Add(strsql)

                                End Select

                            Else

                                ' For salary records, the revised salary table gets the PAN and
                                ' the flag, while the base EmployeesalaryDetails table gets only
                                ' the 'PU' flag; both are matched on salary id and line number.
                                transactionno = dr("Transactionid").ToString
                                seqno = dr("DD_FVU_dd_sequenceno").ToString
                                strsql = "Update EmployeesalaryDetailsRevised Set "
                                strsql = strsql + " PanNoRv='" & QReplace(Trim(TextBox4.Text)) & "' , "
                                strsql = strsql + " PanUpdateFlag='PU'  "
                                strsql = strsql + " where Orgid='" & My.Settings.gCurrentOrgID & "' and Empid='" & strCurrentDeductee.ToString & "' and Finyear = " + gCurrentFinyear.ToString + " and salaryId='" + transactionno + "' and sd_fvu_lineno=" + seqno.ToString + "  "
                                lststr.Add(strsql)
                                '=============== PanUpadte in Employee salary Master Table =================
                                strsql = "Update EmployeesalaryDetails Set "
                                strsql = strsql + " PanUpdateFlag='PU'  "
                                strsql = strsql + " where Orgid='" & My.Settings.gCurrentOrgID & "' and Empid='" & strCurrentDeductee.ToString & "' and Finyear = " + gCurrentFinyear.ToString + " and salaryId='" + transactionno + "' and sd_fvu_lineno=" + seqno.ToString + " "
                                lststr.Add(strsql)
                            End If


                        Next
                    End If
                End If
            Next

            ' With no statements nothing is written and the count label is rewritten unchanged. If
            ' executeTransaction returns False, no success message appears, though the reload
            ' below still runs DGPanEnterClick, which leaves edit mode.
            If lststr.Count > 0 Then
                If ClsDLDataManager.executeTransaction(lststr) = True Then
                    ShowMessage("Record Update Successfully...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' Strips the parentheses from the update count and adds one: " (4)" becomes "
                    ' 4", Val ignores the leading space, and the label becomes "(5)". The reload
                    ' below recounts from the database and sets the label again.
                    lblUpdatePan.Text = "(" & Val(Replace(Replace(lblUpdatePan.Text, ")", "", 1, -1, CompareMethod.Text), "(", "", 1, -1, CompareMethod.Text)) + 1 & ")"

                    ' Column 6 carries the "UPDATE" marker that FillDeducteePanGrid sets; like the
                    ' label, it is recomputed by the reload below.
                    DGDeducteePan.Rows(row).Cells(6).Value = "Update"

                    UpdateDeducteePanGrid(strOrgid, strCurrentDeductee, gCurrentFinyear)
                    Call Clearcontrol(GroupBox1)
                    Call Desablecontrol(GroupBox1)
                    Call Desablecontrol(GroupBox2)
                    btnModify.Visible = True
                    btnSave.Visible = False
                End If
            Else
                ' Same parsing without the increment, so " (4)" becomes "(4)" and only the leading
                ' space is lost.
                lblUpdatePan.Text = "(" & Val(Replace(Replace(lblUpdatePan.Text, ")", "", 1, -1, CompareMethod.Text), "(", "", 1, -1, CompareMethod.Text)) & ")"
                UpdateDeducteePanGrid(strOrgid, strCurrentDeductee, gCurrentFinyear)
                Call Clearcontrol(GroupBox1)
                Call Desablecontrol(GroupBox1)
                Call Desablecontrol(GroupBox2)
                btnModify.Visible = True
                btnSave.Visible = False
                DGDeducteePan.Rows(row).Cells(6).Value = ""
            End If

            ' The selected row's index survives the reload and is reapplied by position.
            ' FillDeducteePanGrid rereads txtSearch, so the same filter applies again, but the
            ' same deductee is chosen only if it keeps that index; SelectedRows must not be empty
            ' here.
            Dim rowno As Object
            rowno = DGDeducteePan.SelectedRows(0).Index
            FillDeducteePanGrid(strOrgid, gCurrentFinyear)
            Call DGPanEnterClick(rowno)
            DGDeducteePan.Rows(rowno).IsSelected = True
            DGDeducteePan.Rows(rowno).IsCurrent = True

        End If
    End Sub

    ''' <summary>
    ''' Index 0 means no filter: the search box and its buttons are hidden, Panel1 moves into the
    ''' box's place, and the full list is reloaded. Indexes 1 (name) and 2 (PAN) only reveal the box
    ''' and buttons; the search itself runs from btnGo.
    ''' </summary>
    Private Sub cmbSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSearch.SelectedIndexChanged
        '======= Function for changing the Combo box Selected index =========
        Select Case cmbSearch.SelectedIndex
            Case 0
                Panel1.Left = txtSearch.Left
                txtSearch.Text = ""
                txtSearch.Visible = False
                btnClear.Visible = False
                btnGo.Visible = False
                '======Code Fill Grid Function CAlling =======================
                FillDeducteePanGrid(strOrgid, gCurrentFinyear)
                '============================================================
            Case 1, 2
                Panel1.Left = txtSearch.Left + txtSearch.Width
                txtSearch.Visible = True
                btnClear.Visible = True
                btnGo.Visible = True
        End Select
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to 0 can itself start the SelectedIndexChanged handler, which also
    ''' reloads. The explicit reload after clearing the text keeps the list unfiltered even when the
    ''' index was already 0.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        cmbSearch.SelectedIndex = 0
        txtSearch.Text = ""
        txtSearch.Visible = False
        FillDeducteePanGrid(strOrgid, gCurrentFinyear)
        If (DGDeducteePan.RowCount > 0) Then
            Call DGPanEnterClick(0)
        End If
    End Sub

    ''' <summary>
    ''' FillDeducteePanGrid reads the filter from txtSearch and picks the name or PAN query from
    ''' cmbSearch itself; the first row of the result is then chosen automatically.
    ''' </summary>
    Private Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click
        '======Code Fill Grid Function CAlling =======================
        FillDeducteePanGrid(strOrgid, gCurrentFinyear, txtSearch.Text)
        '============================================================
        If (DGDeducteePan.RowCount > 0) Then
            Call DGPanEnterClick(0)
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the per-row rules after a tick is toggled, then sets ChkAll. Rows whose
    ''' PanCountUpdate is above 1 and rows in FVUMode "F" get a blank column 12, and a count-above-1
    ''' row that already carried a PAN is also unticked. iCheck ends True only when the last row has
    ''' a count of 0 or 1 and a mode other than "F"; ChkAll is then cleared to "Check All",
    ''' otherwise it is checked and labelled "Clear".
    ''' </summary>
    Private Sub CheckSelect()
        DGUpdatePanGrid.Select()
        DGUpdatePanGrid.Focus()
        cCheck = False
        iCheck = False
        For iloop As Integer = 0 To DGUpdatePanGrid.Rows.Count - 1
            ' The Nothing case and the blank-text case below apply the same rules; the Nothing
            ' test comes first because calling ToString on an untouched cell holding Nothing would
            ' fail.
            If DGUpdatePanGrid.Rows(iloop).Cells(12).Value Is Nothing Then
                If CInt(DGUpdatePanGrid.Rows(iloop).Cells("PanCountUpdate").Value.ToString) > 1 Then
                    iCheck = False

                    If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                    Else
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                    End If

                Else
                    If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                        iCheck = False
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                    Else
                        iCheck = True
                    End If
                End If
            Else
                If Len(DGUpdatePanGrid.Rows(iloop).Cells(12).Value.ToString.Trim) = 0 Then
                    If CInt(DGUpdatePanGrid.Rows(iloop).Cells("PanCountUpdate").Value.ToString) > 1 Then
                        iCheck = False

                        If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                            DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                        Else
                            DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                        End If
                    Else
                        If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                            iCheck = False
                            DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                        Else
                            iCheck = True
                        End If
                    End If
                Else
                    ' A row that already holds a PAN but has PanCountUpdate above 1 is both
                    ' blanked and unticked, so Save leaves it out.
                    If CInt(DGUpdatePanGrid.Rows(iloop).Cells("PanCountUpdate").Value.ToString) > 1 Then
                        iCheck = False

                        If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                            DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                        Else
                            DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                        End If
                        DGUpdatePanGrid.Rows(iloop).Cells(0).Value = False
                    Else
                        If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                            iCheck = False
                            DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                        Else
                            iCheck = True
                        End If

                    End If

                End If
            End If


        Next

        ' cCheck is set False at the start and never changed here, so the first two branches give
        ' the same result. Changing ChkAll.Checked can start ChkAll_CheckedChanged, which writes
        ' the box state into the tick column of the rows and calls updatePanNo, so the final tick
        ' pattern can come from that handler rather than from the loop above.
        If iCheck = True And cCheck = True Then
            bCheck = True
            ChkAll.Checked = False
            ChkAll.Text = "Check All"
            iCheck = False
        ElseIf iCheck = True And cCheck = False Then
            bCheck = True
            ChkAll.Checked = False
            ChkAll.Text = "Check All"
            iCheck = False
        Else
            iCheck = True
            bCheck = True
            ChkAll.Checked = True
            ChkAll.Text = "Clear"
            iCheck = False
        End If


    End Sub

    ''' <summary>
    ''' Loads one deductee's detail rows into DGUpdatePanGrid. The outer SELECT DISTINCT leaves out
    ''' Transactionid and Line No, so all transactions under one challan, or lines under one SD
    ''' record, collapse into a single grid row keyed by "Challan No / SD Record No"; Save expands
    ''' each row back to its records by that number. Entries with recordflag 'A' are excluded.
    ''' </summary>
    Private Sub UpdateDeducteePanGrid(ByVal orgid As String, ByVal strDeducteeid As String, ByVal Finyear As Integer)
        SortBy = "HeadEntryTaxDepositRevised.FVu_ch_sequenceno, DT.DD_FVU_DD_Sequenceno"
        dt = New DataTable
        DGUpdatePanGrid.DataSource = Nothing
        sSql = ""
        ' Only for form 24Q in quarter 4 does the UNION add the employee's salary-detail records,
        ' tagged 'SD'; other forms and quarters list only the 'TD' transaction rows.
        If StrCmbFormCode = "24Q" And RevisedQtr = 4 Then
            sSql = ""
            sSql = " Select DISTINCT Z.DeducteeId, Z.PanRefNumber,Z.PanUpdateFlag ,Z.[Record Flag] ,"
            sSql += " Z.[Challan No / SD Record No] , Z.[Name], Z.[Submitted Pan], "
            sSql += " Z.[SD_TDDetails] ,z.[PanCountUpdate],z.[FVUMode] "
            sSql += " from ("
            sSql += " SELECT  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.PanRefNumber,DT.PanUpdateFlag ,"
            sSql += " DT.RecordFlag as [Record Flag] ,HeadEntryTaxDepositRevised.FVu_ch_sequenceno as [Challan No / SD Record No] , "
            sSql += " DT.DD_FVU_DD_Sequenceno as [Line No], "
            sSql += " DT.DDNameT as [Name], DeducteeMasterRevised.PAN  as [Submitted Pan] ,'TD' as SD_TDDetails, "
            ' The transaction's own PanCountUpdate wins, and when it is null the revised master's
            ' value is used; this value decides whether a row may take a new PAN.
            sSql += " IIF(DT.[PanCountUpdate] Is Null  , DeducteeMasterRevised.[PanCountUpdate] , DT.[PanCountUpdate] )  as [PanCountUpdate],DT.[FVUMode] "
            sSql += " FROM ((DeducteeTransactionsRevised AS DT "
            sSql += " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
            sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
            sSql += " WHERE DT.Orgid = '" & orgid & "' and Dt.Deducteeid='" & strDeducteeid & "' "
            sSql += " and HeadEntryTaxDepositRevised.recordflag<>'A' "
            sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and DT.Finyear = " & Finyear & " "
            sSql += " and DT.FormCode = '" & StrCmbFormCode & "' " & " and DT.recordflag<>'A' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
            sSql += " union"
            sSql += " SELECT  EDT.empid as DeducteeId, EDT.salaryid as Transactionid ,DeducteeMasterRevised.PanRefNumber,EDT.PanUpdateFlag ,"
            sSql += " EDT.RecordFlag as [Record Flag] ,EDT.sd_fvu_sdno as [Challan No / SD Record No] , EDT.[sd_Fvu_lineno] as [Line No], "
            sSql += " DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN  as [Submitted Pan], 'SD' as SD_TDDetails , "
            sSql += " IIF(EDT.[PanCountUpdate] is Null , DeducteeMasterRevised.[PanCountUpdate] ,EDT.[PanCountUpdate]) as [PanCountUpdate],EDT.[FVUMode] "
            sSql += " FROM (EmployeesalaryDetailsRevised AS EDT "
            sSql += " INNER JOIN DeducteeMasterRevised ON EDT.empid = DeducteeMasterRevised.DeducteeID ) "
            sSql += " where EDT.Orgid = '" & orgid & "' and EDT.empid='" & strDeducteeid & "' "
            sSql += " and EDT.Finyear = " & Finyear & "  and EDT.recordflag<>'A' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
            sSql += ") Z ORDER BY Z.[Challan No / SD Record No] "
        Else
            sSql = ""
            sSql = " Select DISTINCT Z.DeducteeId, Z.PanRefNumber,Z.PanUpdateFlag ,Z.[Record Flag] ,Z.[Challan No / SD Record No] , Z.[Name], Z.[Submitted Pan], Z.[SD_TDDetails] ,z.[PanCountUpdate],Z.[FVUMode]"
            sSql += " from ("
            sSql += " SELECT  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.PanRefNumber,DT.PanUpdateFlag ,DT.RecordFlag as [Record Flag] , "
            sSql += " HeadEntryTaxDepositRevised.FVu_ch_sequenceno as [Challan No / SD Record No] , DT.DD_FVU_DD_Sequenceno as [Line No], "
            sSql += " DT.DDNameT as [Name], DeducteeMasterRevised.PAN  as [Submitted Pan] ,'TD' as SD_TDDetails , "
            sSql += " IIF(DT.[PanCountUpdate] Is Null  , DeducteeMasterRevised.[PanCountUpdate] , DT.[PanCountUpdate] )  as [PanCountUpdate] ,DT.[FVUMode] "
            sSql += " FROM ((DeducteeTransactionsRevised AS DT "
            sSql += " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
            sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
            ' This branch also ties the challan to the same organisation through the join, whereas
            ' the 24Q quarter-4 branch filters the challan's Orgid in the WHERE clause.
            sSql += " and DT.Orgid=HeadEntryTaxDepositRevised.Orgid "
            sSql += " where DT.Orgid = '" & orgid & "' "
            sSql += " and Dt.Deducteeid='" & strDeducteeid & "' and HeadEntryTaxDepositRevised.recordflag<>'A' "
            sSql += " and DT.Finyear = " & Finyear & " "
            sSql += " and DT.FormCode = '" & StrCmbFormCode & "' " & " and DT.recordflag<>'A'  and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
            sSql += " ) Z ORDER BY Z.[Challan No / SD Record No] "
        End If

        ' Make column editable
        dt = ClsDLDataManager.getTable(sSql, True, False)
        ' Clears ReadOnly on each column of the fetched table before binding, so values in the
        ' bound columns can be changed through the grid.
        For Each column As DataColumn In dt.Columns
            column.ReadOnly = False
        Next

        ' With no rows, DataGridFormat is skipped and the grid keeps the Nothing data source set
        ' above, so the handlers see RowCount 0. The query yields ten columns while the handlers
        ' use cells 0 and 12, so that wider layout has to come from DataGridFormat.
        If dt.Rows.Count > 0 Then
            DataGridFormat(DGUpdatePanGrid, dt, False)
        End If
    End Sub

    ''' <summary>
    ''' Fills the deductee list. Text in txtSearch selects a search, with cmbSearch choosing a name
    ''' prefix (index 1) or an exact PAN (index 2); form 24Q in quarter 4 adds employees from
    ''' EmployeesalaryDetails through a UNION, and transactions flagged 'A' are excluded. The split
    ''' on year 2013 changes the query only for the PAN search outside 24Q quarter 4.
    ''' </summary>
    Private Sub FillDeducteePanGrid(ByVal orgid As String, ByVal Finyear As Integer, Optional ByVal stxtsearch As String = "")
        SortBy = "DeducteeMaster.FirstName"
        dt = New DataTable
        DGDeducteePan.DataSource = Nothing

        ' LoadCheck becomes True only when the query returns rows.
        LoadCheck = False
        ' A search runs only when txtSearch has text. If it has text while cmbSearch is at index
        ' 0, neither case matches and sSql keeps the previous query's text.
        If Len(txtSearch.Text) > 0 Then
            '==========Code For finding Combo box Selected index======
            Select Case cmbSearch.SelectedIndex
                Case 1
                    '==============For Name Search ================================
                    Dim Name As String = ""
                    ' QReplace is applied to the typed name before it is placed inside the quoted
                    ' LIKE pattern.
                    Name = QReplace(txtSearch.Text)

                    If StrCmbFormCode = "24Q" And RevisedQtr = 4 Then
                        sSql = ""
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                ' The inner query computes PancountUpdate, but the outer SELECT
                                ' replaces it with an empty string, so in every variant of this
                                ' method the list's PancountUpdate column is blank.
                                sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                                sSql += " from ("
                                sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(DT.PancountUpdate,0)=0, 0, DT.PancountUpdate) As PancountUpdate  , "
                                sSql += " DeducteeMasterRevised.PANUpdateFlag"
                                sSql += " FROM (DeducteeTransactionsRevised AS DT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
                                sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                                sSql += " where DT.Orgid = '" & orgid & "'  "
                                sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & " "
                                sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " AND DT.RecordFlag<>'A' "

                                sSql += " Union"
                                sSql += " SELECT eDT.empid as DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(eDT.PancountUpdate,0)=0, 0, eDT.PancountUpdate) As PancountUpdate  ,"
                                sSql += " DeducteeMasterRevised.PANUpdateFlag "
                                sSql += " FROM (EmployeesalaryDetails AS eDT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON eDT.empid = DeducteeMasterRevised.DeducteeID ) "
                                sSql += " where eDT.Orgid = '" & orgid & "'  "
                                sSql += " and eDT.Finyear = " & Finyear & "  and DeducteeMasterRevised.Quarter=" & RevisedQtr & "  "
                                ' The name filter is a prefix match: typing "Ra" lists deductees
                                ' whose name starts with "Ra". The salary half of the union
                                ' filters on the master's RecordFlag rather than on the salary
                                ' row's.
                                sSql += " AND DeducteeMasterRevised.RecordFlag<>'A') Z  where z.Name Like '" & Name & "%' "

                            Case Else
                                sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                                sSql += " from ("
                                sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(DT.PancountUpdate,0)= 0, 0, DT.PancountUpdate) As PancountUpdate, "
                                sSql += " DeducteeMasterRevised.PANUpdateFlag"
                                sSql += " FROM (DeducteeTransactionsRevised AS DT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
                                sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                                sSql += " where DT.Orgid = '" & orgid & "'  "
                                sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & " "
                                sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " AND DT.RecordFlag<>'A' "

                                sSql += " Union"
                                sSql += " SELECT eDT.empid as DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(eDT.PancountUpdate,0)=0, 0, eDT.PancountUpdate) As PancountUpdate  ,"
                                sSql += " DeducteeMasterRevised.PANUpdateFlag "
                                sSql += " FROM (EmployeesalaryDetails AS eDT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON eDT.empid = DeducteeMasterRevised.DeducteeID ) "
                                sSql += " where eDT.Orgid = '" & orgid & "'  "
                                sSql += " and eDT.Finyear = " & Finyear & "  and DeducteeMasterRevised.Quarter=" & RevisedQtr & "  "
                                sSql += " AND DeducteeMasterRevised.RecordFlag<>'A') Z  where z.Name Like '" & Name & "%' "

                        End Select

                    Else
                        sSql = ""
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                                sSql += " from ("
                                sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(DT.PancountUpdate,0)=0, 0, DT.PancountUpdate) As PancountUpdate  , "
                                sSql += " DeducteeMasterRevised.PANUpdateFlag "
                                sSql += " FROM (DeducteeTransactionsRevised AS DT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
                                sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                                sSql += " where DT.Orgid = '" & orgid & "'  "
                                sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' "
                                sSql += " and DT.Finyear = " & Finyear & " "
                                sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                                sSql += " AND DT.RecordFlag<>'A') Z  where z.Name Like '" & Name & "%' "
                            Case Else
                                sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                                sSql += " from ("
                                sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(DT.PancountUpdate,0)=0, 0, DT.PancountUpdate) As PancountUpdate, "
                                sSql += " DeducteeMasterRevised.PANUpdateFlag "
                                sSql += " FROM (DeducteeTransactionsRevised AS DT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
                                sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                                sSql += " where DT.Orgid = '" & orgid & "'  "
                                sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' "
                                sSql += " and DT.Finyear = " & Finyear & " "
                                sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                                sSql += " AND DT.RecordFlag<>'A') Z  where z.Name Like '" & Name & "%' "
                        End Select
                    End If

                Case 2
                    '==============For Pan No Search ================================
                    txtSearch.CharacterCasing = CharacterCasing.Upper
                    If Not pancheck.Panformatcheck(Trim(txtSearch.Text)) Then
                        ShowMessage("Enter Correct Pan Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                    If StrCmbFormCode = "24Q" And RevisedQtr = 4 Then
                        sSql = ""
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                                sSql += " from ("
                                sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(DT.PancountUpdate,0) = 0, 0, DT.PancountUpdate) As PancountUpdate  , "
                                sSql += " DeducteeMasterRevised.PANUpdateFlag "
                                sSql += " FROM (DeducteeTransactionsRevised AS DT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID  ) "
                                sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                                sSql += " where DT.Orgid = '" & orgid & "'  "
                                sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & " "
                                sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " AND DT.RecordFlag<>'A' "

                                sSql += " Union"
                                sSql += " SELECT eDT.empid as DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(eDT.PancountUpdate,0) = 0, 0, eDT.PancountUpdate) As PancountUpdate, "
                                sSql += " DeducteeMasterRevised.PANUpdateFlag "
                                sSql += " FROM (EmployeesalaryDetails AS eDT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON eDT.empid = DeducteeMasterRevised.DeducteeID ) "
                                sSql += " where eDT.Orgid = '" & orgid & "'  "
                                sSql += " and eDT.Finyear = " & Finyear & "  and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                                sSql += " AND DeducteeMasterRevised.RecordFlag<>'A') Z  where z.Pan='" & QReplace(txtSearch.Text) & "' "
                            Case Else
                                sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                                sSql += " from ("
                                sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(DT.PancountUpdate,0) = 0, 0, DT.PancountUpdate) As PancountUpdate  , "
                                sSql += " DeducteeMasterRevised.PANUpdateFlag "
                                sSql += " FROM (DeducteeTransactionsRevised AS DT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID  ) "
                                sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                                sSql += " where DT.Orgid = '" & orgid & "'  "
                                sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & " "
                                sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " AND DT.RecordFlag<>'A' "

                                sSql += " Union"
                                sSql += " SELECT eDT.empid as DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(eDT.PancountUpdate,0) = 0, 0, eDT.PancountUpdate) As PancountUpdate, "
                                sSql += " DeducteeMasterRevised.PANUpdateFlag "
                                sSql += " FROM (EmployeesalaryDetails AS eDT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON eDT.empid = DeducteeMasterRevised.DeducteeID ) "
                                sSql += " where eDT.Orgid = '" & orgid & "'  "
                                sSql += " and eDT.Finyear = " & Finyear & "  and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                                sSql += " AND DeducteeMasterRevised.RecordFlag<>'A') Z  where z.Pan='" & QReplace(txtSearch.Text) & "' "
                        End Select

                    Else

                        sSql = ""
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                ' Unlike the other variants, this one has no DISTINCT subquery: it
                                ' compares the trimmed PAN with the master PAN directly and uses
                                ' EXISTS to require a challan belonging to the same organisation.
                                sSql = "SELECT DISTINCT DT.DeducteeId, DM.FirstName AS [Name], DM.PAN, DM.Panvalidflag, '' AS PancountUpdate, DM.PANUpdateFlag "
                                sSql += "FROM DeducteeTransactionsRevised AS DT INNER JOIN DeducteeMasterRevised AS DM ON DT.DeducteeId = DM.DeducteeID "
                                sSql += String.Format("WHERE DM.PAN = '{0}' AND DM.Quarter = {1} AND DT.Orgid = '{2}' AND DT.Finyear = {3} ", QReplace(txtSearch.Text.Trim()), RevisedQtr, orgid, Finyear)
                                sSql += String.Format("AND DT.FormCode = '{0}' AND EXISTS (SELECT 1  FROM HeadEntryTaxDepositRevised AS HETD ", StrCmbFormCode)
                                sSql += String.Format("WHERE HETD.Challanid = DT.Challanid AND HETD.Orgid = '{0}') AND DT.RecordFlag<>'A';", orgid)

                            Case Else
                                sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                                sSql += " from ("
                                sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                                sSql += " DeducteeMasterRevised.Panvalidflag, "
                                sSql += " iif(isnull(DT.PancountUpdate,0)=0, 0, DT.PancountUpdate) As PancountUpdate  , "
                                sSql += " DeducteeMasterRevised.PANUpdateFlag "
                                sSql += " FROM (DeducteeTransactionsRevised AS DT "
                                sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
                                sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                                sSql += " where DT.Orgid = '" & orgid & "'  "
                                sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & " "
                                sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.quarter=" & RevisedQtr & " "
                                sSql += " AND DT.RecordFlag<>'A') Z  where z.Pan='" & QReplace(txtSearch.Text) & "' "
                        End Select


                    End If

            End Select
        Else
            If StrCmbFormCode = "24Q" And RevisedQtr = 4 Then
                sSql = ""
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                        sSql += " from ("
                        sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                        sSql += " DeducteeMasterRevised.Panvalidflag, "
                        sSql += " iif(isnull(DT.PancountUpdate,0)=0, 0, DT.PancountUpdate) As PancountUpdate , "
                        sSql += " DeducteeMasterRevised.PANUpdateFlag "
                        sSql += " FROM (DeducteeTransactionsRevised AS DT "
                        sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
                        sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                        sSql += " where DT.Orgid = '" & orgid & "'  "
                        sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & " "
                        sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " AND DT.RecordFlag<>'A' "

                        sSql += " Union"
                        sSql += " SELECT eDT.empid as DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                        sSql += " DeducteeMasterRevised.Panvalidflag, "
                        sSql += " iif(isnull(eDT.PancountUpdate,0)=0, 0, eDT.PancountUpdate) As PancountUpdate , "
                        sSql += " DeducteeMasterRevised.PANUpdateFlag "
                        sSql += " FROM (EmployeesalaryDetails AS eDT "
                        sSql += " INNER JOIN DeducteeMasterRevised ON eDT.empid = DeducteeMasterRevised.DeducteeID ) "
                        sSql += " where eDT.Orgid = '" & orgid & "'  "
                        sSql += " and eDT.Finyear = " & Finyear & "  and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                        sSql += " AND DeducteeMasterRevised.RecordFlag<>'A') Z  order by z.Name"
                    Case Else
                        sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                        sSql += " from ("
                        sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                        sSql += " DeducteeMasterRevised.Panvalidflag, "
                        sSql += " iif(isnull(DT.PancountUpdate,0)=0, 0, DT.PancountUpdate) As PancountUpdate , "
                        sSql += " DeducteeMasterRevised.PANUpdateFlag "
                        sSql += " FROM (DeducteeTransactionsRevised AS DT "
                        sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
                        sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                        sSql += " where DT.Orgid = '" & orgid & "'  "
                        sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & " "
                        sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " AND DT.RecordFlag<>'A' "

                        sSql += " Union"
                        sSql += " SELECT eDT.empid as DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                        sSql += " DeducteeMasterRevised.Panvalidflag, "
                        sSql += " iif(isnull(eDT.PancountUpdate,0)=0, 0, eDT.PancountUpdate) As PancountUpdate , "
                        sSql += " DeducteeMasterRevised.PANUpdateFlag "
                        sSql += " FROM (EmployeesalaryDetails AS eDT "
                        sSql += " INNER JOIN DeducteeMasterRevised ON eDT.empid = DeducteeMasterRevised.DeducteeID ) "
                        sSql += " where eDT.Orgid = '" & orgid & "'  "
                        sSql += " and eDT.Finyear = " & Finyear & "  and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                        sSql += " AND DeducteeMasterRevised.RecordFlag<>'A') Z  order by z.Name"
                End Select

            Else
                sSql = ""
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                        sSql += " from ("
                        sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                        sSql += " DeducteeMasterRevised.Panvalidflag, "
                        sSql += " iif(isnull(DT.PancountUpdate,0)=0, 0, DT.PancountUpdate) As PancountUpdate , "
                        sSql += " DeducteeMasterRevised.PANUpdateFlag "
                        sSql += " FROM (DeducteeTransactionsRevised AS DT "
                        sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
                        sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                        sSql += " where DT.Orgid = '" & orgid & "'  "
                        sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & " "
                        sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                        sSql += " AND DT.RecordFlag<>'A') Z  order by z.Name"
                    Case Else
                        sSql = " Select Distinct z.DeducteeId, z.[Name], z.PAN , z.Panvalidflag ,'' as PancountUpdate , z.PANUpdateFlag "
                        sSql += " from ("
                        sSql += " SELECT Distinct DT.DeducteeId, DeducteeMasterRevised.FirstName as [Name], DeducteeMasterRevised.PAN , "
                        sSql += " DeducteeMasterRevised.Panvalidflag, "
                        sSql += " iif(isnull(DT.PancountUpdate,0)=0, 0, DT.PancountUpdate) As PancountUpdate , "
                        sSql += " DeducteeMasterRevised.PANUpdateFlag "
                        sSql += " FROM (DeducteeTransactionsRevised AS DT "
                        sSql += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
                        sSql += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                        sSql += " where DT.Orgid = '" & orgid & "'  "
                        sSql += " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & " "
                        sSql += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                        sSql += " AND DT.RecordFlag<>'A') Z  order by z.Name"
                End Select

            End If
        End If

        dt = ClsDLDataManager.getTable(sSql, True, False)

        ' When nothing is found the message is shown, but the loop and label updates below still
        ' run and set both counts to 0.
        If dt.Rows.Count > 0 Then
            Call DataGridFormat(DGDeducteePan, dt, True)
            LoadCheck = True
        Else
            ShowMessage("No Record Found !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
        '============= for setting Invaliddate no. on load
        Dim countpan As Integer = 0
        Dim cpan As Integer = 0
        For iloop As Integer = 0 To DGDeducteePan.RowCount - 1
            ' PanvalidFlag is compared as text, so a Boolean False and the text "false" both match
            ' "False" under Option Compare Text. Such rows get a red Pan cell with white text and
            ' are counted for the invalid label.
            If Not IsDBNull(DGDeducteePan.Rows(iloop).Cells("PanvalidFlag").Value) Then
                Dim ss As String = Trim(DGDeducteePan.Rows(iloop).Cells("PanvalidFlag").Value).ToString
                If ss = "False" Then
                    countpan = countpan + 1
                    DGDeducteePan.Rows(iloop).Cells("Pan").Style.BackColor = Color.Red
                    DGDeducteePan.Rows(iloop).Cells("Pan").Style.ForeColor = Color.White
                    DGDeducteePan.Rows(iloop).Cells("Pan").Style.CustomizeFill = True

                End If

            End If
            '1================== for setting Pan Update No. in Grid [ Count & Column"UPDATE"] ↓↓↓
            If DGDeducteePan.Rows(iloop).Cells("PanUpdateFlag").Value.ToString.ToUpper = "PU" Then
                ' Column 6 lies beyond the six query columns and carries the "UPDATE" marker for
                ' deductees whose PanUpdateFlag is "PU", while cpan counts them; Revert clears
                ' that flag, which drops the marker on the next load.
                DGDeducteePan.Rows(iloop).Cells(6).Value = "UPDATE"
                cpan = cpan + 1

            Else
                DGDeducteePan.Rows(iloop).Cells(6).Value = ""
            End If
            '1================== for setting Pan Update No. in Grid [ Count ] ↑↑↑
        Next

        lblInvalidPan.Text = "Invalid Pan No. (" & countpan & ")"
        ' The count is written as " (n)", the format Save parses back with Val when it adjusts
        ' this label.
        lblUpdatePan.Text = " (" & cpan & ")"
        '============= for setting Invaliddate no. [countpan] on load
        DGUpdatePanGrid.Columns.Clear()
        DGUpdatePanGrid.DataSource = Nothing

    End Sub

    ''' <summary>
    ''' Brings column 12 in line with the ticks: ticked rows get the TextBox4 PAN in upper case
    ''' unless their FVUMode is "F", and every other row is blanked. A blank TextBox4 leaves the
    ''' grid as it is.
    ''' </summary>
    Private Sub updatePanNo()

        If Trim(TextBox4.Text) = "" Or Trim(TextBox4.Text) = Nothing Then
            Exit Sub
        Else
            For iloop As Integer = 0 To DGUpdatePanGrid.RowCount - 1
                If DGUpdatePanGrid.Rows(iloop).Cells(0).Value = True Then
                    If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                    Else
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = UCase(Trim(TextBox4.Text))
                    End If
                Else
                    If DGUpdatePanGrid.Rows(iloop).Cells("FVUMode").Value = "F" Then
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                    Else
                        DGUpdatePanGrid.Rows(iloop).Cells(12).Value = ""
                    End If
                End If

            Next
        End If
    End Sub

    Private Sub msgShEror()
        ShowMessage("Please enter the Correct pan Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    ''' <summary>
    ''' Loads the details of one deductee and leaves edit mode. An explicit index reads that row of
    ''' DGDeducteePan, while the default -1 reads CurrentRow. A row with an empty DeducteeID changes
    ''' nothing; otherwise the id is stored, ChkAll is reset, the lower grid is reloaded, the
    ''' update-count controls are shown when a detail row has PanCountUpdate above 1, and Save is
    ''' swapped back for Modify.
    ''' </summary>
    Private Sub DGPanEnterClick(Optional ByVal sind As Integer = -1)
        If Not sind = -1 Then

            ' This check covers only an empty list; callers must pass an index within the grid's
            ' rows.
            If DGDeducteePan.RowCount > 0 Then

                If Len(Convert.ToString(DGDeducteePan.Rows(sind).Cells("DeducteeID").Value)) > 0 Then
                    Call Clearcontrol(GroupBox1)
                    Call Desablecontrol(GroupBox1)
                    Call Desablecontrol(GroupBox2)
                    strCurrentDeductee = Convert.ToString(DGDeducteePan.Rows(sind).Cells("DeducteeID").Value)
                    gCurrentFinyear = gCurrentFinyear
                    bCheck = False
                    ' ChkAll is reset before UpdateDeducteePanGrid runs, so if the reset starts
                    ' the ChkAll handler, it works on the previous deductee's rows, which are
                    ' replaced right after.
                    ChkAll.Checked = False
                    ChkAll.Text = "Check All"
                    Call Clearcontrol(GroupBox1)
                    Call Desablecontrol(GroupBox1)
                    Call Desablecontrol(GroupBox2)
                    UpdateDeducteePanGrid(strOrgid, strCurrentDeductee, gCurrentFinyear)
                    ' Revert is hidden first and shown again only when this deductee's
                    ' PanUpdateFlag is "PU". The CurrentRow branch below does not touch btnRevert,
                    ' so there it keeps its previous visibility.
                    btnRevert.Visible = False
                    btnRevert.BringToFront()
                    If DGUpdatePanGrid.RowCount > 0 Then
                        For iLoop As Integer = 0 To DGUpdatePanGrid.RowCount - 1
                            ' The loop stops at the first row with PanCountUpdate above 1 and
                            ' shows TextBox6 and lblpanupdatecount2: counts 1, 2 show them, while
                            ' counts 1, 1 hide them. When the lower grid is empty the loop does
                            ' not run and both keep their previous visibility.
                            If DGUpdatePanGrid.Rows(iLoop).Cells("PanCountUpdate").Value > 1 Then
                                ' btnRevert moves to x = 20 when such a row exists and is not
                                ' moved back otherwise.
                                btnRevert.Left = 20
                                TextBox6.Visible = True
                                lblpanupdatecount2.Visible = True
                                Exit For
                            Else
                                TextBox6.Visible = False
                                lblpanupdatecount2.Visible = False
                            End If
                        Next

                    End If
                    If DGDeducteePan.Rows(sind).Cells("PanUpdateFlag").Value = "PU" Then
                        btnRevert.Visible = True
                    End If
                    ' Choosing a deductee ends edit mode without saving: a visible Save is hidden
                    ' and Modify shown.
                    If btnSave.Visible = True Then
                        btnSave.Visible = False
                        btnModify.Visible = True
                    End If
                End If
            Else
                ' With an empty list, the lower grid is cleared and edit mode ends, while
                ' strCurrentDeductee is left unchanged.
                DGUpdatePanGrid.DataSource = Nothing
                Call Clearcontrol(GroupBox1)
                Call Desablecontrol(GroupBox1)
                Call Desablecontrol(GroupBox2)

                If btnSave.Visible = True Then

                    btnSave.Visible = False
                    btnModify.Visible = True

                End If
            End If
        Else
            ' With no current row, the lower grid is cleared and nothing else changes, so
            ' strCurrentDeductee keeps its last value.
            If DGDeducteePan.CurrentRow Is Nothing Then
                DGUpdatePanGrid.DataSource = Nothing
                Exit Sub
            End If
            If DGDeducteePan.CurrentRow.Index <> -1 Then

                Call Clearcontrol(GroupBox1)
                Call Desablecontrol(GroupBox1)
                Call Desablecontrol(GroupBox2)

                If Len(Convert.ToString(DGDeducteePan.CurrentRow.Cells("DeducteeID").Value)) > 0 Then
                    strCurrentDeductee = Convert.ToString(DGDeducteePan.CurrentRow.Cells("DeducteeID").Value)
                    gCurrentFinyear = gCurrentFinyear
                    bCheck = False
                    ChkAll.Checked = False
                    ChkAll.Text = "Check All"
                    Call Clearcontrol(GroupBox1)
                    Call Desablecontrol(GroupBox1)
                    Call Desablecontrol(GroupBox2)
                    UpdateDeducteePanGrid(strOrgid, strCurrentDeductee, gCurrentFinyear)

                    If DGUpdatePanGrid.RowCount > 0 Then
                        For iLoop As Integer = 0 To DGUpdatePanGrid.RowCount - 1
                            If DGUpdatePanGrid.Rows(iLoop).Cells("PanCountUpdate").Value > 1 Then
                                TextBox6.Visible = True
                                lblpanupdatecount2.Visible = True
                                Exit For
                            Else
                                TextBox6.Visible = False
                                lblpanupdatecount2.Visible = False
                            End If
                        Next
                    End If


                    If btnSave.Visible = True Then
                        btnSave.Visible = False
                        btnModify.Visible = True
                    End If

                End If
            Else
                DGUpdatePanGrid.DataSource = Nothing
                Call Clearcontrol(GroupBox1)
                Call Desablecontrol(GroupBox1)
                Call Desablecontrol(GroupBox2)

                If btnSave.Visible = True Then

                    btnSave.Visible = False
                    btnModify.Visible = True

                End If

            End If

        End If
        ' DoEvents processes pending window messages, such as repaints of the reloaded grids,
        ' before the caller continues.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens TDSManual\C5.htm under the application folder with the program the system associates
    ''' with that file type; a failure such as a missing file goes to getErrorMsg instead of leaving
    ''' the handler.
    ''' </summary>
    Private Sub BtnHelp_Click(sender As Object, e As EventArgs) Handles BtnHelp.Click
        Try
            System.Diagnostics.Process.Start(Application.StartupPath & "\TDSManual\C5.htm")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Cell edits are cancelled while Save is disabled, so detail rows can be edited only after
    ''' edit mode has accepted a valid PAN.
    ''' </summary>
    Private Sub DGUpdatePanGrid_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DGUpdatePanGrid.CellBeginEdit
        If btnSave.Enabled = False Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Clicks on the tick column toggle the row in code: an empty or unticked cell becomes ticked
    ''' and gets the TextBox4 PAN in upper case, while a ticked cell is unticked and blanked.
    ''' CheckSelect then re-applies the per-row rules, for example blanking an FVUMode "F" row that
    ''' was just given the PAN.
    ''' </summary>
    Private Sub DGUpdatePanGrid_CellClick1(sender As Object, e As GridViewCellEventArgs) Handles DGUpdatePanGrid.CellClick
        If TypeOf e.Row Is Telerik.WinControls.UI.GridViewTableHeaderRowInfo Then Exit Sub
        If e.ColumnIndex = 0 Then
            If btnSave.Enabled = False Then
                Exit Sub
            End If

            If DGUpdatePanGrid.Rows(e.RowIndex).Cells(0).Value Is Nothing Then
                DGUpdatePanGrid.Rows(e.RowIndex).Cells(0).Value = True

                DGUpdatePanGrid.Rows(e.RowIndex).Cells(12).Value = UCase(Trim(TextBox4.Text))
            ElseIf DGUpdatePanGrid.Rows(e.RowIndex).Cells(0).Value = True Then
                DGUpdatePanGrid.Rows(e.RowIndex).Cells(0).Value = False
                DGUpdatePanGrid.Rows(e.RowIndex).Cells(12).Value = ""
            Else
                DGUpdatePanGrid.Rows(e.RowIndex).Cells(0).Value = True
                DGUpdatePanGrid.Rows(e.RowIndex).Cells(12).Value = UCase(Trim(TextBox4.Text))
            End If
            CheckSelect()
        End If
    End Sub

    ''' <summary>
    ''' Undoes a PAN change for the current deductee. It reads the PAN kept on the revised master
    ''' row, writes it back into PanNoRv of the revised transaction and salary tables, clears
    ''' PanUpdateFlag in each table Save touches and sets the revised master's RecordFlag to 'O'.
    ''' Unlike Save, it covers all of the deductee's records for the year rather than only ticked
    ''' rows, and it reloads whatever executeTransaction returns.
    ''' </summary>
    Private Sub btnRevert_Click(sender As Object, e As EventArgs) Handles btnRevert.Click
        Dim strvalue As String
        strvalue = ClsDLDataManager.GetScalarValue("SELECT PAN FROM DeducteeMasterRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & strCurrentDeductee.ToString & "' and Quarter=" & RevisedQtr & " ")

        Dim lststr As New ArrayList
        Dim strsql As String = ""
        strsql = "Update DeducteeMasterRevised Set "
        strsql = strsql + " RecordFlag = 'O' , "
        strsql = strsql + " PanUpdateFlag=''  "
        strsql = strsql + " where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & strCurrentDeductee.ToString & "' and Quarter=" & RevisedQtr & " "
        lststr.Add(strsql)

        '================== For Update In DeducteeTransactionsRevised ↓↓↓ =======================
        strsql = String.Format("UPDATE DeducteeTransactionsRevised SET PanUpdateFlag='', PanNoRv='{0}' WHERE OrgID='{1}' AND DeducteeID='{2}' AND Finyear={3} AND FormCode='{4}' ", QReplace(Convert.ToString(strvalue)), My.Settings.gCurrentOrgID.ToString, strCurrentDeductee.ToString, gCurrentFinyear, StrCmbFormCode)
        lststr.Add(strsql)
        ' Same year split as Save: from 2013 on, the flag is cleared in DeducteeTransactions2013;
        ' before that, in DeducteeTransactions.
        If gCurrentFinyear >= 2013 Then
            strsql = String.Format("UPDATE DeducteeTransactions2013 SET PanUpdateFlag='' WHERE OrgID='{0}' AND DeducteeID='{1}' AND Finyear={2} AND FormCode='{3}' ", My.Settings.gCurrentOrgID.ToString, strCurrentDeductee.ToString, gCurrentFinyear, StrCmbFormCode)
        Else
            strsql = String.Format("UPDATE DeducteeTransactions SET PanUpdateFlag='' WHERE OrgID='{0}' AND DeducteeID='{1}' AND Finyear={2} AND FormCode='{3}' ", My.Settings.gCurrentOrgID.ToString, strCurrentDeductee.ToString, gCurrentFinyear, StrCmbFormCode)
        End If
        lststr.Add(strsql)
        ' The salary tables are reset for the deductee id as Empid with no form-code filter, so a
        ' deductee with salary lines has them reset whichever form is current.
        strsql = String.Format("UPDATE EmployeesalaryDetailsRevised SET PanUpdateFlag='', PanNoRv='{0}' WHERE OrgID='{1}' AND Empid='{2}' AND Finyear={3} ", QReplace(Convert.ToString(strvalue)), My.Settings.gCurrentOrgID.ToString, strCurrentDeductee.ToString, gCurrentFinyear)
        lststr.Add(strsql)
        strsql = String.Format("UPDATE EmployeesalaryDetails SET PanUpdateFlag='' WHERE OrgID='{0}' AND Empid='{1}' AND Finyear={2} ", My.Settings.gCurrentOrgID.ToString, strCurrentDeductee.ToString, gCurrentFinyear)
        lststr.Add(strsql)
        ' DeducteeMaster is filtered only by organisation and deductee, so the flag is cleared
        ' across all periods, mirroring the way Save sets it.
        strsql = String.Format("UPDATE DeducteeMaster SET PanUpdateFlag='' WHERE OrgID='{0}' AND DeducteeID='{1}' ", My.Settings.gCurrentOrgID.ToString, strCurrentDeductee.ToString)
        lststr.Add(strsql)
        '============= ↑↑↑=======================================================

        ClsDLDataManager.executeTransaction(lststr)
        ' Same reselection as at the end of Save: after the list reloads, the row is found again
        ' by its position.
        Dim rowno As Object
        rowno = DGDeducteePan.SelectedRows(0).Index
        FillDeducteePanGrid(strOrgid, gCurrentFinyear)
        Call DGPanEnterClick(rowno)
        DGDeducteePan.Rows(rowno).IsSelected = True
        DGDeducteePan.Rows(rowno).IsCurrent = True
    End Sub

    ''' <summary>
    ''' Adds WS_EX_COMPOSITED to the form's extended window style, which makes Windows paint the
    ''' form and its child controls double-buffered; reading Me.Handle here creates the window
    ''' handle already in the constructor.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        '======== Code added to avoid flicker in grid
        ' Add any initialization after the InitializeComponent() call.
        Dim style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        style = style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, style)
        '======== Code added to avoid flicker in grid

    End Sub

    ''' <summary>
    ''' Same rule as for the upper grid: no context menu from row header cells.
    ''' </summary>
    Private Sub DGUpdatePanGrid_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGUpdatePanGrid.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a detail cell acts as a click on Modify and opens edit mode.
    ''' </summary>
    Private Sub DGUpdatePanGrid_CellDoubleClick(sender As Object, e As GridViewCellEventArgs) Handles DGUpdatePanGrid.CellDoubleClick
        btnModify.PerformClick()
    End Sub
End Class
