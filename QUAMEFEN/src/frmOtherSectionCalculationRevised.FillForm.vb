' Sets up the revised other-section calculation form when it opens. It bounds both date pickers
' from the current financial year and quarter, attaches tooltips, and fills the section and
' deductee lists. It then shows or hides controls according to the form code and whether this is a
' new transaction. For an existing transaction it loads the record, restores its challan serial
' from the transaction grid, and reads the stored user rates from DeducteeTransactionsRevised.
' State is shared through globals and flags such as gCurrentTransaction, FromTransaction,
' flagRevised, NewTransaction and transactionObject. The section and challan lists are filled
' before any code selects values in them. With Option Compare Text, every string "=" test here
' ignores case, so a form code of "24q" matches "24Q".
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub fillform()

        ' FinY must be set before the bounds below are built, because every bound string is
        ' concatenated from it; for example, FinY 2009 gives "1-4-2009".
        FinY = gCurrentFinyear
        RightClickDisable()
        Try
            TextChangeFormWise()
            ' The ContainsKey check lets the form be loaded again without adding its name to the
            ' list a second time.
            If SCurrentFormList.ContainsKey(Me.Name) = False Then
                SCurrentFormList.Add(Me.Name, Me)
            End If
            ' A DateTimePicker throws if MinDate is set above the current MaxDate, or MaxDate
            ' below the current MinDate, so the two are set in one order and the Catch retries in
            ' the other. For example, if MaxDate is still an earlier year's 30 June, setting
            ' MinDate to 1 April of FinY throws first, and the Catch then raises MaxDate before
            ' setting MinDate.
            If DateTimePicker1.MaxDate > DateTimePicker1.MinDate Then
                Try
                    DateTimePicker1.MinDate = "1-4-" & FinY
                    DateTimePicker1.MaxDate = "31-3-9998"
                Catch ex As Exception
                    DateTimePicker1.MaxDate = "31-3-9998"
                    DateTimePicker1.MinDate = "1-4-" & FinY
                End Try
            Else
                Try
                    DateTimePicker1.MaxDate = "31-3-9998"
                    DateTimePicker1.MinDate = "1-4-" & FinY
                Catch ex As Exception
                    DateTimePicker1.MinDate = "1-4-" & FinY
                    DateTimePicker1.MaxDate = "31-3-9998"
                End Try
            End If
        Catch ex As Exception
            ' A failure here is only logged, and setup carries on with the second picker and the
            ' tooltips.
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE " & CStr(Err.Number))
            Clslogger.LogInfo(ex.StackTrace)
        End Try
        Try
            ' The deduction-date picker uses the same order-then-retry pattern as the payment-date
            ' picker above.
            If DateTimePicker2.MaxDate > DateTimePicker2.MinDate Then
                Try
                    DateTimePicker2.MinDate = "1-4-" & FinY
                    DateTimePicker2.MaxDate = "31-3-9998"
                Catch ex As Exception
                    DateTimePicker2.MaxDate = "31-3-9998"
                    DateTimePicker2.MinDate = "1-4-" & FinY
                End Try
            Else
                Try
                    DateTimePicker2.MaxDate = "31-3-9998"
                    DateTimePicker2.MinDate = "1-4-" & FinY
                Catch ex As Exception
                    DateTimePicker2.MinDate = "1-4-" & FinY
                    DateTimePicker2.MaxDate = "31-3-9998"
                End Try
            End If
        Catch ex As Exception
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
            Clslogger.LogInfo(ex.StackTrace)
        End Try
        Try
            'Tooltip
            ToolTip1.SetToolTip(TxtPaymentAmt, "Please Enter the Payment Amount")
            ToolTip1.SetToolTip(TextBox1, "Please Enter the Total Expense or Capital outgo under the section")
            ToolTip1.SetToolTip(TextBox3, "Please Enter the Total Amount on which tax was deducted at less then Prescribe rate")
            ToolTip1.SetToolTip(TextBox14, "Total tax deducted or collected at less then prescribed rate")
            ToolTip1.SetToolTip(TextBox16, "Please Enter the SHEC Amount at less then prescribed rate")
            ToolTip1.SetToolTip(TextBox17, "Please Enter the TDS Amount at less then prescribed rate")
            ToolTip1.SetToolTip(TextBox18, "Please Enter the Surcharge Amount at less then prescribed rate")
            ToolTip1.SetToolTip(TextBox19, "Please Enter the E.Cess Amount at less then prescribed rate")
            ToolTip1.SetToolTip(txtOtherDescPayment, "Please Enter the Description of Payment")
            ToolTip1.SetToolTip(TxtTotalValueofPurchase, "Please Enter the total value of Purchase")
            ToolTip1.SetToolTip(TextBox7, "Total Amount out of (a) on which tax was deducted or collected at Prescribed rate")
            ToolTip1.SetToolTip(TxtTDSPres, "Please Enter the TDS Amount at less then prescribed rate")
            ToolTip1.SetToolTip(TxtSurPres, "Please Enter the Surcharge Amount at less then prescribed rate")
            ToolTip1.SetToolTip(TxtECessPres, "Please Enter the Ecess Amount at less then prescribed rate")
            ToolTip1.SetToolTip(TextBox12, "Total Tax Deducted or Collected at Prescribe Rate")
            ToolTip1.SetToolTip(TextBox5, "Total Tax Deducted or Collected at source")
            ToolTip1.SetToolTip(TextBox6, "Total Tax Deucted")
            ToolTip1.SetToolTip(TextBox21, "Please enter the TDS Rate deducted at less then Prescribed Rate")
            ToolTip1.SetToolTip(TextBox22, "Please enter the Surcharge Rate deducted at less then Prescribed Rate")
            ToolTip1.SetToolTip(TextBox23, "Please enter the Ecess Rate deducted at less then Prescribed Rate")
            ToolTip1.SetToolTip(TextBox15, "Total rate at Less then Prescribed Rate")
            ToolTip1.SetToolTip(TextBox20, "Please enter the SHEC Rate deducted at less then Prescribed Rate")
            ToolTip1.SetToolTip(CboDeDeducteeName, "Please Select the Deductee Name")
            ToolTip1.SetToolTip(CboDeducteeCode, "Please Select the Deductee Code")
            ToolTip1.SetToolTip(cmbOtherSectionCode, "Select the Section of Payment")
            ToolTip1.SetToolTip(DateTimePicker1, "Select the Date of Payment/Credit")
            ToolTip1.SetToolTip(DateTimePicker2, "Select the Date of Deduction")
            ToolTip1.OwnerDraw = False
            ' In every quarter the payment date runs from 1 April of FinY to the quarter's last
            ' day and starts on the quarter's first day. The deduction date keeps the far upper
            ' bound. Value is assigned before the bounds are narrowed, while the wide range from
            ' above still holds. For quarter 4 with FinY 2009, FinY + 1 is added before "&" joins,
            ' so Value becomes "1/01/2010" and MaxDate "31/03/2010".
            If gCurrentQuarter = 1 Then
                DateTimePicker1.Value = "1/04/" & FinY & ""
                DateTimePicker1.MinDate = "1/04/" & FinY & ""
                DateTimePicker1.MaxDate = "30/06/" & FinY & ""
                DateTimePicker2.Value = "1/04/" & FinY & ""
                DateTimePicker2.MinDate = "1/04/" & FinY & ""
                DateTimePicker2.MaxDate = "31-3-9998"
            ElseIf gCurrentQuarter = 2 Then
                DateTimePicker1.Value = "1/07/" & FinY & ""
                DateTimePicker1.MinDate = "1/04/" & FinY & ""
                DateTimePicker1.MaxDate = "30/09/" & FinY & ""
                DateTimePicker2.Value = "1/07/" & FinY & ""
                DateTimePicker2.MinDate = "1/04/" & FinY & ""
                DateTimePicker2.MaxDate = "31-3-9998"
            ElseIf gCurrentQuarter = 3 Then
                DateTimePicker1.Value = "1/10/" & FinY & ""
                DateTimePicker1.MinDate = "1/04/" & FinY & ""
                DateTimePicker1.MaxDate = "31/12/" & FinY & ""
                DateTimePicker2.Value = "1/10/" & FinY & ""
                DateTimePicker2.MinDate = "1/04/" & FinY & ""
                DateTimePicker2.MaxDate = "31-3-9998"
            ElseIf gCurrentQuarter = 4 Then
                DateTimePicker1.Value = "1/01/" & FinY + 1 & ""
                DateTimePicker1.MinDate = "1/04/" & FinY & ""
                DateTimePicker1.MaxDate = "31/03/" & FinY + 1 & ""
                DateTimePicker2.Value = "1/01/" & FinY + 1 & ""
                DateTimePicker2.MinDate = "1/04/" & FinY & ""
                DateTimePicker2.MaxDate = "31-3-9998"
            End If
            Clslogger.LogInfo(" Entering FrfrmOtherSectionCalculationRevised")
            Clslogger.LogInfo("Entering " & "frmOtherSectionCalculationRevised" & "_" & "Load" & " event")
            ' The query text is built only to be written to the log on the next line.
            Dim ss = DataAccessLayer.ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", True, "") & Space(10)
            Clslogger.LogInfo("Query is" + vbNewLine + ss)

            FinY = gCurrentFinyear
            formcode = gCurrentFormCode
            ' The section list has to be filled before the SelectedValue assignments further down,
            ' which need its items to exist.
            SEC.FillSection(cmbOtherSectionCode, formcode, gCurrentFinyear, 0)
            fillDeductee()

            ' For form 27EQ the purchase-value field is shown with a 12-character limit. For other
            ' forms it is hidden with a 15-character limit. In both cases it starts at 0.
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
            ' An existing transaction hides the prescribed-rate inputs and moves ChkBookEntry up
            ' to Lbl16's place. A new one hides the "Oth" rate boxes, relabels the payment label
            ' and swaps it with Lbl16 through swapControlPosition.
            If NewTransaction = False Then
                ChkBookEntry.Top = Lbl16.Top
                TextBox7.Visible = False
                LblPresRate.Visible = False
                Lbl16.Visible = False
                TextBox1.Visible = False
                grpOtherAmtTaxDeducted.Visible = False
            Else

                txtOtherRateTDSOth.Visible = False

                txtOtherRateSurchargeOth.Visible = False

                txtOtherRateECOth.Visible = False

                txtOtherRateSHECOth.Visible = False

                txtOtherRateTotalOth.Visible = False
                ' AutoSize is turned off first so that the Height assignment holds, stretching the
                ' label down to Lbl16's top before the swap.
                LblAmtPayment.AutoSize = False
                Lbl23.Visible = False
                LblAmtPayment.Height = Lbl16.Top - LblAmtPayment.Top
                LblAmtPayment.Text = "(a)Total Amount on which TDS/TCS was liable to be deducted or collected"
                swapControlPosition(Lbl16, LblAmtPayment)
                swapControlPosition(TextBox1, TxtPaymentAmt)

            End If
            ' This block runs after the new/existing block, so for 24Q it overrides that layout.
            ' It re-shows the "Oth" rate boxes as disabled displays and shows the "Act" boxes.
            If formcode = "24Q" Then
                Label9.Text = "Tax Deducted at Source"
                LblDesc.Text = "Description of Payment(Optional)"
                LblAmtPayment.Text = "Amount of Payment"
                Lbl23.Visible = True
                txtOtherRateTDSOth.Visible = True
                txtOtherRateSurchargeOth.Visible = True
                txtOtherRateECOth.Visible = True
                txtOtherRateSHECOth.Visible = True
                txtOtherRateTotalOth.Visible = True
                txtOtherRateTDSOth.Enabled = False
                txtOtherRateSurchargeOth.Enabled = False
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Enabled = False
                Button1.Visible = False
                txtOtherRateTDSAct.Visible = True
                txtOtherRateSurchargeAct.Visible = True
                txtOtherRateECAct.Visible = True
                txtOtherRateSHECAct.Visible = True
                TextBox7.Enabled = False
                Lbl23.Visible = True
                Lbl20.Visible = True
                ' When the financial year equals 2009, the three surcharge inputs are disabled;
                ' any other year enables them.
                If FinY = 2009 Then
                    TxtSurPres.Enabled = False
                    TextBox22.Enabled = False
                    TextBox18.Enabled = False
                Else
                    TxtSurPres.Enabled = True
                    TextBox22.Enabled = True
                    TextBox18.Enabled = True
                End If
                TextBox7.Enabled = False
                grpOtherAmtTaxDeducted.Visible = False
            Else
                Button1.Visible = False
            End If
            ' The form code, year and surcharge flag are copied into transactionObject before any
            ' record is loaded below.
            transactionObject.FormCode = formcode
            transactionObject.Finyear = FinY
            transactionObject.SurchargeCheck = chkSurchargeCheck.Checked
            ' In revised mode with a transaction ID, the form enters edit state (NewEditCheck = 2)
            ' and loads the record. It then unlocks the input groups, disables the New, Edit and
            ' Cancel buttons and selects ChallanSection. Without an ID it behaves as if New had
            ' been clicked.
            If flagRevised = True Then
                If Not gCurrentTransaction = "" Then
                    NewEditCheck = 2


                    FetchDataToEdit()
                    pnlOtherEdit.Visible = False
                    grpOtherSectionSelection.Enabled = True
                    grpOtherRateTaxDeduction.Enabled = True
                    grpOtherAmtTaxDeducted.Enabled = True
                    RadCommandBar1.Enabled = True
                    chkSurchargeCheck.Visible = True
                    CheckRecptSur()
                    tlsBtnOtherCalcNew.Enabled = False

                    tlsBtnOtherCalcEdit.Enabled = False

                    tlsBtnOtherCalcCancel.Enabled = False
                    cmbOtherSectionCode.SelectedValue = ChallanSection
                Else
                    tlsBtnOtherCalcNew_Click(tlsBtnOtherCalcNew, New System.EventArgs)
                End If
            End If
            ' The challan serial list is filled before any code below assigns cmbChlnSerial.Text.
            fillchlnSerial()
            ' When the form is opened from a transaction, the preset ChallanSerial is applied and
            ' the section is locked. Otherwise the serial is cleared, and the section is cleared
            ' too unless SaveandNext keeps the previous one.
            If FromTransaction = True Then
                cmbChlnSerial.Text = ChallanSerial
                challanValue()
                cmbOtherSectionCode.Enabled = False
            Else
                cmbChlnSerial.SelectedIndex = -1
                cmbOtherSectionCode.Enabled = True
                If SaveandNext = True Then

                Else
                    cmbOtherSectionCode.SelectedIndex = -1
                End If
            End If
            ' Val yields 0 for empty or non-numeric text, so a blank challan amount is recorded as
            ' 0.
            challanAmountOnLoad = Val(TxtChallanAmount.Text)
            CheckSectionLoad = True
            ' Index -1 (no selection) and index 0 (first item) are both treated as no challan and
            ' hide the challan amount fields. Any other index shows them and reselects
            ' ChallanSection.
            If cmbChlnSerial.SelectedIndex = -1 Or cmbChlnSerial.SelectedIndex = 0 Then
                TxtChallanAmount.Visible = False
                Label12.Visible = False
                txtTotChlnAmount.Visible = False
                Label13.Visible = False
            Else
                TxtChallanAmount.Visible = True
                Label12.Visible = True
                txtTotChlnAmount.Visible = True
                Label13.Visible = True
                cmbOtherSectionCode.SelectedIndex = -1
                cmbOtherSectionCode.SelectedValue = ChallanSection
            End If
            transactionObject.SectionCode = ChallanSection
            If Not gCurrentTransaction = "" Then
                ' The scan stops one row short of the grid's last row and does not exit on a
                ' match, so the last matching row sets ChallanSerial. If no row matches,
                ' ChallanSerial keeps whatever value it already had.
                For i = 0 To FrmTransactionParameter.Dgv_Deductee.RowCount - 2
                    If FrmTransactionParameter.Dgv_Deductee.Rows(i).Cells("TransactionID").Value = gCurrentTransaction Then
                        cmbChlnSerial.Text = CStr(
                            FrmTransactionParameter.Dgv_Deductee.Rows(i).Cells("ChallanSerial").Value)
                        ChallanSerial = cmbChlnSerial.Text
                    End If
                Next
                ' The record is loaded here for every existing transaction, whether or not the
                ' revised-mode branch above already loaded it.
                FetchDataToEdit()
                NewEditCheck = 2

                If Not ChallanSerial = "" Then
                    cmbChlnSerial.Text = ChallanSerial
                    Label13.Visible = True
                    txtTotChlnAmount.Visible = True
                    Label12.Visible = True
                    TxtChallanAmount.Visible = True
                    ' The challan values are read before BalAmount and TotTDSAmount are copied
                    ' from the text boxes and OtherSectionTaxChange recalculates. The purchase
                    ' value is restored from transactionObject only after that recalculation.
                    challanValue()
                    BalAmount = Val(TxtChallanAmount.Text)
                    TotTDSAmount = Val(TextBox12.Text)
                    cmbOtherSectionCode.Enabled = False
                    OtherSectionTaxChange()
                    TxtTotalValueofPurchase.Text = transactionObject.TotalValueofPurchase
                Else
                    Label13.Visible = False
                    txtTotChlnAmount.Visible = False
                    Label12.Visible = False
                    TxtChallanAmount.Visible = False
                    cmbOtherSectionCode.Enabled = True
                End If

            End If
            ' Clearing FromTransaction keeps a later load of this form from reusing the preset
            ' challan serial.
            FromTransaction = False
            ' For 24Q the EC and SHEC "Oth" rates start at zero and locked. The stored rates read
            ' below can still overwrite them.
            If gCurrentFormCode = "24Q" Then
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            End If
            ' The stored user rates are copied in only when the prescribed TDS box is zero and the
            ' stored TDS rate is positive. The total is the sum of the four rates; for example, 10
            ' + 0.2 + 0.1 + 0 gives 10.3. Doubling apostrophes keeps the ID inside the SQL
            ' literal. An empty result or a null rate throws, and the outer Catch handles it.
            If Not gCurrentTransaction = "" And Val(TxtTDSPres.Text) = 0 Then
                Dim Str As String
                Dim dt As New DataTable
                Dim Delt As Boolean = False
                Str = "select * from DeducteeTransactionsRevised where transactionid='" & Replace(gCurrentTransaction, "'", "''") & "'"
                dt = DataAccessLayer.ClsDLDataManager.getTable(Str, True, Delt)
                If Convert.ToDouble(dt.Rows(0)("TDSRateUser")) > 0 Then
                    txtOtherRateTDSOth.Text = Convert.ToDouble(dt.Rows(0)("TDSRateUser"))
                    txtOtherRateECOth.Text = Convert.ToDouble(dt.Rows(0)("ECRateUser"))
                    txtOtherRateSHECOth.Text = Convert.ToDouble(dt.Rows(0)("SHECRateUser"))
                    txtOtherRateSurchargeOth.Text = Convert.ToDouble(dt.Rows(0)("SurchargeRateUser"))
                    txtOtherRateTotalOth.Text =
                         Convert.ToDouble(dt.Rows(0)("TDSRateUser")) + Convert.ToDouble(dt.Rows(0)("ECRateUser")) +
                         Convert.ToDouble(dt.Rows(0)("SHECRateUser")) + Convert.ToDouble(dt.Rows(0)("SurchargeRateUser"))

                End If


            End If

            ' This second read of the same row copies the stored rates whenever the stored TDS
            ' rate is exactly zero. Together with the block above, the stored rates are applied
            ' unless the prescribed TDS box is non-zero while the stored rate is positive.
            If Not gCurrentTransaction = "" Then
                Dim dt As New DataTable
                Dim Delt As Boolean = False
                Dim Str As String
                Str = "select * from DeducteeTransactionsRevised where transactionid='" & Replace(gCurrentTransaction, "'", "''") & "'"
                dt = DataAccessLayer.ClsDLDataManager.getTable(Str, True, Delt)
                If Convert.ToDouble(dt.Rows(0)("TDSRateUser")) = 0 Then
                    txtOtherRateTDSOth.Text = Convert.ToDouble(dt.Rows(0)("TDSRateUser"))
                    txtOtherRateECOth.Text = Convert.ToDouble(dt.Rows(0)("ECRateUser"))
                    txtOtherRateSHECOth.Text = Convert.ToDouble(dt.Rows(0)("SHECRateUser"))
                    txtOtherRateSurchargeOth.Text = Convert.ToDouble(dt.Rows(0)("SurchargeRateUser"))
                    txtOtherRateTotalOth.Text = Convert.ToDouble(dt.Rows(0)("TDSRateUser")) + Convert.ToDouble(dt.Rows(0)("ECRateUser")) + Convert.ToDouble(dt.Rows(0)("SHECRateUser")) + Convert.ToDouble(dt.Rows(0)("SurchargeRateUser"))
                End If


            End If
            ' Any rate box holding a positive value is re-enabled, overriding the 24Q locks above.
            ' Boxes at zero keep their earlier Enabled state.
            If Val(txtOtherRateTDSOth.Text) > 0 Then
                txtOtherRateTDSOth.Enabled = True
            End If
            If Val(txtOtherRateECOth.Text) > 0 Then
                txtOtherRateECOth.Enabled = True
            End If
            If Val(txtOtherRateSHECOth.Text) > 0 Then
                txtOtherRateSHECOth.Enabled = True
            End If
            If Val(txtOtherRateSurchargeOth.Text) > 0 Then
                txtOtherRateSurchargeOth.Enabled = True
            End If
            If Val(TxtSHECPres.Text) > 0 Then
                TxtSHECPres.Enabled = True
            End If
            If Val(TxtECessPres.Text) > 0 Then
                TxtECessPres.Enabled = True
            End If
            If Val(TxtSurPres.Text) > 0 Then
                TxtSurPres.Enabled = True
            End If


            ' For financial years before 2009, the option button is hidden when the selected
            ' section reads 194I in any letter case.
            If gCurrentFinyear < 2009 Then
                If cmbOtherSectionCode.Text.ToLower.Trim = "194I".ToLower.Trim Then
                    btnOtherSelOption.Visible = False
                End If
            End If
            ' The checkbox reflects transactionObject.BookEntry as it stands after any loading
            ' above.
            Chkbookentry2.Checked = transactionObject.BookEntry
        Catch ex As Exception
            ' Any exception in the main block ends setup at that point, so the steps after the
            ' failing line do not run.
            Call getErrorMsg()

            Exit Sub
        End Try
    End Sub

End Class
