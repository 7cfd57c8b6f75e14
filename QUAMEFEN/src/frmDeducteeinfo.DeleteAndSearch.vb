' Handles deleting challans and deductee transactions on this revised-return form, and drives the
' challan and deductee search bars. Deletion builds SQL strings into an ArrayList and hands the
' batch to ClsDLDataManager in one call. It then refills the grids and renumbers the sequence
' numbers of the remaining added ('A') rows from the refreshed grid. Which path runs depends on
' the shared flags sAddFag and sAddFagCH and on which rows are ticked in column 0 of DGDeducteeC3.
' Option Compare Text makes every string comparison here case-insensitive, so a flag of "a"
' matches "A".
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

#Region "Deductee Grp"
#Region "Challan Deletion"
    ''' <summary>
    ''' Resets add-mode state first, so txtDeducteeName and btnCreateMaster stop reacting. It then
    ''' either removes the whole current challan or removes or flags the ticked deductee rows.
    ''' Totals and counts are refreshed at the end unless a branch exits early.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        btnCreateMaster.Visible = False
        bAddNew = False
        strNum = ""
        ' A flag of "R" blocks every kind of deletion with the prosecution notice, before any SQL
        ' is built.
        If (sAddFag = "R") Then
            MsgBox("Your case has been identified for prosecution. Please contact your jurisdictional TDS Assessing Officer for further details.", vbOKOnly, ApplicationName)
            Exit Sub
        End If
        ' Collects every statement of one deletion so it can be passed to ClsDLDataManager
        ' together rather than run row by row.
        Dim msql As New ArrayList
        ' "A" marks the current challan as an added record. It can be removed outright, but only
        ' if it has no added deductee rows left; otherwise only the ticked deductee rows are
        ' deleted.
        If (sAddFagCH = "A") Then
            Dim iCnt As Integer = 0
            ' Counts added deductee transactions still linked to this challan. Zero means the
            ' challan header and its serial row can be removed.
            iCnt = ClsDLDataManager.GetScalarValue("Select Count(RecordFlag) as Rec from DeducteeTransactionsRevised where RecordFlag = 'A'" _
                                                    & " And Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' ")
            If iCnt = 0 Then
                strNum = "Delete from HeadEntryTaxDepositRevised where RecordFlag = 'A'" _
                    & " And Orgid='" & My.Settings.gCurrentOrgID & "' "
                strNum = strNum & " and Challanid='" & gCurrentChallan.ToString & "' "
                msql.Add(strNum)
                strNum = "Delete from ChallanSerialRevised where Challnid='" & gCurrentChallan.ToString & "' "
                msql.Add(strNum)

                If ClsDLDataManager.executeTransaction(msql) Then
                    ShowMessage("Record Delete Successfully...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    ' The challan grid is refilled before renumbering so the loop below sees only
                    ' the challans that remain after the delete.
                    FillChallanGrid(GlobalRevisedFunction.GetFilterRecord())
                    Dim iSerial As Integer = 0
                    ' Numbering of added challans starts after the count of non-added challans in
                    ' the quarter's months. Example: 3 original challans and two 'A' rows left in
                    ' the grid give serials 4 and 5.
                    iSerial = ClsDLDataManager.GetScalarValue("Select Count(RecordFlag)  from HeadEntryTaxDepositRevised where  RecordFlag <> 'A' And Orgid='" & My.Settings.gCurrentOrgID & "' and ChallanMonth in " & GlobalRevisedFunction.GetQtrMonth(GlobalRevisedFunction.RevisedQtr) & " ")
                    For i As Integer = 0 To DGChallanC3.RowCount - 1
                        If (DGChallanC3.Rows(i).Cells("Record Flag").Value).ToString = "A" Then
                            iSerial = iSerial + 1
                            ' Each new serial is written to three places that must agree:
                            ' ChallanSerialRevised.SerialNumber, HeadEntryTaxDepositRevised.RowNo
                            ' and the DD_FVU_ch_sequenceno of every deductee row under that
                            ' challan.
                            strNum = "Update ChallanSerialRevised Set SerialNumber = " & iSerial & " "
                            strNum = strNum & " where Challnid='" & (DGChallanC3.Rows(i).Cells("Challanid").Value).ToString & "' "
                            msql.Add(strNum)
                            strNum = "Update HeadEntryTaxDepositRevised Set [RowNo] = " & iSerial & " "
                            strNum = strNum & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            strNum = strNum & " and Challanid='" & (DGChallanC3.Rows(i).Cells("Challanid").Value).ToString & "' "
                            msql.Add(strNum)
                            strNum = "Update DeducteeTransactionsRevised Set [DD_FVU_ch_sequenceno] = " & iSerial & " , "
                            strNum = strNum & " DDQtr= " & gCurrentQuarter & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            strNum = strNum & " and Challanid='" & (DGChallanC3.Rows(i).Cells("Challanid").Value).ToString & "' "
                            msql.Add(strNum)
                        End If
                    Next
                    If ClsDLDataManager.executeTransaction(msql) Then
                        FillChallanGrid(GlobalRevisedFunction.GetFilterRecord())
                    End If
                End If
                ' Recomputes the displayed challan and transaction amounts after the challan was
                ' removed; execution then continues to the final refresh at the end of the method.
                ShowChallanTransactionAmt()
            Else
                ' The challan still has added deductee rows, so only the ticked rows can be
                ' removed here.
                If DGDeducteeC3.Rows.Count <= 0 Then
                    ShowMessage("No Record found....", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' With Select All ticked the scan is skipped, since that checkbox's handler
                    ' has already ticked column 0 on every row. Otherwise at least one row must be
                    ' ticked.
                    If ChkSelectAll.Checked = False Then
                        Dim bCheck = False
                        For l As Integer = 0 To DGDeducteeC3.RowCount - 1
                            If DGDeducteeC3.Rows(l).Cells(0).Value = True Then
                                bCheck = True
                                Exit For
                            End If
                        Next
                        If bCheck = False Then
                            ShowMessage("No Record Selected....", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                    ' Each ticked row yields two deletes: the added transaction itself and its row
                    ' in ChallanTranSerialRevised.
                    For l As Integer = 0 To DGDeducteeC3.RowCount - 1
                        If DGDeducteeC3.Rows(l).Cells(0).Value = True Then
                            strNum = "Delete from DeducteeTransactionsRevised where RecordFlag = 'A'" _
                                & " And Orgid='" & My.Settings.gCurrentOrgID & "' "
                            strNum = strNum & " and Challanid='" & gCurrentChallan.ToString & "' "
                            strNum = strNum & " and  Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(l).Cells("Transactionid").Value) & "'"
                            msql.Add(strNum)
                            strNum = "Delete from ChallanTranSerialRevised where Challanid='" & gCurrentChallan.ToString & "' "
                            strNum = strNum & " and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(l).Cells("Transactionid").Value) & "' "
                            msql.Add(strNum)
                        End If
                    Next
                    ' Confirmation comes only after the statements are built. Answering No leaves
                    ' the database untouched, because msql is local and is discarded.
                    If msql.Count > 0 Then
                        If ShowMessage("Do you want to delete selected record", MessageBoxButtons.YesNo, sProdName) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                        If ClsDLDataManager.executeTransaction(msql) Then
                            ShowMessage("Record Delete Successfully...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            ChkSelectAll.Checked = False
                            FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
                            Dim iSerial As Integer = 0
                            ' Added rows are renumbered after the highest sequence number among
                            ' the non-added rows of this challan. Example: a maximum of 7 and two
                            ' remaining added rows give 8 and 9.
                            iSerial = ClsDLDataManager.GetScalarValue("Select Max(DD_FVU_dd_sequenceno) from DeducteeTransactionsRevised where  RecordFlag <> 'A' And Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' ")
                            For i As Integer = 0 To DGDeducteeC3.RowCount - 1
                                If (DGDeducteeC3.Rows(i).Cells("Record Flag").Value).ToString = "A" Then
                                    iSerial = iSerial + 1
                                    strNum = "Update DeducteeTransactionsRevised Set DD_FVU_dd_sequenceno = " & iSerial & " , "
                                    strNum = strNum & " DDQtr= " & gCurrentQuarter & " where Challanid='" & gCurrentChallan.ToString & "' "
                                    strNum = strNum & " and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(i).Cells("Transactionid").Value) & "'"
                                    msql.Add(strNum)
                                End If
                            Next
                            If ClsDLDataManager.executeTransaction(msql) Then

                            End If
                        End If

                    End If
                    ' Setting index 0 also fires CboDeducteeSearch_SelectedIndexChanged when the
                    ' index changes, which hides the search box. The grid is then reloaded
                    ' unfiltered and totals recomputed.
                    CboDeducteeSearch.SelectedIndex = 0
                    FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
                    ShowChallanTransactionAmt()
                End If
                ' Leaves before the shared refresh at the end, which this branch has already done
                ' itself.
                Exit Sub
            End If
        Else
            ' The challan is an existing one, so added deductee rows are deleted and existing rows
            ' are only flagged 'D'.
            If DGDeducteeC3.Rows.Count <= 0 Then
                ShowMessage("No Record found....", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Sub
            Else
                If ChkSelectAll.Checked = False Then
                    Dim bCheck = False
                    For l As Integer = 0 To DGDeducteeC3.RowCount - 1
                        If DGDeducteeC3.Rows(l).Cells(0).Value = True Then
                            bCheck = True
                            Exit For
                        End If
                    Next
                    If bCheck = False Then
                        ShowMessage("No Record Selected....", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                Dim sQuery As String = ""
                Dim sMsg As String = ""
                Dim bSec94JChk As Boolean = False
                ' Every grid row is checked, ticked or not. An exception raised while reading or
                ' comparing the section cells is ignored, and that row goes on to the normal
                ' handling.
                For l As Integer = 0 To DGDeducteeC3.RowCount - 1
                    Try
                        ' A 94J row whose column 1 is not "ADD" is never touched and only sets the
                        ' warning. Because unticked rows are checked too, the warning can appear
                        ' even if no such row was ticked.
                        If (DGDeducteeC3.Rows(l).Cells("SectionCode").Value = "94J") And (DGDeducteeC3.Rows(l).Cells(1).Value <> "ADD") Then
                            bSec94JChk = True
                            Continue For
                        End If
                    Catch ex As Exception

                    End Try

                    ' Added rows are physically removed together with their serial row; non-added
                    ' rows are soft-deleted below.
                    If Convert.ToString(DGDeducteeC3.Rows(l).Cells("Record Flag").Value) = "A" Then
                        If DGDeducteeC3.Rows(l).Cells(0).Value = True Then
                            strNum = "Delete from DeducteeTransactionsRevised where RecordFlag = 'A'" _
                             & " And Orgid='" & My.Settings.gCurrentOrgID & "' "
                            strNum = strNum & " and Challanid='" & gCurrentChallan.ToString & "' "
                            strNum = strNum & " and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(l).Cells("Transactionid").Value) & "' "
                            msql.Add(strNum)
                            strNum = "Delete from ChallanTranSerialRevised where Challanid='" & gCurrentChallan.ToString & "' "
                            strNum = strNum & " and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(l).Cells("Transactionid").Value) & "' "
                            msql.Add(strNum)
                        End If
                    Else
                        If DGDeducteeC3.Rows(l).Cells(0).Value = True Then
                            ' Rows whose "Reason for Lower" is "C" are left unchanged and only set
                            ' a message, which is shown once however many such rows were ticked.
                            If Not (Convert.ToString(DGDeducteeC3.Rows(l).Cells("Reason for Lower").Value) = "C") Then
                                ' The soft delete sets RecordFlag to 'D' and DDQtr to the current
                                ' quarter in the revised table, then mirrors the same change into
                                ' the base table for the year.
                                sQuery = "Update DeducteeTransactionsRevised Set RecordFlag = 'D' , DDQtr= " & gCurrentQuarter & "  where Orgid='" & My.Settings.gCurrentOrgID & "' "
                                sQuery = sQuery & " and Challanid='" & gCurrentChallan.ToString & "' "
                                sQuery = sQuery & "and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(l).Cells("Transactionid").Value) & "' "
                                msql.Add(sQuery)

                                ' Years from 2013 on use DeducteeTransactions2013; earlier years
                                ' use DeducteeTransactions. Example: gCurrentFinyear 2012 takes
                                ' the Case Else path.
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        sQuery = "Update DeducteeTransactions2013 Set RecordFlag = 'D' , DDQtr= " & gCurrentQuarter & "  where Orgid='" & My.Settings.gCurrentOrgID & "' "

                                        sQuery = sQuery & "and Challanid='" & gCurrentChallan.ToString & "' "
                                        sQuery = sQuery & "and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(l).Cells("Transactionid").Value) & "' "
                                        msql.Add(sQuery)
                                    Case Else
                                        sQuery = "Update DeducteeTransactions Set RecordFlag = 'D' , DDQtr= " & gCurrentQuarter & "  where Orgid='" & My.Settings.gCurrentOrgID & "' "

                                        sQuery = sQuery & "and Challanid='" & gCurrentChallan.ToString & "' "
                                        sQuery = sQuery & "and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(l).Cells("Transactionid").Value) & "' "
                                        msql.Add(sQuery)
                                End Select
                            Else
                                sMsg = "Deletion of deductee record is not allowed where TDS/TCS is Deductee/Collected on higher rate"
                            End If
                        End If
                    End If
                Next

                ' Both warnings appear before the confirmation prompt and do not stop the other
                ' ticked rows from being processed.
                If bSec94JChk = True Then
                    ShowMessage("For section 194J deletion of transaction is not allowed. ('Amount of Payment/Credited/Debited' must not be 0.00)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
                If sMsg <> "" Then
                    ShowMessage(sMsg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
                ' If every ticked row was skipped by the 94J or "C" rules, msql is empty and no
                ' confirmation is asked.
                If msql.Count > 0 Then
                    If ShowMessage("Do you want to delete selected record", MessageBoxButtons.YesNo, sProdName) = Windows.Forms.DialogResult.No Then
                        sMsg = ""
                        Exit Sub
                    End If
                    If ClsDLDataManager.ExecuteTransactionFast(msql) Then
                        ShowMessage("Record Delete Successfully...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        sMsg = ""
                        ChkSelectAll.Checked = False
                        FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
                        Dim iSerial As Integer = 0
                        ' The maximum is converted through Val and CInt before counting upward, in
                        ' the same way as in the added-challan path. Renumbering goes into the
                        ' fresh list msql1, so the delete and update statements already run are
                        ' not sent again.
                        iSerial = CInt(Val(ClsDLDataManager.GetScalarValue("Select Max(DD_FVU_dd_sequenceno) from DeducteeTransactionsRevised where  RecordFlag <> 'A' And Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' ")))
                        strNum = ""
                        Dim msql1 As New ArrayList
                        If DGDeducteeC3.RowCount > 0 Then
                            For i As Integer = 0 To DGDeducteeC3.RowCount - 1
                                If (DGDeducteeC3.Rows(i).Cells("Record Flag").Value).ToString = "A" Then
                                    iSerial = iSerial + 1
                                    strNum = "Update DeducteeTransactionsRevised Set DD_FVU_dd_sequenceno = " & iSerial & " , DDQtr= " & gCurrentQuarter & "  where Challanid='" & gCurrentChallan.ToString & "' and Transactionid='" & Convert.ToString(DGDeducteeC3.Rows(i).Cells("Transactionid").Value) & "'"
                                    msql1.Add(strNum)
                                End If
                            Next
                            If ClsDLDataManager.executeTransaction(msql1) Then

                            End If
                        End If
                    End If
                    ShowChallanTransactionAmt()

                End If

                ' After deletion the entry fields in GroupBox1 are cleared and both entry groups
                ' are disabled, so a stale record cannot be modified.
                GlobalRevisedFunction.Clearcontrol(GroupBox1)
                GlobalRevisedFunction.Desablecontrol(GroupBox1)
                GlobalRevisedFunction.Desablecontrol(GroupBox2)
                lbPan.Text = ""
                CboDeducteeSearch.SelectedIndex = 0
                FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
                btnModify.Enabled = False
                ' btnAdd is enabled only for financial years up to 2012 and when the organisation
                ' type stored for this quarter, with RecordFlag 'O', is "A" or "S". Any other year
                ' or type disables it.
                Dim strOrgType As String = ClsDLDataManager.GetScalarValue("Select OrgType from OrganizationMasterRevised where Orgid='" & My.Settings.gCurrentOrgID & "' And Quarter =" & gCurrentQuarter & " And RecordFlag ='O'")
                If gCurrentFinyear <= 2012 And (strOrgType = "A" Or strOrgType = "S") Then
                    btnAdd.Enabled = True
                Else
                    btnAdd.Enabled = False
                End If
                btnaddTransaction.Enabled = True
            End If
        End If


        ' Reached by the challan-deletion path and by the existing-challan path; the
        ' added-deductee path has already exited.
        ShowChallanTransactionAmt()
        sShowCountDeductee()
    End Sub
#End Region

#Region "Deductee Detail"
    ''' <summary>
    ''' Typing in the deductee name fills and shows the suggestion list only in add mode; the delete
    ''' handler switches add mode off.
    ''' </summary>
    Private Sub txtDeducteeName_TextChanged(sender As Object, e As EventArgs) Handles txtDeducteeName.TextChanged
        If Not bAddNew Then
            Exit Sub
        End If
        AddLstViewData()
        lstviewDeductee.Visible = True
    End Sub
    ''' <summary>
    ''' Clears G_DeducteeID before opening the deductee master form. ShowDialog blocks, so
    ''' BringToFront runs only after that dialog has closed.
    ''' </summary>
    Private Sub btnCreateMaster_Click(sender As Object, e As EventArgs) Handles btnCreateMaster.Click
        If Not bAddNew Then
            Exit Sub
        End If
        My.Settings.G_DeducteeID = ""
        FrmDeducteeMasterRevised.ShowDialog(Me)
        FrmDeducteeMasterRevised.BringToFront()
    End Sub
    ''' <summary>
    ''' Pressing a key or clicking in the suggestion list both pass the chosen entry on through
    ''' Lstvalue.
    ''' </summary>
    Private Sub lstviewDeductee_KeyPress(sender As Object, e As KeyPressEventArgs) Handles lstviewDeductee.KeyPress
        Lstvalue()
    End Sub
    Private Sub lstviewDeductee_MouseClick(sender As Object, e As MouseEventArgs) Handles lstviewDeductee.MouseClick
        Lstvalue()
    End Sub

#End Region
#End Region

#Region "Challann Grp"
    ''' <summary>
    ''' Index 0 shows all challans: it hides the search box and buttons, slides Panel1 back over
    ''' txtSearch and reloads. Indices 1 and 2 show the search box and shift Panel1 right by its
    ''' width to make room.
    ''' </summary>
    Private Sub cmbSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSearch.SelectedIndexChanged
        Select Case cmbSearch.SelectedIndex
            Case 0
                Panel1.Left = txtSearch.Left
                txtSearch.Text = ""
                txtSearch.Visible = False
                btnclear.Visible = False
                btnGo.Visible = False
                FillChallanGrid(GlobalRevisedFunction.GetFilterRecord())
            Case 1, 2
                Panel1.Left = txtSearch.Left + txtSearch.Width
                txtSearch.Visible = True
                btnclear.Visible = True
                btnGo.Visible = True
        End Select
    End Sub
    ''' <summary>
    ''' Go is offered only while the search text is non-empty. Spaces alone still count here, unlike
    ''' in the deductee search, which trims.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        If Len(txtSearch.Text) > 0 Then
            btnGo.Visible = True
        Else
            btnGo.Visible = False
        End If
    End Sub
    Private Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click
        FillChallanGrid(GlobalRevisedFunction.GetFilterRecord())
    End Sub
    ''' <summary>
    ''' Going back to index 0 runs the combo handler only if the index actually changes, so the grid
    ''' is also refilled here directly to cover an index that is already 0.
    ''' </summary>
    Private Sub btnclear_Click(sender As Object, e As EventArgs) Handles btnclear.Click
        cmbSearch.SelectedIndex = 0
        txtSearch.Text = ""
        txtSearch.Visible = False
        FillChallanGrid(GlobalRevisedFunction.GetFilterRecord())
    End Sub
#End Region

#Region "Check Validation"
    ''' <summary>
    ''' Entering or leaving any of the six amount boxes reformats the whole of GroupBox1 through
    ''' IntegerWithTwoDecimal, not only the box that raised the event.
    ''' </summary>
    Private Sub txtAmtpayment_Enter(sender As Object, e As EventArgs) Handles txtEcessShec.Enter, txtTdsamt.Enter, txtTotaltax.Enter, txtSurcharge.Enter, txtAmtpayment.Enter, txtTotaltaxDeposited.Enter
        GlobalRevisedFunction.IntegerWithTwoDecimal(GroupBox1)
    End Sub
    Private Sub txtAmtpayment_Leave(sender As Object, e As EventArgs) Handles txtAmtpayment.Leave, txtTdsamt.Leave, txtSurcharge.Leave, txtEcessShec.Leave, txtTotaltax.Leave, txtTotaltaxDeposited.Leave
        GlobalRevisedFunction.IntegerWithTwoDecimal(GroupBox1)
    End Sub
    ''' <summary>
    ''' CheckReason runs every time txtReason passes validation; nothing else happens here based on
    ''' its result.
    ''' </summary>
    Private Sub txtReason_Validated(sender As Object, e As EventArgs) Handles txtReason.Validated
        If CheckReason() = True Then

        End If
    End Sub

#End Region
    ''' <summary>
    ''' Ticks or unticks column 0 on every row to match Select All. Nothing changes while iCheck is
    ''' True or the grid is empty, and the caption switches between "Clear" and "Check All" only
    ''' when there are rows.
    ''' </summary>
    Private Sub ChkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelectAll.ToggleStateChanged
        If DGDeducteeC3.RowCount > 0 And iCheck = False Then
            For i As Integer = 0 To DGDeducteeC3.RowCount - 1
                If (ChkSelectAll.Checked = True) Then
                    DGDeducteeC3.Rows(i).Cells(0).Value = True
                    ChkSelectAll.Text = "Clear"
                Else
                    DGDeducteeC3.Rows(i).Cells(0).Value = False
                    ChkSelectAll.Text = "Check All"
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Opens the help page from the TDSManual folder under the startup path with its default
    ''' program; any failure goes to getErrorMsg.
    ''' </summary>
    Private Sub BtnHelp_Click(sender As Object, e As EventArgs) Handles BtnHelp.Click
        Try
            System.Diagnostics.Process.Start(Application.StartupPath & "\TDSManual\C3_C9.htm")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Private Sub btnDDSGo_Click(sender As Object, e As EventArgs) Handles btnDDSGo.Click
        FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
    End Sub

    ''' <summary>
    ''' Mirrors btnclear_Click for the deductee grid, reloading directly in case the combo was
    ''' already at index 0.
    ''' </summary>
    Private Sub btnDDSClear_Click(sender As Object, e As EventArgs) Handles btnDDSClear.Click
        CboDeducteeSearch.SelectedIndex = 0
        txtDDSearch.Text = ""
        txtDDSearch.Visible = False
        FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
    End Sub
    ''' <summary>
    ''' Works the same way as the challan search, but offers three filter choices (indices 1 to 3)
    ''' and moves PnlDedSearch.
    ''' </summary>
    Private Sub CboDeducteeSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboDeducteeSearch.SelectedIndexChanged
        Select Case CboDeducteeSearch.SelectedIndex
            Case 0
                PnlDedSearch.Left = txtDDSearch.Left
                txtDDSearch.Text = ""
                txtDDSearch.Visible = False
                btnDDSClear.Visible = False
                btnDDSGo.Visible = False
                FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
            Case 1, 2, 3
                PnlDedSearch.Left = txtDDSearch.Left + txtDDSearch.Width
                txtDDSearch.Visible = True
                btnDDSClear.Visible = True
                btnDDSGo.Visible = True
        End Select
    End Sub
    ''' <summary>
    ''' The text is trimmed first, so a box containing only spaces keeps Go hidden.
    ''' </summary>
    Private Sub txtDDSearch_TextChanged(sender As Object, e As EventArgs) Handles txtDDSearch.TextChanged
        If Len(Trim(txtDDSearch.Text)) > 0 Then
            btnDDSGo.Visible = True
        Else
            btnDDSGo.Visible = False
        End If
    End Sub

End Class
