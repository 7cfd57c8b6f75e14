' Handles the save actions, challan selection and section sync of the revised other-section
' calculation form. Each save path first rounds the four presented tax boxes and then calls
' SaveData. Save & Close closes the form on success, Save & Next moves to the next deductee grid
' row and reloads it through Fillform, and Save & New fetches another employee and refills the
' other-rate boxes. Form-level flags (SaveandNext, SaveSuccesfully, validtranscheck,
' boolradiocheck) carry state between these handlers and SaveData. Option Compare Text makes every
' string comparison here case-insensitive, including the Select Case and the
' "System.Data.DataRowView" checks.
Option Compare Text

Imports GenricClass
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Sums the four presented components into TextBox12; Val turns blank or non-numeric text into
    ''' 0, so TDS 100, surcharge 10, cess 2 and SHEC blank give 112.
    ''' </summary>
    Private Sub TxtPresChanged()
        Dim SectionOthers As String
        TextBox12.Text = CStr(Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text))
        TextBox5.Text = CStr(Val(TextBox12.Text))

        SectionOthers = cmbOtherSectionCode.Text.Trim
        Select Case SectionOthers
            ' These four sections leave TextBox6 as it was; every other section copies the total
            ' into it.
            Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6", "393(3)-2-Note 2"
            Case Else
                TextBox6.Text = CStr(Val(TextBox5.Text))
        End Select

        TxtTDSPres.Text = TxtTDSPres.Text


        ' Runs only while an existing transaction is loaded.
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = CStr(Val(BalAmount) + Val(TotTDSAmount))
            ' Challan amount is BalAmount plus TotTDSAmount minus the floor of the total rounded
            ' to one decimal. For example, 500 + 113 with a total of 113.46 rounds to 113.5,
            ' floors to 113, and leaves 500.
            TxtChallanAmount.Text = (Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), roundingPoints))
        End If
    End Sub



    ''' <summary>
    ''' Wired to SelectedValueChanged despite its name. LoadType makes it return while the form is
    ''' loading values.
    ''' </summary>
    Private Sub cmbChlnSerial_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbChlnSerial.SelectedValueChanged
        If LoadType = True Then Exit Sub
        GetChallanValue()
        ' Index -1 (nothing) and 0 are both treated as no challan. The challan fields are hidden
        ' and cleared, and the section combo is unlocked and reset to a default.
        If cmbChlnSerial.SelectedIndex = -1 Or cmbChlnSerial.SelectedIndex = 0 Then
            TxtChallanAmount.Visible = False
            Label12.Visible = False
            txtTotChlnAmount.Visible = False
            Label13.Visible = False
            cmbOtherSectionCode.Enabled = True
            ' The default section depends on context: index 1 when the first item is 192A and the
            ' date is before the 2015 threshold, index 6 for 27Q from financial year 2026, and
            ' otherwise index 0.
            If cmbOtherSectionCode.Items(0).Text = "192A" And DateTimePicker1.Value < "01/06/2015" Then
                cmbOtherSectionCode.SelectedIndex = 1
            ElseIf gCurrentFinyear >= 2026 And gCurrentFormCode = "27Q" Then
                cmbOtherSectionCode.SelectedIndex = 6 'Other Than Salaries_27Q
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

        ' For 24Q the other-rate cess fields are zeroed and locked, and the total is reset
        ' whatever challan was chosen.
        If gCurrentFormCode = "24Q" Then
            txtOtherRateECOth.Text = 0
            txtOtherRateSHECOth.Text = 0
            txtOtherRateECOth.Enabled = False
            txtOtherRateSHECOth.Enabled = False
            txtOtherRateTotalOth.Text = "0.0000"
        End If

        ' Serial and challan id are stored on the transaction object before
        ' UpdateChallanDetailsWithRemarks runs.
        ChallanSerialRevised = cmbChlnSerial.Text
        ObjTransactionRevised.Challanid = cmbChlnSerial.SelectedValue
        UpdateChallanDetailsWithRemarks()
    End Sub

    Public Sub tlsBtnSaveClose_Click(sender As Object, e As EventArgs) Handles tlsBtnSaveClose.Click
        SaveandNext = False
        ' With roundoffanxflag set, values round to whole units; otherwise they round to
        ' roundingPoints decimals. 123.456 gives 123, or 123.46 with two points. Math.Round
        ' defaults to banker's rounding, so 2.5 gives 2.
        TxtTDSPres.Text = If(roundoffanxflag, Math.Round(Val(TxtTDSPres.Text), 0), Math.Round(Val(TxtTDSPres.Text), roundingPoints))
        TxtSurPres.Text = If(roundoffanxflag, Math.Round(Val(TxtSurPres.Text), 0), Math.Round(Val(TxtSurPres.Text), roundingPoints))
        TxtECessPres.Text = If(roundoffanxflag, Math.Round(Val(TxtECessPres.Text), 0), Math.Round(Val(TxtECessPres.Text), roundingPoints))
        TxtSHECPres.Text = If(roundoffanxflag, Math.Round(Val(TxtSHECPres.Text), 0), Math.Round(Val(TxtSHECPres.Text), roundingPoints))
        ' CStr of an empty selection yields an empty string, so Len 0 means no payee. A section
        ' must also be chosen before SaveData is attempted.
        If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
            If Len(CStr(cmbOtherSectionCode.SelectedValue)) <= 0 Then
                ShowMessage("No Section Selected, Kindly Select Section to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                cmbOtherSectionCode.Focus()
            Else
                If SaveData() = True Then
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If
                ' The form stays open when SaveData fails, so the user can correct the entry.
                If SaveSuccesfully = True Then
                    Me.Close()
                End If
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Unlike the button handler, this checks neither payee nor section. It closes only when
    ''' SaveData succeeds.
    ''' </summary>
    Sub SaveAndCloseForCalculation()
        SaveandNext = False
        ' Rounds the same way as tlsBtnSaveClose_Click, so both paths save identical figures.
        TxtTDSPres.Text = If(roundoffanxflag, Math.Round(Val(TxtTDSPres.Text), 0), Math.Round(Val(TxtTDSPres.Text), roundingPoints))
        TxtSurPres.Text = If(roundoffanxflag, Math.Round(Val(TxtSurPres.Text), 0), Math.Round(Val(TxtSurPres.Text), roundingPoints))
        TxtECessPres.Text = If(roundoffanxflag, Math.Round(Val(TxtECessPres.Text), 0), Math.Round(Val(TxtECessPres.Text), roundingPoints))
        TxtSHECPres.Text = If(roundoffanxflag, Math.Round(Val(TxtSHECPres.Text), 0), Math.Round(Val(TxtSHECPres.Text), roundingPoints))
        If SaveData() = True Then
            Me.Close()
        End If
    End Sub

    Private Sub tlsBtnSaveNext_Click(sender As Object, e As EventArgs) Handles tlsBtnSaveNext.Click
        SaveandNext = True
        Dim rowindx As Int16 = cmbOtherSectionCode.SelectedItem.RowIndex
        If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
            Dim rowtcount As Integer = FrmTransactionParameter.Dgv_Deductee.RowCount
            Dim temp As Integer = FrmTransactionParameter.currentTransIndex
            ' Saves only while the grid has more rows than currentTransIndex.
            If FrmTransactionParameter.Dgv_Deductee.RowCount > FrmTransactionParameter.currentTransIndex Then
                If SaveData() = True Then
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If
                If SaveSuccesfully = True Then
                    ' The transaction id is read from the current row before the index moves. With
                    ' 5 rows, index 2 advances to 3, while index 4 (the last row) stays at 4 and
                    ' the last row is reloaded.
                    gCurrentTransaction = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value)
                    If FrmTransactionParameter.Dgv_Deductee.RowCount - 1 = FrmTransactionParameter.currentTransIndex Then
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.Dgv_Deductee.RowCount - 1
                    Else
                        FrmTransactionParameter.currentTransIndex += 1
                    End If

                    Call Fillform()
                End If
            End If
            ' The option panel is hidden and the controls are re-enabled whether or not the save
            ' succeeded.
            pnl193OptionSelect.Visible = False
            grpOtherRateTaxDeduction.Enabled = True
            RadCommandBar1.Enabled = True
            If SaveSuccesfully = True Then
                CmbRemarks.Text = ""
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub
    Private Sub TlsBtnSaveNew_Click(sender As Object, e As EventArgs) Handles TlsBtnSaveNew.Click
        SaveandNext = False
        validtranscheck = True
        ' Remembers the chosen section so it can be reselected after the form is refilled for the
        ' new employee.
        Dim rowindx As Int16 = cmbOtherSectionCode.SelectedItem.RowIndex
        Try
            If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
                ' 194I always needs a radio option, while 194J needs one only for dates on or
                ' after June 2017. Sections loaded from an edit skip both checks.
                If cmbOtherSectionCode.Text.Trim = "194I" And boolradiocheck = False Then
                    If SectionFromEditRevised = False Then
                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        boolradiocheck = False
                        Exit Sub
                    End If
                End If
                If cmbOtherSectionCode.Text.Trim = "194J" And boolradiocheck = False And DateTimePicker1.Value >= CDate("01/Jun/2017") Then
                    If SectionFromEditRevised = False Then
                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        boolradiocheck = False
                        Exit Sub
                    End If
                End If
                ' A failed save does not stop the flow here; only validtranscheck does.
                If SaveData() = True Then 'Saves the existing record
                    SaveSuccesfully = True
                Else
                    SaveSuccesfully = False
                End If
                ' validtranscheck was set True at the start, so it is False here only if it was
                ' cleared during the save.
                If validtranscheck = False Then Exit Sub

                ' Stores the deductee id in settings, loads that employee's data, then clicks the
                ' panel OK button to apply it.
                My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue
                Call GetEmployeeData() 'Fetch next Employee
                tlsBtnPanelOk.PerformClick()
                CmbRemarks.Text = ""

                ' Any zero other-rate component falls back to its actual-rate counterpart before
                ' the total is rebuilt.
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

                ' The total is formatted to four decimals; 2 + 0.2 + 0 + 0 gives "2.2000".
                txtOtherRateTotalOth.Text = CStr(Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000"))
            Else
                ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            End If
            ' Setting index 0 and then rowindx makes the section-change handlers run again even
            ' when the section is unchanged, and DoEvents lets them finish. If rowindx is 0, the
            ' second assignment raises no new change.
            cmbOtherSectionCode.SelectedIndex = 0
            Application.DoEvents()
            cmbOtherSectionCode.SelectedIndex = rowindx
            Application.DoEvents()
        Catch ex As Exception
            ' Exceptions are only logged; the user sees no message.
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    Private Sub cmbOtherSectionCode26_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOtherSectionCode26.SelectedIndexChanged
        If cmbOtherSectionCode26.SelectedIndex <> -1 Then
            ' Copies the index across, which assumes both combos list their sections in the same
            ' order.
            cmbOtherSectionCode.SelectedIndex = cmbOtherSectionCode26.SelectedIndex
            ' When the bound row's type name appears in place of a code, the text is replaced with
            ' the new-year code mapped from SecCode2026.
            If cmbOtherSectionCode26.Text.Trim = "System.Data.DataRowView" Then
                cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(SecCode2026)
            End If

        ElseIf cmbOtherSectionCode26.SelectedIndex = -1 And cmbOtherSectionCode.SelectedIndex <> -1 Then
            cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(SecCode2026)
        End If
        Try
            ' The caption and label are updated only when the main combo shows a real section
            ' code. The form caption becomes RegCap followed by that section's heading.
            If cmbOtherSectionCode.Text = "System.Data.DataRowView" Then
            Else
                FrmRegular.Text = RegCap + GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                lblTCSDropCap.Text = GetTooltipSectionHeading(SEC.getTextFormValue(cmbOtherSectionCode.SelectedValue), False)
                Application.DoEvents()
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
