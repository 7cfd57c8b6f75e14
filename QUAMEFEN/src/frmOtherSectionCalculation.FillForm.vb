' Prepares the other-section calculation form each time it opens: it registers the form, bounds
' both date pickers to the current financial year and quarter, sets tooltips, fills the section
' and deductee lists, and shows or hides controls by form code and by whether the entry is new.
' When a transaction is being edited or revised, it loads that record, selects its challan, and
' reads the user-entered rates back from DeducteeTransactions. Any rate box left holding a
' positive value is then re-enabled, which overrides the disabling done earlier for 24Q. Option
' Compare Text makes every string comparison here case-insensitive, so a form code of "24q" or
' "27eq" takes the same branches as the upper-case code.
Option Compare Text
Imports System.Data.SqlClient
Imports System.IO.Directory
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm
#Region "function"
    Private Sub fillform()
        ' FinY is the starting year of the financial year. Every date bound below is built from
        ' it, with April of FinY as the first month.
        FinY = gCurrentFinyear
        RightClickDisable() 'disable right click

        Try
            TextChangeFormWise()
            If Not SCurrentFormList.ContainsKey(Me.Name) Then ' Then if true no need to call add method
                SCurrentFormList.Add(Me.Name, Me)
            End If
            ' A DateTimePicker rejects a MinDate later than its current MaxDate, and a MaxDate
            ' earlier than its current MinDate. So the order of the two assignments depends on the
            ' current range, and each Catch retries in the opposite order. The strings are
            ' converted to Date using the current culture, so "1-4-" & FinY only means 1 April
            ' where dates are read day first.
            If DateTimePicker1.MaxDate > DateTimePicker1.MinDate Then
                Try
                    DateTimePicker1.MinDate = "1-4-" & FinY ' starting date can not be less than this date
                    DateTimePicker1.MaxDate = "31-3-9998"  ''finish date can be any date for all financial year satrts with 4 th month
                Catch ex As Exception
                    DateTimePicker1.MaxDate = "31-3-9998"
                    DateTimePicker1.MinDate = "1-4-" & FinY
                End Try
            Else
                Try
                    DateTimePicker1.MaxDate = "31-3-9998"  ''finish date can be any date for all financial year satrts with 4 th month
                    DateTimePicker1.MinDate = "1-4-" & FinY ' starting date can not be less than this date
                Catch ex As Exception
                    DateTimePicker1.MinDate = "1-4-" & FinY
                    DateTimePicker1.MaxDate = "31-3-9998"
                End Try
            End If
        Catch ex As Exception
            ' Reached only if both orderings fail. The error is logged and loading continues with
            ' whatever range the picker already has.
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE " & Err.Number)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
        Try
            ' Same range setup as DateTimePicker1, applied to the deduction-date picker.
            If DateTimePicker2.MaxDate > DateTimePicker2.MinDate Then
                Try
                    DateTimePicker2.MinDate = "1-4-" & FinY  ' in 23-Jul-2009( records to be seperated based on Toda S dates)
                    DateTimePicker2.MaxDate = "31-3-9998"
                Catch ex As Exception
                    DateTimePicker2.MaxDate = "31-3-9998"
                    DateTimePicker2.MinDate = "1-4-" & FinY  ' in 23-Jul-2009( records to be seperated based on Toda S dates)
                End Try
            Else
                Try
                    DateTimePicker2.MaxDate = "31-3-9998"
                    DateTimePicker2.MinDate = "1-4-" & FinY  ' in 23-Jul-2009( records to be seperated based on Toda S dates)
                Catch ex As Exception
                    DateTimePicker2.MinDate = "1-4-" & FinY  ' in 23-Jul-2009( records to be seperated based on Toda S dates)
                    DateTimePicker2.MaxDate = "31-3-9998"
                End Try
            End If
        Catch ex As Exception
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
            Clslogger.LogInfo(ex.StackTrace)
        End Try
        Try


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
            ' Limits the payment/credit date to the financial year up to the end of the selected
            ' quarter, and starts both pickers on the quarter's first day. For example, with FinY
            ' = 2023 and quarter 4, both pickers start at 1/01/2024 and DateTimePicker1 allows
            ' 1/04/2023 to 31/03/2024. The deduction date keeps the far upper bound, so it can
            ' fall after the quarter.
            If gCurrentQuarter = 1 Then
                DateTimePicker1.Value = CDate("1/04" & "/" & FinY & "")
                DateTimePicker1.MinDate = CDate("1/04" & "/" & FinY & "")
                DateTimePicker1.MaxDate = CDate("30/06" & "/" & FinY & "")

                DateTimePicker2.Value = CDate("1/04" & "/" & FinY & "")
                DateTimePicker2.MinDate = CDate("1/04" & "/" & FinY & "")
                DateTimePicker2.MaxDate = "31-3-9998"
            ElseIf gCurrentQuarter = 2 Then
                DateTimePicker1.Value = CDate("1/07" & "/" & FinY & "")
                DateTimePicker1.MinDate = CDate("1/04" & "/" & FinY & "")
                DateTimePicker1.MaxDate = CDate("30/09" & "/" & FinY & "")

                DateTimePicker2.Value = CDate("1/07" & "/" & FinY & "")
                DateTimePicker2.MinDate = CDate("1/04" & "/" & FinY & "")
                DateTimePicker2.MaxDate = "31-3-9998"
            ElseIf gCurrentQuarter = 3 Then
                DateTimePicker1.Value = CDate("1/10" & "/" & FinY & "")
                DateTimePicker1.MinDate = CDate("1/04" & "/" & FinY & "")
                DateTimePicker1.MaxDate = CDate("31/12" & "/" & FinY & "")

                DateTimePicker2.Value = CDate("1/10" & "/" & FinY & "")
                DateTimePicker2.MinDate = CDate("1/04" & "/" & FinY & "")
                DateTimePicker2.MaxDate = "31-3-9998"
            ElseIf gCurrentQuarter = 4 Then
                ' Quarter 4 runs from January to March, which fall in the next calendar year,
                ' hence FinY + 1.
                DateTimePicker1.Value = CDate("1/01" & "/" & FinY + 1 & "")
                DateTimePicker1.MinDate = CDate("1/04" & "/" & FinY & "")
                DateTimePicker1.MaxDate = CDate("31/03" & "/" & FinY + 1 & "")

                DateTimePicker2.Value = CDate("1/01" & "/" & FinY + 1 & "")
                DateTimePicker2.MinDate = CDate("1/04" & "/" & FinY & "")
                DateTimePicker2.MaxDate = "31-3-9998"
            End If

            Clslogger.LogInfo(" Entering FrfrmOtherSectionCalculation")
            Clslogger.LogInfo("Entering frmOtherSectionCalculation_Load event")

            ' The query string is only logged here and is not executed in this method.
            Dim sTr As String = ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID) & Space(10)
            Clslogger.LogInfo("Query is" & vbCrLf & sTr)
            FinY = gCurrentFinyear
            formcode = gCurrentFormCode

            ' Fills the section list for the current form code and year. 194IA is then taken out
            ' so it cannot be chosen on this form; the Contains check keeps RemoveAt from being
            ' given -1.
            SEC.FillSection(cmbOtherSectionCode, formcode, gCurrentFinyear)
            If cmbOtherSectionCode.Items.Contains("194IA") Then
                cmbOtherSectionCode.Items.RemoveAt(cmbOtherSectionCode.FindStringExact("194IA"))
            End If

            fillDeductee()
            ' The purchase-value box is shown only for 27EQ, with a 12-character limit. The box is
            ' reset to 0 in both branches, and an edit load replaces that value later.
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

            ' For an existing transaction, the book-entry check box moves up into the row left
            ' free by the hidden prescribed-rate amount fields. For a new one, the "other rate"
            ' boxes are hidden and the payment-amount label and box swap places with Lbl16 and
            ' TextBox1.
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

                LblAmtPayment.AutoSize = False
                Lbl23.Visible = False
                ' AutoSize is turned off first so the label can be stretched down to Lbl16's top
                ' and fit the longer two-line caption set next.
                LblAmtPayment.Height = Lbl16.Top - LblAmtPayment.Top

                LblAmtPayment.Text = "(a)Total Amount on which TDS/TCS was liable to be deducted or collected"
                swapControlPosition(Lbl16, LblAmtPayment)
                swapControlPosition(TextBox1, TxtPaymentAmt)
            End If

            ' 24Q re-shows the other-rate boxes hidden in the new-transaction branch but keeps
            ' them disabled. They are enabled again near the end only if they hold a positive
            ' rate.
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
                Button1.Visible = True
                txtOtherRateTDSAct.Visible = True
                txtOtherRateSurchargeAct.Visible = True
                txtOtherRateECAct.Visible = True
                txtOtherRateSHECAct.Visible = True

                TextBox7.Enabled = False

                Lbl23.Visible = True
                Lbl20.Visible = True

                ' Surcharge entry is locked only for financial year 2009. The positive-value
                ' checks near the end can still re-enable TxtSurPres.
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
            ' transactionObject gets the form code, year and surcharge flag before the edit and
            ' challan steps below run.
            transactionObject.FormCode = formcode
            transactionObject.Finyear = FinY
            transactionObject.SurchargeCheck = chkSurchargeCheck.Checked

            ' On a revision, an existing transaction opens in edit mode with NewEditCheck = 2. The
            ' New, Edit and Cancel toolbar buttons are disabled in that mode. With no current
            ' transaction, a click on New is simulated instead.
            If flagRevised Then
                If gCurrentTransaction <> "" Then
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
                    tlsBtnOtherCalcNew_Click(tlsBtnOtherCalcNew, New EventArgs)
                End If
            End If

            ' The challan serial list must be filled before any of the selections below can find
            ' their entries.
            fillchlnSerial()

            If FromTransaction Then
                ' Selects the challan whose serial matches ChallanSerial, falling back to the
                ' first entry when FindStringExact returns -1. The section is then locked, because
                ' it comes from the challan.
                cmbChlnSerial.SelectedIndex = IIf(cmbChlnSerial.FindStringExact(ChallanSerial) = -1, 0, cmbChlnSerial.FindStringExact(ChallanSerial))
                challanValue()
                cmbOtherSectionCode.Enabled = False
            Else
                cmbChlnSerial.SelectedIndex = -1
                cmbOtherSectionCode.Enabled = True
                If SaveandNext = False Then
                    ' When the form is reopened through save-and-next, the section chosen before
                    ' is kept. Otherwise it is cleared.
                    cmbOtherSectionCode.SelectedIndex = -1
                End If
            End If
            ' Val gives 0 for an empty or non-numeric challan amount, so challanAmountOnLoad is
            ' never left unset.
            challanAmountOnLoad = Val(TxtChallanAmount.Text)
            CheckSectionLoad = True
            ' Index 0 is treated like no selection, and the challan amount fields are hidden for
            ' both. For any other challan, the section is cleared first and then set to
            ' ChallanSection, so the selection change is raised even if the value is unchanged.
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

            ' Looks up the challan serial for the current transaction in the parameter form's
            ' grid. The loop stops one row short of the last row, and if several rows match, the
            ' last match wins.
            If Len(gCurrentTransaction) > 0 Then
                For j As Integer = 0 To FrmTransactionParameter.Dgv_Deductee.RowCount - 2
                    If FrmTransactionParameter.Dgv_Deductee.Rows(j).Cells("TransactionID").Value = gCurrentTransaction Then
                        cmbChlnSerial.Text = FrmTransactionParameter.Dgv_Deductee.Rows(j).Cells("ChallanSerial").Value
                        ChallanSerial = cmbChlnSerial.Text
                    End If
                Next
                FetchDataToEdit()
                NewEditCheck = 2
                If Len(ChallanSerial) > 0 Then
                    cmbChlnSerial.Text = ChallanSerial

                    Label13.Visible = True
                    txtTotChlnAmount.Visible = True
                    Label12.Visible = True
                    TxtChallanAmount.Visible = True
                    challanValue()
                    ' The balance and total TDS are read from the text boxes after challanValue
                    ' and FetchDataToEdit have filled them.
                    BalAmount = CDbl(Val(TxtChallanAmount.Text))

                    TotTDSAmount = CDbl(Val(TextBox12.Text))


                    cmbOtherSectionCode.Enabled = False
                    ' Re-applies the rates for the loaded section before the stored purchase value
                    ' and surcharge check boxes are restored from transactionObject.
                    OtherSectionTaxChange() ''to change rate of tax for sub code
                    TxtTotalValueofPurchase.Text = transactionObject.TotalValueofPurchase

                    CheckBox2.Checked = transactionObject.SurCheck2
                    CheckBox3.Checked = transactionObject.SurCheck3

                Else
                    Label13.Visible = False
                    txtTotChlnAmount.Visible = False
                    Label12.Visible = False
                    TxtChallanAmount.Visible = False
                    cmbOtherSectionCode.Enabled = True
                End If
            End If
            ' FromTransaction is cleared so the challan preselection above only happens on the one
            ' load that set it.
            FromTransaction = False

            'settax for 24q at a time opening form
            If gCurrentFormCode = "24Q" Then
                ' For 24Q, the education cess and SHEC other-rates start at zero and locked.
                ' Stored rates loaded below may overwrite them.
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            End If

            ' When the prescribed TDS box is empty or zero, the user-entered rates are read from
            ' the stored transaction. Quotes in the IDs are doubled so they stay inside the SQL
            ' string literals. If no row exists, Rows(0) throws and the outer Catch shows the
            ' error.
            If Len(gCurrentTransaction) > 0 And Val(TxtTDSPres.Text) = 0 Then
                Dim DTTax As New DataTable
                str = "select * from DeducteeTransactions where orgid='" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' and transactionid='" & Replace(gCurrentTransaction, "'", "''") & "'"
                DTTax = ClsDLDataManager.getTable(str)
                If Convert.ToDouble(DTTax.Rows(0)("TDSRateUser")) > 0 Then

                    txtOtherRateTDSOth.Text = Convert.ToDouble(DTTax.Rows(0)("TDSRateUser"))
                    txtOtherRateECOth.Text = Convert.ToDouble(DTTax.Rows(0)("ECRateUser"))
                    txtOtherRateSHECOth.Text = Convert.ToDouble(DTTax.Rows(0)("SHECRateUser"))
                    txtOtherRateSurchargeOth.Text = Convert.ToDouble(DTTax.Rows(0)("SurchargeRateUser"))
                    ' The total rate is the sum of the four component rates. For example, TDS 10,
                    ' surcharge 1, cess 0.3 and SHEC 0 give a total of 11.3.
                    txtOtherRateTotalOth.Text = Convert.ToDouble(DTTax.Rows(0)("TDSRateUser")) + Convert.ToDouble(DTTax.Rows(0)("ECRateUser")) + Convert.ToDouble(DTTax.Rows(0)("SHECRateUser")) + Convert.ToDouble(DTTax.Rows(0)("SurchargeRateUser"))
                End If
            End If
            If Len(gCurrentTransaction) > 0 Then
                Dim DTTaxTransact As New DataTable
                str = "select * from DeducteeTransactions where orgid='" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' and transactionid='" & Replace(gCurrentTransaction, "'", "''") & "'"
                DTTaxTransact = ClsDLDataManager.getTable(str)
                ' A stored TDS rate of zero copies all four rates, including zeros, into the
                ' other-rate boxes. A positive stored rate is copied again here only for 27Q.
                If Convert.ToDouble(DTTaxTransact.Rows(0)("TDSRateUser")) = 0 Then

                    txtOtherRateTDSOth.Text = Convert.ToDouble(DTTaxTransact.Rows(0)("TDSRateUser"))
                    txtOtherRateECOth.Text = Convert.ToDouble(DTTaxTransact.Rows(0)("ECRateUser"))
                    txtOtherRateSHECOth.Text = Convert.ToDouble(DTTaxTransact.Rows(0)("SHECRateUser"))
                    txtOtherRateSurchargeOth.Text = Convert.ToDouble(DTTaxTransact.Rows(0)("SurchargeRateUser"))
                    txtOtherRateTotalOth.Text = Convert.ToDouble(DTTaxTransact.Rows(0)("TDSRateUser")) + Convert.ToDouble(DTTaxTransact.Rows(0)("ECRateUser")) + Convert.ToDouble(DTTaxTransact.Rows(0)("SHECRateUser")) + Convert.ToDouble(DTTaxTransact.Rows(0)("SurchargeRateUser"))

                Else
                    If gCurrentFormCode = "27Q" Then
                        txtOtherRateTDSOth.Text = Convert.ToDouble(DTTaxTransact.Rows(0)("TDSRateUser"))
                        txtOtherRateECOth.Text = Convert.ToDouble(DTTaxTransact.Rows(0)("ECRateUser"))
                        txtOtherRateSHECOth.Text = Convert.ToDouble(DTTaxTransact.Rows(0)("SHECRateUser"))
                        txtOtherRateSurchargeOth.Text = Convert.ToDouble(DTTaxTransact.Rows(0)("SurchargeRateUser"))
                        txtOtherRateTotalOth.Text = Convert.ToDouble(DTTaxTransact.Rows(0)("TDSRateUser")) + Convert.ToDouble(DTTaxTransact.Rows(0)("ECRateUser")) + Convert.ToDouble(DTTaxTransact.Rows(0)("SHECRateUser")) + Convert.ToDouble(DTTaxTransact.Rows(0)("SurchargeRateUser"))

                    End If
                End If
            End If

            ' Any rate box holding a positive value is enabled so it can be edited, even if an
            ' earlier step disabled it. Zero-valued boxes keep their earlier state.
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
            ' For financial years before 2009, section 194I hides the selection-option button.
            ' Both sides are lower-cased and trimmed before comparing.
            If gCurrentFinyear < 2009 Then
                If cmbOtherSectionCode.Text.ToLower.Trim = "194I".ToLower.Trim Then
                    btnOtherSelOption.Visible = False
                End If
            End If
            Chkbookentry2.Checked = transactionObject.BookEntry


        Catch
            ' Any failure after the date setup ends the load here, and the controls not yet
            ' configured are left as they were.
            getErrorMsg()
        End Try
    End Sub
#End Region

End Class
