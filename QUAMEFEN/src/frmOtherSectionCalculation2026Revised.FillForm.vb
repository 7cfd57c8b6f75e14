' Prepares the revised other-section calculation form for one deductee transaction and fills it
' with that transaction's values. It first sets the save-and-next button from the deductee grid's
' current row. It then clears the controls, sets the date-picker ranges and tooltips, and shows or
' hides fields by financial year and form code. Next it fills the section, nature-of-remittance
' and country lists and, for an existing transaction, the challan and amount fields from
' ObjTransactionRevised. The order matters: FetchDataToEdit runs before the section lists are
' filled and again after the section is reselected. The surcharge handler is invoked last so that
' dependent fields follow the loaded values. Option Compare Text makes every string comparison
' here case-insensitive, so a form code of "27q" matches "27Q".
Option Compare Text
Imports System.ComponentModel
Imports GenricClass
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs the setup in several separate Try blocks, so a failure in the grid check or the date
    ''' ranges does not stop the main load block that follows.
    ''' </summary>
    Private Sub Fillform()
        Try
            ' The button starts disabled and is enabled only when the current grid row is not the
            ' last one. With 5 rows, index 3 is less than 4 and enables it, while index 4 leaves
            ' it off. Any exception, such as having no current row, leaves it disabled.
            tlsBtnSaveNext.Enabled = False
            If FrmTransactionParameter.Dgv_Deductee.Rows.Count > 0 Then
                If FrmTransactionParameter.Dgv_Deductee.CurrentRow.Index < FrmTransactionParameter.Dgv_Deductee.Rows.Count - 1 Then
                    tlsBtnSaveNext.Enabled = True
                Else
                    tlsBtnSaveNext.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
        BlankControlAfterSave()
        ' FinY must be set before the date-range code below, which builds its lower bound from it.
        FinY = gCurrentFinyear
        RightClickDisable()
        Try
            TextChangeFormWise()
            ' Setting one bound past the other can throw, so the first order is picked from the
            ' current range and the reverse order is tried on failure. For FinY 2026 the lower
            ' bound is the string "1-4-2026", which is converted to a date using the current
            ' culture.
            If DateTimePicker1.MaxDate > DateTimePicker1.MinDate Then
                Try
                    DateTimePicker1.MinDate = "1-4-" & FinY & ""
                    DateTimePicker1.MaxDate = "31-3-9998"
                Catch ex As Exception
                    DateTimePicker1.MaxDate = "31-3-9998"
                    DateTimePicker1.MinDate = "1-4-" & FinY & ""
                End Try
            Else
                Try
                    DateTimePicker1.MaxDate = "31-3-9998"
                    DateTimePicker1.MinDate = "1-4-" & FinY & ""
                Catch ex As Exception
                    DateTimePicker1.MinDate = "1-4-" & FinY & ""
                    DateTimePicker1.MaxDate = "31-3-9998"
                End Try
            End If
        Catch ex As Exception
            ' Only failures of both orders reach this log, and they leave the picker with whatever
            ' range it already had.
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE " & Err.Number)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        Try
            ' Same two-order bounds handling as DateTimePicker1, applied to the deduction date
            ' picker.
            If DateTimePicker2.MaxDate > DateTimePicker2.MinDate Then
                Try
                    DateTimePicker2.MinDate = "1-4-" & FinY & ""
                    DateTimePicker2.MaxDate = "31-3-9998"
                Catch ex As Exception
                    DateTimePicker2.MaxDate = "31-3-9998"
                    DateTimePicker2.MinDate = "1-4-" & FinY & ""
                End Try
            Else
                Try
                    DateTimePicker2.MaxDate = "31-3-9998"
                    DateTimePicker2.MinDate = "1-4-" & FinY & ""
                Catch ex As Exception
                    DateTimePicker2.MinDate = "1-4-" & FinY & ""
                    DateTimePicker2.MaxDate = "31-3-9998"
                End Try
            End If
        Catch ex As Exception
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
            Clslogger.LogInfo(ex.StackTrace)
        End Try
        Try
            ' From 2023 on, the regime checkbox label names a deductee for 27Q and a collectee for
            ' 27EQ. Any other form keeps the existing label.
            If gCurrentFinyear >= 2023 Then
                If gCurrentFormCode = "27Q" Then
                    IsNewRegime27Q.Text = "M. Whether deductee opting out of taxation regime u/s 202(1)"
                    ToolTip1.SetToolTip(IsNewRegime27Q, "Whether deductee opting out of taxation regime u/s 202(1)")
                End If
                If gCurrentFormCode = "27EQ" Then
                    IsNewRegime27Q.Text = "H. Whether collectee opting out of taxation regime u/s 202(1)"
                    ToolTip1.SetToolTip(IsNewRegime27Q, "Whether collectee opting out of taxation regime u/s 202(1)")
                End If
            End If
            ToolTip1.SetToolTip(TxtPaymentAmt, "Please Enter the Payment Amount")
            ToolTip1.SetToolTip(txtOtherDescPayment, "Please Enter the Description of Payment")
            ToolTip1.SetToolTip(TxtTotalValueofPurchase, "Please Enter the total value of Purchase")
            ToolTip1.SetToolTip(TxtTDSPres, "Please Enter the TDS Amount at less then prescribed rate")
            ToolTip1.SetToolTip(TxtSurPres, "Please Enter the Surcharge Amount at less then prescribed rate")
            ToolTip1.SetToolTip(TxtECessPres, "Please Enter the Ecess Amount at less then prescribed rate")
            ToolTip1.SetToolTip(TextBox12, "Total Tax Deducted or Collected at Prescribe Rate")
            ToolTip1.SetToolTip(TextBox5, "Total Tax Deducted or Collected at source")
            ToolTip1.SetToolTip(TextBox6, "Total Tax Deucted")
            ToolTip1.SetToolTip(CboDeDeducteeName, "Please Select the Deductee Name")
            ToolTip1.SetToolTip(CboDeducteeCode, "Please Select the Deductee Code")
            ToolTip1.SetToolTip(cmbOtherSectionCode, "Select the Section of Payment")
            ToolTip1.SetToolTip(DateTimePicker1, "Select the Date of Payment/Credit")
            ToolTip1.SetToolTip(DateTimePicker2, "Select the Date of Deduction")
            ToolTip1.OwnerDraw = False
            SetDTPickerMINMaxValue()

            ' From 2026 on, the total-amount-deposited combo is moved to the horizontal position
            ' of the 197 certificate box and shown together with its label.
            If gCurrentFinyear >= 2026 Then
                cmbTotalAmountDeposited.Left = txtCertificateno197.Left
                RadLabel2.Visible = True
                cmbTotalAmountDeposited.Visible = True
            Else
                RadLabel2.Visible = False
                cmbTotalAmountDeposited.Visible = False
            End If

            ' formcode is compared here before it is reassigned from gCurrentFormCode further
            ' down, so this check uses the value formcode already held when the method was
            ' entered.
            If formcode = "27Q" Then
                chkIsGrossedUp.Visible = True
                chkIsGrossedUp.BringToFront()
                Application.DoEvents()
            Else
                chkIsGrossedUp.Visible = False
            End If

            Dim vstr As String = String.Empty
            ' The query string is built only to be logged. The same query is rebuilt and executed
            ' on the next lines to show the organization name.
            vstr = ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10)
            Clslogger.LogInfo("Query is" & vbNewLine & vstr)
            FrmTabMaster.LblOrgDetails.Text = "Organization : " & ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10))
            FinY = gCurrentFinyear
            formcode = gCurrentFormCode
            Dim Ip As Integer = IIf(FrmTabMaster.MenuStrip.Visible = True, FrmTabMaster.MenuStrip.Height, 0)
            ' Loads ObjTransactionRevised before the section lists are filled, because the 2026
            ' section box below uses SecCode2026.
            FetchDataToEdit()
            SEC.FillSection(cmbOtherSectionCode, formcode, gCurrentFinyear, 0)
            cmbOtherSectionCode26.Visible = False
            ' From 2026 on, a second section combo filled with the same FillSection call is laid
            ' over the original. Its text is the mapped code from
            ' GetNewYearSectionCodesFrom1991Codes, and its selection is the exact match of
            ' SecCode2026.
            If gCurrentFinyear >= 2026 Then
                cmbOtherSectionCode26.Location = cmbOtherSectionCode.Location
                SEC.FillSection(cmbOtherSectionCode26, formcode, gCurrentFinyear, 0)
                cmbOtherSectionCode26.BringToFront()
                cmbOtherSectionCode26.Text = GetNewYearSectionCodesFrom1991Codes(SecCode2026)
                cmbOtherSectionCode26.Visible = True
                cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode26.FindStringExact(SecCode2026)
                Application.DoEvents()
            End If
            ' From 2025 on, the entries "1072" and "R" are removed from the section list when
            ' present. A missing entry is skipped.
            If gCurrentFinyear >= 2025 Then
                Dim itempos2 As Object = cmbOtherSectionCode.FindItemExact("1072", False)
                If Not IsNothing(itempos2) Then
                    cmbOtherSectionCode.Items.Remove(itempos2)
                End If
                itempos2 = cmbOtherSectionCode.FindItemExact("R", False)
                If Not IsNothing(itempos2) Then
                    cmbOtherSectionCode.Items.Remove(itempos2)
                End If
            End If
            Dim str As String = "", dt As DataTable = Nothing
            ' The nature-of-remittance list depends on form and year. For 27Q: before 2024 it uses
            ' the short Order1 list, for 2024–2025 the same list plus 71 and 72, and from 2026 the
            ' SysCode 2026 rows ordered by Order1. Other forms get every PickCode 24 row before
            ' 2026 and the SysCode 2026 rows after that.
            If formcode = "27Q" Then
                str = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (16, 21, 27, 28, 31, 66, 67, 68, 69, 49, 52, 70, 99)"
                If gCurrentFinyear >= 2026 Then
                    str = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 ORDER BY Order1"
                ElseIf gCurrentFinyear >= 2024 Then
                    str = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (16, 21, 27, 28, 31, 66, 67, 68, 69, 49, 52, 70, 71, 72, 99)"
                End If
            Else
                If gCurrentFinyear >= 2026 Then
                    str = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 ORDER BY Order1"
                Else
                    str = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24"
                End If
            End If
            dt = ClsDLDataManager.getTable(str, True, False)
            CmbtxtNatureRemittance.DataSource = dt
            CmbtxtNatureRemittance.DisplayMember = "iText"
            CmbtxtNatureRemittance.ValueMember = "Order1"

            ' The country list is PickCode 29 for every form and year.
            str = "Select [Text] As iText, Order1 From PickCode Where PickCode = 29"
            dt = ClsDLDataManager.getTable(str, True, False)
            CmbtxtCountryremittance.DataSource = dt
            CmbtxtCountryremittance.DisplayMember = "iText"
            CmbtxtCountryremittance.ValueMember = "Order1"
            'Fill Deductee Detail

            FillDeductee()
            ' Only 27EQ shows the purchase value, limited to 12 characters. Other forms hide it
            ' with a 15-character limit, and both reset it to 0.
            If formcode = "27EQ" Then
                Lbl25.Visible = True
                TxtTotalValueofPurchase.Visible = True
                TxtTotalValueofPurchase.MaxLength = 12
                TxtTotalValueofPurchase.Text = 0
            Else
                Lbl25.Visible = False
                TxtTotalValueofPurchase.Visible = False
                TxtTotalValueofPurchase.MaxLength = 15
                TxtTotalValueofPurchase.Text = 0
            End If
            FillChlnSerial()
            ' A non-empty gCurrentTransaction means an existing entry is being edited. The loop
            ' stops at RowCount - 2, so the grid's last row is never matched, and the first row
            ' with a matching TransactionID supplies the challan serial.
            If Len(gCurrentTransaction) > 0 Then
                For i As Integer = 0 To FrmTransactionParameter.Dgv_Deductee.RowCount - 2
                    If FrmTransactionParameter.Dgv_Deductee.Rows(i).Cells("TransactionID").Value = gCurrentTransaction Then
                        cmbChlnSerial.Text = FrmTransactionParameter.Dgv_Deductee.Rows(i).Cells("ChallanSerial").Value
                        ChallanSerialRevised = cmbChlnSerial.Text
                        Exit For
                    End If
                Next
                'Select Section Code
                Try
                    ' Selecting index 0 and then the saved index, with DoEvents in between, makes
                    ' the selection change even when the index is the same. The 2026 combo copies
                    ' the index, which relies on both lists holding the same items in the same
                    ' order. Failures, such as no selected item, are ignored.
                    Dim IndexSerial As Int16 = cmbOtherSectionCode.SelectedItem.RowIndex
                    cmbOtherSectionCode.SelectedIndex = 0
                    Application.DoEvents()
                    cmbOtherSectionCode.SelectedIndex = IndexSerial
                    If gCurrentFinyear >= 2026 Then
                        cmbOtherSectionCode26.SelectedIndex = cmbOtherSectionCode.SelectedIndex
                    End If
                    Application.DoEvents()
                Catch

                End Try
                ' Both payment parts are zeroed before the second FetchDataToEdit reloads the
                ' transaction after the section change.
                TxtPaymentAmtA.Text = 0
                TxtPaymentAmtB.Text = 0
                FetchDataToEdit()
                ' Except for sections 1064, 1065 and 9FT, the three-preceding-years checkbox
                ' decides which payment part is editable. Unchecked enables B and locks A, and
                ' checked does the reverse.
                If ObjTransactionRevised.SectionCode <> "1064" And ObjTransactionRevised.SectionCode <> "1065" And ObjTransactionRevised.SectionCode <> "9FT" Then
                    If chkBox194N3Preceeding.Checked = False Then
                        TxtPaymentAmtA.Enabled = False
                        TxtPaymentAmtB.Enabled = True
                    Else
                        TxtPaymentAmtB.Enabled = False
                        TxtPaymentAmtA.Enabled = True
                    End If
                End If
                ' On a plain edit (not save-and-next) for year 2019 or later, the checkbox is
                ' restored from the saved transaction, but only for the listed section texts.
                If SaveandNext = False Then
                    If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then
                        chkBox194N3Preceeding.Checked = ObjTransactionRevised.IsNotFiledThreePreceeding
                    End If
                End If
                NewEditCheck = 2
                ' With a challan serial, the challan amount fields are shown and the balance is
                ' taken from the challan amount. TotTDSAmount reads TextBox12 before it is
                ' recomputed further down, so it holds the earlier total.
                If Len(ChallanSerialRevised) > 0 Then
                    cmbChlnSerial.Text = ChallanSerialRevised
                    Label13.Visible = True
                    txtTotChlnAmount.Visible = True
                    Label12.Visible = True
                    TxtChallanAmount.Visible = True
                    GetChallanValue()
                    BalAmount = Val(TxtChallanAmount.Text)
                    TotTDSAmount = Val(TextBox12.Text)
                    SetHideBtnOtherSelectOption("")
                    TxtTotalValueofPurchase.Text = ObjTransactionRevised.TotalValueofPurchase
                    CheckBox2.Checked = ObjTransactionRevised.SurchargeCheck
                    CheckBox3.Checked = ObjTransactionRevised.SurCheck3
                    ' Each of these two assignments has its own Try, so a failure on CheckBox4
                    ' does not skip CheckBox5 or abort the load.
                    Try
                        CheckBox4.Checked = ObjTransactionRevised.SurCheck4
                    Catch ex As Exception
                    End Try
                    Try
                        CheckBox5.Checked = ObjTransactionRevised.SurCheck5
                    Catch ex As Exception
                    End Try
                Else
                    Label13.Visible = False
                    txtTotChlnAmount.Visible = False
                    Label12.Visible = False
                    TxtChallanAmount.Visible = False
                    cmbOtherSectionCode.Enabled = True
                End If

            End If

            ' A new entry has no challan serial lookup, so the option buttons are set up here
            ' instead.
            If Len(gCurrentTransaction) <= 0 Then
                SetHideBtnOtherSelectOption("")
            End If

            chkLRSRemittance.Checked = ObjTransactionRevised.LRSRemittance
            txtOtherRateTDSOth.Text = ObjTransactionRevised.TDSRateUser
            txtOtherRateECOth.Text = ObjTransactionRevised.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransactionRevised.SHECRateUser
            txtOtherRateSurchargeOth.Text = ObjTransactionRevised.SurchargeRateUser
            If gCurrentFinyear >= 2026 Then
                chkIsGrossedUp.Checked = ObjTransactionRevised.IsGrossedUp
                ' "Y" selects index 1, "N" selects index 2 and an empty value selects index 0. Any
                ' other value leaves the current selection.
                Select Case ObjTransactionRevised.IsTotalAmountDeposited
                    Case "Y"
                        cmbTotalAmountDeposited.SelectedIndex = 1
                    Case "N"
                        cmbTotalAmountDeposited.SelectedIndex = 2
                    Case ""
                        cmbTotalAmountDeposited.SelectedIndex = 0
                End Select
            End If

            If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                IsNewRegime27Q.Checked = ObjTransactionRevised.IsNewRegime27Q
            End If
            TxtTDSPres.Text = ObjTransactionRevised.TDSAmtUser
            TxtSurPres.Text = ObjTransactionRevised.SurchargeAmtUser
            TxtECessPres.Text = ObjTransactionRevised.ECAmtUser
            TxtSHECPres.Text = ObjTransactionRevised.SHECAmtUser
            ' Val turns blank or non-numeric text into 0. For example, 1000, 100, 40 and blank
            ' give 1140.
            TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
            TextBox5.Text = ObjTransactionRevised.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransactionRevised.TotalTaxdeposited

            TextBox5.Text = ObjTransactionRevised.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransactionRevised.TotalTaxdeposited
            txtOtherDescPayment.Text = ObjTransactionRevised.PaymentDesc
            CmbRemarks.Text = ObjTransactionRevised.ReasonforNonDeduction
            CmbSelectedText = ObjTransactionRevised.posted
            Try
                CheckBox2.Checked = ObjTransactionRevised.SurchargeCheck
            Catch ex As Exception
            End Try
            ' Assigning Checked its current value raises no event, so the handler is called
            ' directly to apply the surcharge state loaded above.
            CheckBox2_CheckedChanged(Nothing, Nothing)
            Clslogger.LogInfo("Successfully Entering frmOtherSectionCalculation2026Revised_Load event")
        Catch ex As Exception
            ' Any error in the main block shows the error message and logs it. The remaining steps
            ' after the failing line are skipped.
            getErrorMsg()
            Clslogger.LogInfo(" Error FillForm Sub routins in  FrfrmOtherSectionCalculation2026 Loading ")
        End Try
    End Sub

End Class
