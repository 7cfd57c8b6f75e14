' Option Compare Text makes the string comparisons below, on section codes, form codes and combo
' text, ignore case. The handlers here serve a deduction-entry form: picking a challan shows or
' hides the challan amount fields and records the challan on the shared transaction object. Each
' of the three save buttons checks that a deductee is chosen, runs SaveData and then either
' refreshes the deductee list and closes, moves to the next grid row, or reloads the employee for
' a fresh entry. A second section combo is kept on the same index as the main one.
Option Compare Text

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs on every selected-value change, including changes made from code, so the LoadType flag
    ''' is checked first to leave the fields alone while the form is loading.
    ''' </summary>
    Private Sub cmbChlnSerial_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cmbChlnSerial.SelectedValueChanged

        If LoadType = True Then Exit Sub

        Call GetChallanValue()

        ' Index -1 (no selection) and index 0 (the first entry) are both treated as "no challan":
        ' the amount fields are hidden, the section combo is re-enabled and reset, and the deposit
        ' fields are emptied.
        If cmbChlnSerial.SelectedIndex = -1 Or cmbChlnSerial.SelectedIndex = 0 Then
            TxtChallanAmount.Visible = False
            Label12.Visible = False
            txtTotChlnAmount.Visible = False
            Label13.Visible = False
            cmbOtherSectionCode.Enabled = True
            ' The string literal is converted to a Date using the current culture before the
            ' comparison. When the first section is 192A and the date is earlier, index 1 is
            ' picked so that 192A is not the default.
            If cmbOtherSectionCode.Items(0).Text = "192A" And DateTimePicker1.Value < "01/06/2015" Then
                cmbOtherSectionCode.SelectedIndex = 1
            ElseIf gCurrentFinyear >= 2026 And gCurrentFormCode = "27Q" Then
                ' For 27Q from finance year 2026 on, the default is the seventh item, so the list
                ' must hold at least seven entries.
                cmbOtherSectionCode.SelectedIndex = 6
            Else
                cmbOtherSectionCode.SelectedIndex = 0
            End If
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

        ' For 24Q the education cess rates are forced to zero and locked, and the total is shown
        ' with four decimals.
        If gCurrentFormCode = "24Q" Then
            txtOtherRateECOth.Text = 0
            txtOtherRateSHECOth.Text = 0
            txtOtherRateECOth.Enabled = False
            txtOtherRateSHECOth.Enabled = False
            txtOtherRateTotalOth.Text = "0.0000"
        End If

        ' The serial text and challan id are stored before UpdateChallanDetailsWithRemarks runs,
        ' so that it works on the new selection.
        ChallanSerialRevised = cmbChlnSerial.Text
        ObjTransactionRevised.Challanid = cmbChlnSerial.SelectedValue
        UpdateChallanDetailsWithRemarks()

    End Sub

    Private Sub tlsBtnSaveClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlsBtnSaveClose.Click
        SaveandNext = False
        ' With the round-off flag set, amounts round to whole numbers (1234.567 becomes 1235);
        ' otherwise they round to two places (1234.57). Math.Round uses banker's rounding, so 2.5
        ' becomes 2. Val turns non-numeric text into 0.
        If roundoffanxflag = True Then
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
        Else
            TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 2)
            TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 2)
            TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 2)
            TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 2)
        End If

        ' CType of an empty selection gives Nothing, and Len(Nothing) is 0, so a combo with no
        ' selection fails this check.
        If Len(CType(CboDeDeducteeName.SelectedValue, String)) > 0 Then
            If Len(CType(cmbOtherSectionCode.SelectedValue, String)) > 0 Then
                ' For 194I an option must have been chosen (boolradiocheck) unless the section
                ' came from editing an existing entry.
                If cmbOtherSectionCode.Text.Trim = "194I" And boolradiocheck = False Then
                    If Me.SectionFromEditRevised = False Then
                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        boolradiocheck = False
                        Exit Sub
                    End If
                End If

                ' The same rule applies to 194J, but only for dates on or after the literal, which
                ' is converted under the current culture.
                If cmbOtherSectionCode.Text.Trim = "194J" And boolradiocheck = False And DateTimePicker1.Value >= "01/Jun/2017" Then
                    If Me.SectionFromEditRevised = False Then
                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        boolradiocheck = False
                        Exit Sub
                    End If
                End If

                If SaveData() Then

                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If
                ' The deductee form's grid, count and challan total are refreshed before this form
                ' closes, so they show the saved row.
                If SaveSuccesfully = True Then
                    My.Forms.frmDeducteeinfo.FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDDR)
                    My.Forms.frmDeducteeinfo.sShowCountDeductee()
                    My.Forms.frmDeducteeinfo.ShowChallanTransactionAmt()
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

    Private Sub tlsBtnSaveNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlsBtnSaveNext.Click
        SaveandNext = True
        ' The section index is read before any save, while the current selection is still in
        ' place.
        Dim sectionCodeindex As Short = If(cmbOtherSectionCode.SelectedItem Is Nothing, -1, cmbOtherSectionCode.SelectedItem.RowIndex)
        If Len(CType(CboDeDeducteeName.SelectedValue, String)) > 0 Then
            Dim row As Integer = My.Forms.FrmTransactionParameter.Dgv_Deductee.RowCount
            Dim oldtransactionindex As Integer = My.Forms.FrmTransactionParameter.currentTransIndex
            ' A save happens only while the current index lies inside the grid. Otherwise nothing
            ' is saved, but the panel reset below still runs.
            If My.Forms.FrmTransactionParameter.Dgv_Deductee.RowCount > My.Forms.FrmTransactionParameter.currentTransIndex Then
                If SaveData() Then
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If
                If SaveSuccesfully = True Then
                    ' The transaction id is read from the current row before the index moves on.
                    ' With 5 rows, index 2 becomes 3, while index 4 (the last row) stays 4, so
                    ' Fillform reloads the last row.
                    gCurrentTransaction = Convert.ToString(My.Forms.FrmTransactionParameter.Dgv_Deductee.Rows(My.Forms.FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value)
                    If My.Forms.FrmTransactionParameter.Dgv_Deductee.RowCount - 1 = My.Forms.FrmTransactionParameter.currentTransIndex Then
                        My.Forms.FrmTransactionParameter.currentTransIndex = My.Forms.FrmTransactionParameter.Dgv_Deductee.RowCount - 1

                    Else
                        My.Forms.FrmTransactionParameter.currentTransIndex = My.Forms.FrmTransactionParameter.currentTransIndex + 1
                    End If
                    Fillform()
                End If
            End If

            ' Runs whether or not a save took place, leaving the option panel hidden and the rate
            ' group and command bar usable.
            pnl193OptionSelect.Visible = False
            grpOtherRateTaxDeduction.Enabled = True
            RadCommandBar1.Enabled = True
            If SaveSuccesfully Then
                CmbRemarks.Text = ""
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    Private Sub TlsBtnSaveNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlsBtnSaveNew.Click
        SaveandNext = False
        ' Set before SaveData and checked after it. If the flag is False at that point, the
        ' employee reload and the rate defaults are skipped.
        validtranscheck = True
        ' Remembered so that the section selection can be restored at the end of the handler.
        Dim sectionCodeindex As Short = If(cmbOtherSectionCode.SelectedItem Is Nothing, -1, cmbOtherSectionCode.SelectedItem.RowIndex)
        Try
            If Len(CType(CboDeDeducteeName.SelectedValue, String)) > 0 Then

                If cmbOtherSectionCode.Text.Trim = "194I" And boolradiocheck = False Then
                    If Me.SectionFromEditRevised = False Then
                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        boolradiocheck = False
                        Exit Sub
                    End If
                End If

                If cmbOtherSectionCode.Text.Trim = "194J" And boolradiocheck = False And DateTimePicker1.Value >= "01/Jun/2017" Then
                    If Me.SectionFromEditRevised = False Then
                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        boolradiocheck = False
                        Exit Sub
                    End If
                End If

                If SaveData() Then
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If
                If validtranscheck = False Then Exit Sub

                ' The deductee code's value becomes the current deductee id before GetEmployeeData
                ' runs. Clicking the panel OK button then applies the reloaded data.
                My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue

                Call GetEmployeeData()
                tlsBtnPanelOk.PerformClick()
                CmbRemarks.Text = ""

                ' Each "other" rate that is zero or blank takes the matching actual rate, and the
                ' total is their sum, for example 10 + 0 + 0 + 0 giving "10.0000".
                If Val(txtOtherRateTDSOth.Text) = 0 Then txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                If Val(txtOtherRateSurchargeOth.Text) = 0 Then txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                If Val(txtOtherRateECOth.Text) = 0 Then txtOtherRateECOth.Text = txtOtherRateECAct.Text
                If Val(txtOtherRateSHECOth.Text) = 0 Then txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                txtOtherRateTotalOth.Text = Format((Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text)), "0.0000")

            Else
                ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
            ' The index is set to 0 and then back, with DoEvents after each change, so that
            ' selection handlers fire even when the index is unchanged. A saved index of -1 leaves
            ' no section selected.
            cmbOtherSectionCode.SelectedIndex = 0
            Application.DoEvents()
            cmbOtherSectionCode.SelectedIndex = sectionCodeindex
            Application.DoEvents()
        Catch ex As Exception
            ' Errors are logged and shown to the user.
            Clslogger.LogInfo(ex)
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Hovering sends the main section combo behind the other one, which is brought forward only
    ''' for 2026 and later and for forms other than 27EQ. An empty tooltip falls back to the
    ''' control's own text, and any error while showing it is ignored.
    ''' </summary>
    Private Sub cmbOtherSectionCode_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles cmbOtherSectionCode26.MouseHover
        cmbOtherSectionCode.SendToBack()

        If gCurrentFinyear >= 2026 And gCurrentFormCode <> "27EQ" Then
            cmbOtherSectionCode26.BringToFront()
        End If

        Dim sTooltip As String
        Try
            sTooltip = ToolTip1.GetToolTip(sender)
            If sTooltip.Trim = "" Then sTooltip = sender.Text
            ToolTip1.Show(sTooltip, sender, sender.Width / 2, sender.Height / 2)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The index is copied to the main combo, so both combos must list their sections in the same
    ''' order. Text showing the DataRowView type name, which an unformatted bound item displays, is
    ''' replaced with the code mapped from the main combo's section.
    ''' </summary>
    Private Sub cmbOtherSectionCode26_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOtherSectionCode26.SelectedIndexChanged
        If cmbOtherSectionCode26.SelectedIndex <> -1 Then
            cmbOtherSectionCode.SelectedIndex = cmbOtherSectionCode26.SelectedIndex
            If cmbOtherSectionCode26.Text.Trim = "System.Data.DataRowView" Then
                cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(cmbOtherSectionCode.Text)
            End If
        ElseIf cmbOtherSectionCode26.SelectedIndex = -1 And cmbOtherSectionCode.SelectedIndex <> -1 Then
            ' When this combo has no selection but the main one does, its text is filled from the
            ' main combo's mapped code.
            cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(cmbOtherSectionCode.Text)
        End If
    End Sub


End Class
