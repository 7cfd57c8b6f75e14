' Prepares the transaction calculation form for the current financial year, quarter and form code
' before the user enters amounts. It limits both date pickers to the year and then to the quarter,
' sets tooltips, loads the section and deductee lists, and shows or hides controls by form code
' and by new or edit mode. It then loads the challan and any transaction being edited, and enables
' rate boxes that hold nonzero values. The work is steered by shared globals such as
' gCurrentFinyear, gCurrentQuarter, gCurrentTransaction, FromTransaction and flagRevised. Option
' Compare Text makes string comparisons in this file ignore case, so formcode = "24Q" also matches
' "24q".
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data
Imports System.Math
Imports GenricClass

Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs as one long sequence. Three separate Try blocks mean a failure in either date-range
    ''' block is only logged, and the main setup still runs.
    ''' </summary>
    Private Sub fillform()

        Dim i As Integer
        ' FinY is read here for the date ranges and read again further down, after logging, before
        ' the form-specific setup.
        FinY = gCurrentFinyear
        RightClickDisable()
        Try
            TextChangeFormWise()

            ' Registers the open form under its name; checking first avoids adding the same name
            ' twice when the form is filled again.
            If Not SCurrentFormList.ContainsKey(Me.Name) Then
                SCurrentFormList.Add(Me.Name, Me)
            End If

            ' A DateTimePicker refuses a MinDate later than its MaxDate, so the two bounds are set
            ' in whichever order the current range allows, and the Catch retries in the opposite
            ' order. For FinY 2020 the range becomes 1 Apr 2020 to 31 Mar 2021. If the old MaxDate
            ' were before 1 Apr 2020, setting MinDate first would fail and the Catch sets MaxDate
            ' first. CDate reads the strings under the current culture.
            If DateTimePicker1.MaxDate > DateTimePicker1.MinDate Then
                Try

                    DateTimePicker1.MinDate = CDate("1-4-" & CStr(FinY))
                    DateTimePicker1.MaxDate = CDate("31-3-" & CStr(FinY + 1))

                Catch ex As Exception
                    DateTimePicker1.MaxDate = CDate("31-3-" & CStr(FinY + 1))
                    DateTimePicker1.MinDate = CDate("1-4-" & CStr(FinY))
                End Try
            Else
                Try

                    DateTimePicker1.MaxDate = CDate("31-3-" & CStr(FinY + 1))
                    DateTimePicker1.MinDate = CDate("1-4-" & CStr(FinY))
                Catch ex As Exception
                    DateTimePicker1.MinDate = CDate("1-4-" & CStr(FinY))
                    DateTimePicker1.MaxDate = CDate("31-3-" & CStr(FinY + 1))
                End Try
            End If
        Catch ex As Exception
            ' This log includes Err.Number; the matching log for the second picker does not.
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE " & Err.Number)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        Try


            ' Same two-order approach as for the first picker, applied to the deduction date
            ' picker.
            If DateTimePicker2.MaxDate > DateTimePicker2.MinDate Then
                Try

                    DateTimePicker2.MinDate = CDate("1-4-" & CStr(FinY))
                    DateTimePicker2.MaxDate = CDate("31-3-" & CStr(FinY + 1))

                Catch ex As Exception
                    DateTimePicker2.MaxDate = CDate("31-3-" & CStr(FinY + 1))
                    DateTimePicker2.MinDate = CDate("1-4-" & CStr(FinY))
                End Try
            Else
                Try

                    DateTimePicker2.MaxDate = CDate("31-3-" & CStr(FinY + 1))
                    DateTimePicker2.MinDate = CDate("1-4-" & CStr(FinY))
                Catch ex As Exception

                    DateTimePicker2.MinDate = CDate("1-4-" & CStr(FinY))
                    DateTimePicker2.MaxDate = CDate("31-3-" & CStr(FinY + 1))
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

            ' With OwnerDraw False the tooltips above are drawn by the standard renderer.
            ToolTip1.OwnerDraw = False
            ' Narrows both pickers from the whole year to the current quarter. Q1 is April to June
            ' of FinY, Q2 July to September, Q3 October to December, and Q4 January to March of
            ' FinY + 1. For FinY 2020 and quarter 3, both pickers start at 1/10/2020 and end at
            ' 31/12/2020. Any other quarter value leaves the full-year range. The strings are
            ' converted to dates implicitly under the current culture.
            If gCurrentQuarter = 1 Then
                DateTimePicker1.Value = "1/04/" & FinY & ""
                DateTimePicker1.MinDate = "1/04/" & FinY & ""
                DateTimePicker1.MaxDate = "30/06/" & FinY & ""
                DateTimePicker2.Value = "1/04/" & FinY & ""
                DateTimePicker2.MinDate = "1/04/" & FinY & ""
                DateTimePicker2.MaxDate = "30/06/" & FinY & ""
            ElseIf gCurrentQuarter = 2 Then
                DateTimePicker1.Value = "1/07/" & FinY & ""
                DateTimePicker1.MinDate = "1/07/" & FinY & ""
                DateTimePicker1.MaxDate = "30/09/" & FinY & ""
                DateTimePicker2.Value = "1/07/" & FinY & ""
                DateTimePicker2.MinDate = "1/07/" & FinY & ""
                DateTimePicker2.MaxDate = "30/09/" & FinY & ""
            ElseIf gCurrentQuarter = 3 Then
                DateTimePicker1.Value = "1/10/" & FinY & ""
                DateTimePicker1.MinDate = "1/10/" & FinY & ""
                DateTimePicker1.MaxDate = "31/12/" & FinY & ""
                DateTimePicker2.Value = "1/10/" & FinY & ""
                DateTimePicker2.MinDate = "1/10/" & FinY & ""
                DateTimePicker2.MaxDate = "31/12/" & FinY & ""
            ElseIf gCurrentQuarter = 4 Then
                DateTimePicker1.Value = "1/01/" & CStr(FinY + 1) & ""
                DateTimePicker1.MinDate = "1/01/" & CStr(FinY + 1) & ""
                DateTimePicker1.MaxDate = "31/03/" & CStr(FinY + 1) & ""
                DateTimePicker2.Value = "1/01/" & CStr(FinY + 1) & ""
                DateTimePicker2.MinDate = "1/01/" & CStr(FinY + 1) & ""
                DateTimePicker2.MaxDate = "31/03/" & CStr(FinY + 1) & ""
            End If
            Clslogger.LogInfo(" Entering FrfrmOtherSectionCalculation")
            Clslogger.LogInfo("Entering frmOtherSectionCalculation_Load event")

            ' This query string is only written to the log; the label below builds the same query
            ' again and shows its scalar result.
            Dim query As String = ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10)
            Clslogger.LogInfo("Query is" & vbCrLf & query)

            FrmTabMaster.LblOrgDetails.Text = "Organization : " & GetScalarValue(ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID, "", "", "", "", False, "") & Space(10))

            ' formcode is taken from the global here, and every later form-code branch depends on
            ' it.
            FinY = gCurrentFinyear
            formcode = gCurrentFormCode

            Dim MenuHeight As Integer = IIf(FrmTabMaster.MenuStrip.Visible, FrmTabMaster.MenuStrip.Height, 0)
            ' The section list must be filled before the lines below try to select ChallanSection
            ' in it.
            SEC.FillSection(cmbOtherSectionCode, formcode, CShort(gCurrentFinyear), 0)
            fillDeductee()

            ' The total-value-of-purchase field is shown only for form 27EQ.
            If formcode = "27EQ" Then
                Lbl25.Visible = True
                TxtTotalValueofPurchase.Visible = True
            Else
                Lbl25.Visible = False
                TxtTotalValueofPurchase.Visible = False
            End If
            ' For an existing transaction the prescribed-rate amount fields are hidden. For a new
            ' one the "other" rate boxes are hidden and the payment label is rewritten and moved.
            If Not NewTransaction Then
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
                ' Stretches the label down to Lbl16's top so the longer wrapped text fits; for
                ' example, tops of 40 and 100 give a height of 60. This runs before the swap,
                ' while both labels are still in their original places.
                LblAmtPayment.Height = Lbl16.Top - LblAmtPayment.Top
                LblAmtPayment.Text = "(a)Total Amount on which TDS/TCS was liable to be deducted or collected"

                swapControlPosition(Lbl16, LblAmtPayment)
                swapControlPosition(TextBox1, TxtPaymentAmt)

            End If

            ' For 24Q this undoes part of the new-transaction hiding above: the other-rate boxes
            ' are shown again but disabled. In financial year 2009 the three surcharge fields are
            ' disabled as well.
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


            ' The calculation object gets the form code, year and surcharge choice before any edit
            ' data is fetched into it.
            transactionObject.FormCode = formcode
            transactionObject.Finyear = FinY
            transactionObject.SurchargeCheck = chkSurchargeCheck.Checked
            ' In revised mode, an existing transaction is loaded for editing with the New, Edit
            ' and Cancel buttons locked. Without a transaction, the New button's click handler is
            ' run directly.
            If flagRevised Then

                If gCurrentTransaction <> "" Then
                    NewEditCheck = 2
                    FetchDataToEdit()
                    pnlOtherEdit.Visible = False
                    grpOtherSectionSelection.Enabled = True
                    grpOtherRateTaxDeduction.Enabled = True
                    grpOtherAmtTaxDeducted.Enabled = True
                    ToolStrip1.Enabled = True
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
            ' The challan serial list is loaded before any serial is selected below.
            fillchlnSerial()

            ' Coming from a transaction, the challan is preselected and the section is locked to
            ' it. Otherwise nothing is selected, and the section is cleared unless SaveandNext
            ' keeps the previous one.
            If FromTransaction Then
                cmbChlnSerial.Text = ChallanSerial
                challanValue()
                cmbOtherSectionCode.Enabled = False
            Else

                cmbChlnSerial.SelectedIndex = -1
                cmbOtherSectionCode.Enabled = True


                If Not SaveandNext Then
                    cmbOtherSectionCode.SelectedIndex = -1
                End If
            End If

            ' Records the challan amount as it stands after loading, which may be 0 if the box is
            ' empty.
            challanAmountOnLoad = Val(TxtChallanAmount.Text)

            CheckSectionLoad = True

            ' Index -1 (nothing selected) or 0 (the first list entry) hides the challan amount
            ' fields. Any other index shows them and reselects the challan's section, clearing the
            ' selection first.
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


            If Len(gCurrentTransaction) > 0 Then
                ' Scans rows 0 to RowCount - 2, leaving out the last grid row; with 5 rows it
                ' checks rows 0 to 3. If no row matches, ChallanSerial keeps its earlier value.
                For i = 0 To FrmTransactionParameter.Dgv_Deductee.RowCount - 2
                    If FrmTransactionParameter.Dgv_Deductee.Rows(i).Cells("TransactionID").Value = gCurrentTransaction Then
                        Me.cmbChlnSerial.Text = FrmTransactionParameter.Dgv_Deductee.Rows(i).Cells("ChallanSerial").Value
                        ChallanSerial = cmbChlnSerial.Text
                    End If
                Next
                ' Edit data is fetched after the challan serial is known; in revised mode this is
                ' a second fetch.
                FetchDataToEdit()
                NewEditCheck = 2
                ' When the transaction has a challan, the challan fields are shown and reloaded.
                ' The balance and total TDS are taken as the starting values, the section is
                ' locked, taxes are recalculated, and the purchase value is restored from the
                ' calculation object.
                If Len(ChallanSerial) > 0 Then
                    Me.cmbChlnSerial.Text = ChallanSerial
                    Label13.Visible = True
                    txtTotChlnAmount.Visible = True
                    Label12.Visible = True
                    TxtChallanAmount.Visible = True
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
            ' Cleared so the next fill does not reuse the from-transaction path.
            FromTransaction = False
            ' For 24Q the education cess and SHEC rates start at zero and are disabled, with a
            ' zero total.
            If gCurrentFormCode = "24Q" Then
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"

            End If


            ' to add transaction from section wise form to challan wise form
            ' edited on 13/9/2023
            If Len(gCurrentTransaction) > 0 And Val(TxtTDSPres.Text) = 0 Then
                Dim dt As New DataTable()
                Dim query1 As String
                ' Single quotes in the ID are doubled so the value stays inside the SQL string
                ' literal. If no row is returned, Rows(0) throws and the outer Catch ends the
                ' fill.
                query1 = "select * from DeducteeTransactions where transactionid='" & Replace(gCurrentTransaction, "'", "''") & "'"
                dt = getTable(query1, True, False)
                ' This block runs only when the prescribed TDS box is zero and the stored user TDS
                ' rate is positive. The next block loads stored rates that are zero whatever the
                ' prescribed box holds, so a negative stored rate is never loaded.
                If Convert.ToDouble(dt.Rows(0)("TDSRateUser")) > 0 Then
                    txtOtherRateTDSOth.Text = Convert.ToDouble(dt.Rows(0)("TDSRateUser"))
                    txtOtherRateECOth.Text = Convert.ToDouble(dt.Rows(0)("ECRateUser"))
                    txtOtherRateSHECOth.Text = Convert.ToDouble(dt.Rows(0)("SHECRateUser"))
                    txtOtherRateSurchargeOth.Text = Convert.ToDouble(dt.Rows(0)("SurchargeRateUser"))
                    ' The total is the sum of the four stored rates; for example, 10 + 1 + 0.2 +
                    ' 0.1 gives 11.3.
                    txtOtherRateTotalOth.Text = Convert.ToDouble(dt.Rows(0)("TDSRateUser")) + Convert.ToDouble(dt.Rows(0)("ECRateUser")) + Convert.ToDouble(dt.Rows(0)("SHECRateUser")) + Convert.ToDouble(dt.Rows(0)("SurchargeRateUser"))
                End If
            End If

            ' Because "And" above does not short-circuit, both conditions there are always
            ' evaluated. This block repeats the query and loads the rates only when the stored TDS
            ' rate is exactly zero.
            If Len(gCurrentTransaction) > 0 Then
                Dim dt As New DataTable()
                Dim query1 As String
                query1 = "select * from DeducteeTransactions where transactionid='" & Replace(gCurrentTransaction, "'", "''") & "'"
                dt = getTable(query1, True, False)
                If Convert.ToDouble(dt.Rows(0)("TDSRateUser")) = 0 Then
                    txtOtherRateTDSOth.Text = Convert.ToDouble(dt.Rows(0)("TDSRateUser"))
                    txtOtherRateECOth.Text = Convert.ToDouble(dt.Rows(0)("ECRateUser"))
                    txtOtherRateSHECOth.Text = Convert.ToDouble(dt.Rows(0)("SHECRateUser"))
                    txtOtherRateSurchargeOth.Text = Convert.ToDouble(dt.Rows(0)("SurchargeRateUser"))
                    txtOtherRateTotalOth.Text = Convert.ToDouble(dt.Rows(0)("TDSRateUser")) + Convert.ToDouble(dt.Rows(0)("ECRateUser")) + Convert.ToDouble(dt.Rows(0)("SHECRateUser")) + Convert.ToDouble(dt.Rows(0)("SurchargeRateUser"))
                End If
            End If
            ' Re-enables any rate box that ended up with a positive value, including those
            ' disabled for 24Q above. Boxes that hold zero keep whatever state they already had.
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
            ' Before financial year 2009, selecting section 194I hides the option button. The
            ' comparison ignores case and surrounding spaces.
            If gCurrentFinyear < 2009 Then
                If cmbOtherSectionCode.Text.ToLower.Trim = "194I".ToLower.Trim Then
                    btnOtherSelOption.Visible = False
                End If

            End If
            ' The book-entry checkbox reflects the calculation object as it stands after any edit
            ' data was fetched.
            Chkbookentry2.Checked = transactionObject.BookEntry

        Catch ex As Exception
            ' Any error after the date setup stops the remaining steps here and is reported
            ' through getErrorMsg.
            getErrorMsg()
        End Try
    End Sub


End Class
