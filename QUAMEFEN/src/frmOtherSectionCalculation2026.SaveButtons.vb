' Handles the save routes and challan selection of the other-section calculation form, which share
' form-level state such as SaveandNext, SaveSuccesfully, gCurrentTransaction and
' My.Settings.G_DeducteeID. TxtPresChanged adds the four present-deduction boxes into a total and,
' for an existing transaction, recomputes the challan balance from it. Save and Close, Save and
' Next and Save and New each round the component amounts or check that a deductee and section are
' chosen, call SaveData, and then either close, replace this form with a fresh instance for the
' next grid row, or reload for another entry. Option Compare Text makes the string comparisons
' here case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports GenricClass

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub TxtPresChanged()
        ' Val reads the leading number of each box and gives 0 for blank or non-numeric text, so
        ' 100, 10, blank and 4 add up to 114.
        TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
        TextBox5.Text = Val(TextBox12.Text)
        ' For the four listed section codes TextBox6 keeps its own value and is not overwritten
        ' with the total. The match is on trimmed text and ignores case.
        Select Case cmbOtherSectionCode.Text.Trim()
            Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6", "393(3)-2-Note 2"
            Case Else
                TextBox6.Text = Val(TextBox5.Text)
        End Select
        TxtTDSPres.Text = TxtTDSPres.Text
        ' The challan balance is only recomputed when an existing transaction is being edited.
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            ' The total is rounded to one decimal and then floored before it is subtracted. With
            ' BalAmount 500, TotTDSAmount 114 and a total of 114.46, this gives 114.5, then 114,
            ' so the result is 500 + 114 - 114 = 500.
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), roundingPoints)
        End If
    End Sub
    ''' <summary>
    ''' This runs on SelectedValueChanged, not on a committed selection as its name says. It does
    ''' nothing while LoadType is True, so filling the list during load cannot reset the challan
    ''' fields.
    ''' </summary>
    Private Sub cmbChlnSerial_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChlnSerial.SelectedValueChanged
        If LoadType = True Then Exit Sub
        Call GetChallanValue()
        ' No selection and the first entry are both treated as "no challan". The amount fields are
        ' hidden, the section combo is unlocked again, and all challan values and text boxes are
        ' cleared.
        If cmbChlnSerial.SelectedIndex = -1 Or cmbChlnSerial.SelectedIndex = 0 Then
            TxtChallanAmount.Visible = False
            Label12.Visible = False
            txtTotChlnAmount.Visible = False
            Label13.Visible = False
            Me.cmbOtherSectionCode.Enabled = True
            ChallanNum = ""
            DateDeposit = ""
            TxtChallanAmount.Text = ""
            txtBSR.Text = ""
            txtDateDeposit.Text = ""
            txtTDSDetails.Text = ""
            txtInerest.Text = ""
            txtOthers.Text = ""
            txtChallan.Text = ""
            txtFees.Text = ""
        Else
            TxtChallanAmount.Visible = True
            Label12.Visible = True
            txtTotChlnAmount.Visible = True
            Label13.Visible = True
        End If
        ' For form code 24Q the education cess and SHEC rates are forced to zero and locked, and
        ' the total rate shows 0.0000.
        If gCurrentFormCode = "24Q" Then
            txtOtherRateECOth.Text = 0
            txtOtherRateSHECOth.Text = 0
            Me.txtOtherRateECOth.Enabled = False
            Me.txtOtherRateSHECOth.Enabled = False
            txtOtherRateTotalOth.Text = "0.0000"
        End If
        ' The serial and Challanid are stored after the fields are reset, so
        ' UpdateChallanDetailsWithRemarks runs last and sees the newly chosen challan.
        ChallanSerial = cmbChlnSerial.Text
        ObjTransaction.Challanid = cmbChlnSerial.SelectedValue
        Call UpdateChallanDetailsWithRemarks()
    End Sub
    Public Sub tlsBtnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnSaveClose.Click
        SaveandNext = False
        ' When roundoffanxflag is set, amounts round to whole numbers; otherwise they round to
        ' roundingPoints decimals. Math.Round uses banker's rounding, so 12.5 becomes 12 and 13.5
        ' becomes 14.
        If roundoffanxflag = True Then
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
        Else
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), roundingPoints)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), roundingPoints)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), roundingPoints)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), roundingPoints)
        End If
        ' Len of a Nothing SelectedValue is 0, so an empty selection fails both checks and shows
        ' the matching message.
        If Len(CboDeDeducteeName.SelectedValue) > 0 Then
            If Len(cmbOtherSectionCode.SelectedValue) > 0 Then
                If SaveData(IsToShowMessage) Then
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If
                If SaveSuccesfully = True Then
                    Dim TransProcessingForm As Boolean = True
                    ' The grid is refreshed before closing unless a control named Frmfiling is
                    ' hosted in the main panel. The name check ignores case.
                    For Each FRM As Object In FrmRegular.PnlMain.Controls
                        If FRM.name = "Frmfiling" Then
                            TransProcessingForm = False
                            Exit For
                        End If
                    Next
                    If TransProcessingForm = True Then FillDataGridBeforeClosing()
                    System.Threading.Thread.Sleep(100)
                    Me.Close()
                End If
            Else
                ShowMessage("No Section Selected, Kindly Select Section to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                cmbOtherSectionCode.Focus()
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub


#Region "Save and Next"
    ''' <summary>
    ''' This uses the same rounding as Save and Close but skips the deductee and section checks. It
    ''' ignores the result of SaveData and closes the form whether or not the save worked.
    ''' </summary>
    Public Sub SaveAndCloseForCalculation()
        SaveandNext = False
        If roundoffanxflag = True Then
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
        Else
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), roundingPoints)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), roundingPoints)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), roundingPoints)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), roundingPoints)
        End If
        Call SaveData(False)
        Me.Close()
    End Sub
    Private Sub tlsBtnSaveNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlsBtnSaveNext.Click
        SaveandNext = True
        ' SelectedItem is checked first because the RowIndex read on the next line would fail with
        ' no selection.
        If cmbOtherSectionCode.SelectedItem Is Nothing Then
            ShowMessage("No Section Selected, Kindly Select Section to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            cmbOtherSectionCode.Focus()
            Exit Sub
        End If
        Dim rowidxx As Int16 = cmbOtherSectionCode.SelectedItem.RowIndex
        If Len(CboDeDeducteeName.SelectedValue) > 0 Then
            Dim RowssCount As Int32 = FrmTransactionParameter.Dgv_Deductee.RowCount
            Dim CurInd As Int32 = FrmTransactionParameter.currentTransIndex
            ' Saving only happens while the current index lies inside the grid's row count.
            If FrmTransactionParameter.Dgv_Deductee.RowCount > FrmTransactionParameter.currentTransIndex Then
                If SaveData(True) = True Then
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If

                If SaveSuccesfully = True Then
                    Newtransation = False
                    ' On the last row the index stays where it is, so that row is loaded again;
                    ' otherwise it moves forward by one. With 5 rows, index 4 stays 4 and index 2
                    ' becomes 3.
                    If FrmTransactionParameter.Dgv_Deductee.RowCount - 1 = FrmTransactionParameter.currentTransIndex Then
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.Dgv_Deductee.RowCount - 1
                    Else
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.currentTransIndex + 1
                    End If
                    FrmTransactionParameter.Dgv_Deductee.ClearSelection()
                    ' The new row is made current, its TransactionID becomes the global
                    ' transaction, and its DeducteeID is saved to settings for the next form to
                    ' read.
                    FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).IsCurrent = True
                    gCurrentTransaction = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value)
                    My.Settings.G_DeducteeID = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("DeducteeID").Value)
                    My.Settings.Save()
                    Me.Dispose()
                    ' The replacement form is hosted inside FrmRegular.PnlMain as a child form
                    ' that fills the panel, not as a separate window.
                    Dim frmsec As New frmOtherSectionCalculation2026
                    frmsec.TopLevel = False
                    FrmRegular.PnlMain.Controls.Add(frmsec)
                    frmsec.Dock = DockStyle.Fill
                    frmsec.ShowInTaskbar = False
                    frmsec.tlsBtnSaveNext.Enabled = True
                    ' The new form is only shown when the row has a TransactionID. The section
                    ' code is set on FrmTransactionParameter, and the challan serial and edit
                    ' flags on the new form, before Show is called.
                    If Len(Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value)) > 0 Then
                        gCurrentTransaction = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value)
                        If Len(gCurrentTransaction) > 0 Then
                            FrmTransactionParameter.SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                        End If
                        frmsec.ChallanSerial = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("ChallanSerial").Value)
                        frmsec.SectionFromEdit = True
                        frmsec.Newtransation = False
                        If Len(gCurrentTransaction) < 1 Then Exit Sub
                        frmsec.Show()
                        frmsec.BringToFront()
                    End If
                End If
            End If
            grpOtherRateTaxDeduction.Enabled = True
            RadCommandBar1.Enabled = True
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub
    Private Sub TlsBtnSaveNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlsBtnSaveNew.Click

        SaveandNext = False
        ' validtranscheck starts True for each save. If it is False after SaveData, the routine
        ' stops before reloading the entry.
        validtranscheck = True
        If cmbOtherSectionCode.SelectedItem Is Nothing Then
            ShowMessage("No Section Selected, Kindly Select Section to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            cmbOtherSectionCode.Focus()
            Exit Sub
        End If
        Dim rowidxx As Int16 = cmbOtherSectionCode.SelectedItem.RowIndex
        Try
            If Len(CboDeDeducteeName.SelectedValue) > 0 Then
                If SaveData(True) = True Then
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If
                If validtranscheck = False Then Exit Sub
                System.Threading.Thread.Sleep(1000)
                ' The deductee code is saved to settings, employee data is reloaded and the panel
                ' OK button is clicked in code. The pauses and DoEvents between these steps let
                ' the UI finish each step before the next one starts.
                My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue
                GetEmployeeData()
                System.Threading.Thread.Sleep(1000)
                tlsBtnPanelOk.PerformClick()
                System.Threading.Thread.Sleep(1000)
                Application.DoEvents()
                CmbRemarks.Text = ""
                TxtTotalValueofPurchase.Text = ""
                ' Any other-rate component left at zero takes the matching actual rate. The total
                ' is then shown to four decimals. For example, an other TDS of 10 plus a surcharge
                ' of 0 that falls back to an actual 1, with both cesses at zero, shows 11.0000.
                If Val(txtOtherRateTDSOth.Text) = 0 Then
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                End If
                If Val(txtOtherRateSurchargeOth.Text) = 0 Then
                    txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                End If
                If Val(txtOtherRateECOth.Text) = 0 Then
                    txtOtherRateECOth.Text = txtOtherRateECAct.Text
                End If
                If Val(txtOtherRateSHECOth.Text) = 0 Then
                    txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                End If
                txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000")
            Else
                ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            End If
            Try
                ' Moving to index 0 and back to the saved index makes the section selection
                ' handlers fire again for the same section. Any error during this is ignored.
                cmbOtherSectionCode.SelectedIndex = 0
                Application.DoEvents()
                cmbOtherSectionCode.SelectedIndex = rowidxx
                Application.DoEvents()
            Catch ex As Exception
            End Try
            System.Threading.Thread.Sleep(1000)
        Catch ex As Exception
            ' Errors in Save and New are logged and shown to the user.
            Clslogger.LogInfo(ex)
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' The index is copied straight into cmbOtherSectionCode, so both lists must list their
    ''' sections in the same order.
    ''' </summary>
    Private Sub cmbOtherSectionCode26_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOtherSectionCode26.SelectedIndexChanged
        If Not cmbOtherSectionCode26.SelectedIndex = -1 Then
            cmbOtherSectionCode.SelectedIndex = cmbOtherSectionCode26.SelectedIndex
            ' When the combo shows the DataRowView type name instead of a code, or has no
            ' selection while the other combo does, its text is filled from
            ' GetNewYearSectionCodesFrom1991Codes using SecCode2026.
            If cmbOtherSectionCode26.Text.Trim = "System.Data.DataRowView" Then
                cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(SecCode2026)
            End If
        ElseIf cmbOtherSectionCode26.SelectedIndex = -1 And Not cmbOtherSectionCode.SelectedIndex = -1 Then
            cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(SecCode2026)
        End If
        Try
            ' The host form's caption becomes RegCap plus the section heading, and the same
            ' heading goes into lblTCSDropCap. This is skipped while the combo still shows the
            ' type name, and any error is swallowed.
            If Not cmbOtherSectionCode.Text = "System.Data.DataRowView" Then
                FrmRegular.Text = RegCap & GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                lblTCSDropCap.Text = GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                Application.DoEvents()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
