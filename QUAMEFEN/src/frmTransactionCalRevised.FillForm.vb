' Prepares the revised transaction entry form each time it loads, working entirely through shared
' globals such as gCurrentFinyear, gCurrentQuarter, gCurrentFormCode and gCurrentTransaction, plus
' form flags like NewTransaction, flagRevised, FromTransaction and SaveandNext. It first limits
' both date pickers to the financial year and then to the current quarter. Next it loads sections
' and deductees and rearranges controls by form code and by whether the transaction is new. It
' then picks the challan and, for an existing transaction, reloads its values and the user-entered
' rates from DeducteeTransactionsRevised. The steps run in a fixed order because later ones
' overwrite text and enabled states set earlier.
Option Compare Text

Imports System
Imports System.Data
Imports System.Math
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Everything after the date-range blocks runs inside one Try, so the first failure skips all
    ''' remaining setup and only calls getErrorMsg.
    ''' </summary>
    Private Sub fillform()
        ' FinY is the start year of the financial year, and every date bound below is built from
        ' it.
        FinY = gCurrentFinyear

        RightClickDisable()

        Try
            TextChangeFormWise()
            ' Adding an existing key would throw, so the form is registered under its Name only
            ' once, even across repeated loads.
            If SCurrentFormList.ContainsKey(Me.Name) = False Then
                SCurrentFormList.Add(Me.Name, Me)
            End If


            ' A picker throws if MinDate is set above the current MaxDate or MaxDate below the
            ' current MinDate, so one order is tried and the catch retries the other. For example,
            ' when the old range ends before 1-4-2012, setting MinDate first fails and the catch
            ' sets MaxDate first. Because + binds tighter than &, FinY 2012 gives "31-3-2013". The
            ' strings become dates through implicit conversion, which follows the current culture.
            If DateTimePicker1.MaxDate > DateTimePicker1.MinDate Then
                Try

                    DateTimePicker1.MinDate = "1-4-" & FinY
                    DateTimePicker1.MaxDate = "31-3-" & FinY + 1
                Catch ex As Exception
                    DateTimePicker1.MaxDate = "31-3-" & FinY + 1
                    DateTimePicker1.MinDate = "1-4-" & FinY
                End Try
            Else
                Try
                    DateTimePicker1.MaxDate = "31-3-" & FinY + 1
                    DateTimePicker1.MinDate = "1-4-" & FinY
                Catch ex As Exception
                    DateTimePicker1.MinDate = "1-4-" & FinY
                    DateTimePicker1.MaxDate = "31-3-" & FinY + 1
                End Try
            End If
        Catch ex As Exception
            ' Errors here are only logged, and loading continues with whatever range the picker
            ' kept.
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE " & Err.Number)

            Clslogger.LogInfo(ex.StackTrace)

        End Try

        Try
            ' The same order-swapping logic as for DateTimePicker1, applied to the deduction date
            ' picker.
            If DateTimePicker2.MaxDate > DateTimePicker2.MinDate Then
                Try
                    DateTimePicker2.MinDate = "1-4-" & FinY
                    DateTimePicker2.MaxDate = "31-3-" & FinY + 1
                Catch ex As Exception
                    DateTimePicker2.MaxDate = "31-3-" & FinY + 1
                    DateTimePicker2.MinDate = "1-4-" & FinY
                End Try
            Else
                Try
                    DateTimePicker2.MaxDate = "31-3-" & FinY + 1
                    DateTimePicker2.MinDate = "1-4-" & FinY
                Catch ex As Exception
                    DateTimePicker2.MinDate = "1-4-" & FinY
                    DateTimePicker2.MaxDate = "31-3-" & FinY + 1
                End Try
            End If
        Catch ex As Exception
            Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")

            Clslogger.LogInfo(ex.StackTrace)

        End Try
        Try

            'Tooltip
            ToolTip1.SetToolTip(TxtPaymentAmt, "Please Enter the Payment Amount")
            ToolTip1.SetToolTip(Me.TextBox1, "Please Enter the Total Expense or Capital outgo under the section")
            ToolTip1.SetToolTip(Me.TextBox3, "Please Enter the Total Amount on which tax was deducted at less then Prescribe rate")
            ToolTip1.SetToolTip(Me.TextBox14, "Total tax deducted or collected at less then prescribed rate")
            ToolTip1.SetToolTip(Me.TextBox16, "Please Enter the SHEC Amount at less then prescribed rate")
            ToolTip1.SetToolTip(Me.TextBox17, "Please Enter the TDS Amount at less then prescribed rate")
            ToolTip1.SetToolTip(Me.TextBox18, "Please Enter the Surcharge Amount at less then prescribed rate")
            ToolTip1.SetToolTip(Me.TextBox19, "Please Enter the E.Cess Amount at less then prescribed rate")
            ToolTip1.SetToolTip(txtOtherDescPayment, "Please Enter the Description of Payment")
            ToolTip1.SetToolTip(Me.TxtTotalValueofPurchase, "Please Enter the total value of Purchase")
            ToolTip1.SetToolTip(Me.TextBox7, "Total Amount out of (a) on which tax was deducted or collected at Prescribed rate")
            ToolTip1.SetToolTip(Me.TxtTDSPres, "Please Enter the TDS Amount at less then prescribed rate")
            ToolTip1.SetToolTip(Me.TxtSurPres, "Please Enter the Surcharge Amount at less then prescribed rate")
            ToolTip1.SetToolTip(Me.TxtECessPres, "Please Enter the Ecess Amount at less then prescribed rate")
            ToolTip1.SetToolTip(Me.TextBox12, "Total Tax Deducted or Collected at Prescribe Rate")
            ToolTip1.SetToolTip(Me.TextBox5, "Total Tax Deducted or Collected at source")
            ToolTip1.SetToolTip(Me.TextBox6, "Total Tax Deucted")
            ToolTip1.SetToolTip(Me.TextBox21, "Please enter the TDS Rate deducted at less then Prescribed Rate")
            ToolTip1.SetToolTip(Me.TextBox22, "Please enter the Surcharge Rate deducted at less then Prescribed Rate")
            ToolTip1.SetToolTip(Me.TextBox23, "Please enter the Ecess Rate deducted at less then Prescribed Rate")
            ToolTip1.SetToolTip(Me.TextBox15, "Total rate at Less then Prescribed Rate")
            ToolTip1.SetToolTip(Me.TextBox20, "Please enter the SHEC Rate deducted at less then Prescribed Rate")
            ToolTip1.SetToolTip(CboDeDeducteeName, "Please Select the Deductee Name")
            ToolTip1.SetToolTip(CboDeducteeCode, "Please Select the Deductee Code")
            ToolTip1.SetToolTip(cmbOtherSectionCode, "Select the Section of Payment")
            ToolTip1.SetToolTip(DateTimePicker1, "Select the Date of Payment/Credit")
            ToolTip1.SetToolTip(DateTimePicker2, "Select the Date of Deduction")
            ' With OwnerDraw off, the tooltips above use the standard rendering.
            ToolTip1.OwnerDraw = False

            ' The range is narrowed to the quarter. The Value is set to the quarter start first,
            ' which already lies inside the full-year range from above, then MinDate, then
            ' MaxDate. That keeps each assignment valid. Quarter 4 lies in the next calendar year,
            ' so FinY 2012 gives 1/01/2013 to 31/03/2013. Any other quarter value leaves the
            ' full-year range.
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
                DateTimePicker1.Value = "1/01/" & FinY + 1 & ""
                DateTimePicker1.MinDate = "1/01/" & FinY + 1 & ""
                DateTimePicker1.MaxDate = "31/03/" & FinY + 1 & ""
                DateTimePicker2.Value = "1/01/" & FinY + 1 & ""
                DateTimePicker2.MinDate = "1/01/" & FinY + 1 & ""
                DateTimePicker2.MaxDate = "31/03/" & FinY + 1 & ""
            End If

            Clslogger.LogInfo(" Entering FrfrmOtherSectionCalculation")

            Clslogger.LogInfo("Entering frmOtherSectionCalculation_Load event")

            ' This query string is only logged; the organisation label call below builds the same
            ' string again.
            Dim query As String = ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID) & Space(10)

            Clslogger.LogInfo("Query is" & vbCrLf & query)


            FrmTabMaster.LblOrgDetails.Text = "Organization : " & ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID) & Space(10))

            FinY = gCurrentFinyear

            formcode = gCurrentFormCode
            Dim intstep As Integer = IIf(FrmTabMaster.MenuStrip.Visible, FrmTabMaster.MenuStrip.Height, 0)
            SEC.FillSection(cmbOtherSectionCode, formcode, gCurrentFinyear)
            fillDeductee()

            ' Only form code 27EQ shows the total value of purchase field and its label.
            If formcode = "27EQ" Then
                Lbl25.Visible = True
                TxtTotalValueofPurchase.Visible = True
            Else
                Lbl25.Visible = False
                TxtTotalValueofPurchase.Visible = False
            End If


            ' Existing transactions hide the prescribed-amount inputs. New ones hide the user-rate
            ' boxes and relabel the payment amount.
            If NewTransaction = False Then
                TextBox7.Visible = False
                LblPresRate.Visible = False
                Lbl16.Visible = False
                TextBox1.Visible = False
                Me.grpOtherAmtTaxDeducted.Visible = False
            Else
                txtOtherRateTDSOth.Visible = False
                txtOtherRateSurchargeOth.Visible = False
                txtOtherRateECOth.Visible = False
                txtOtherRateSHECOth.Visible = False
                txtOtherRateTotalOth.Visible = False
                LblAmtPayment.AutoSize = False

                Lbl23.Visible = False
                ' The height is taken from the current positions before the swap so that the
                ' longer label text fits the stretched space down to Lbl16.
                LblAmtPayment.Height = Lbl16.Top - LblAmtPayment.Top
                LblAmtPayment.Text = "(a)Total Amount on which TDS/TCS was liable to be deducted or collected"


                swapControlPosition(Lbl16, LblAmtPayment)
                swapControlPosition(Me.TextBox1, TxtPaymentAmt)

            End If
            ' For 24Q, the rate boxes hidden in the new-transaction branch are shown again but
            ' disabled. For FinY 2009, the surcharge-related inputs are also disabled.
            If formcode = "24Q" Then

                Me.Label9.Text = "Tax Deducted at Source"
                Me.LblDesc.Text = "Description of Payment(Optional)"
                Me.LblAmtPayment.Text = "Amount of Payment"
                Me.Lbl23.Visible = True  'TDS Percentage Information
                Me.txtOtherRateTDSOth.Visible = True
                Me.txtOtherRateSurchargeOth.Visible = True
                Me.txtOtherRateECOth.Visible = True
                Me.txtOtherRateSHECOth.Visible = True
                Me.txtOtherRateTotalOth.Visible = True
                Me.txtOtherRateTDSOth.Enabled = False
                Me.txtOtherRateSurchargeOth.Enabled = False
                Me.txtOtherRateECOth.Enabled = False
                Me.txtOtherRateSHECOth.Enabled = False
                Me.txtOtherRateTotalOth.Enabled = False
                Me.Button1.Visible = False
                Me.txtOtherRateTDSAct.Visible = True
                Me.txtOtherRateSurchargeAct.Visible = True
                Me.txtOtherRateECAct.Visible = True
                Me.txtOtherRateSHECAct.Visible = True
                Me.TextBox7.Enabled = False
                Me.Lbl23.Visible = True
                Me.Lbl20.Visible = True
                If FinY = 2009 Then
                    Me.TxtSurPres.Enabled = False
                    Me.TextBox22.Enabled = False
                    Me.TextBox18.Enabled = False
                Else
                    Me.TxtSurPres.Enabled = True
                    Me.TextBox22.Enabled = True
                    Me.TextBox18.Enabled = True
                End If

                Me.TextBox7.Enabled = False

                Me.grpOtherAmtTaxDeducted.Visible = False

            Else
                Button1.Visible = False
            End If

            ' The form code, year and surcharge flag are stored on transactionObject before the
            ' edit and fetch calls below run.
            transactionObject.FormCode = formcode
            transactionObject.Finyear = FinY
            transactionObject.SurchargeCheck = Me.chkSurchargeCheck.Checked

            ' In revised mode, an existing transaction is opened for editing (NewEditCheck 2) with
            ' the New, Edit and Cancel buttons disabled. Without a current transaction, the New
            ' button handler is invoked directly.
            If flagRevised = True Then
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
                    ' The section is set from ChallanSection after FetchDataToEdit has run.
                    cmbOtherSectionCode.SelectedValue = ChallanSection
                Else

                    tlsBtnOtherCalcNew_Click(tlsBtnOtherCalcNew, New EventArgs)

                End If
            End If

            ' The serial list must be filled before a serial can be chosen. When called from a
            ' transaction, the preset serial is applied and the section is locked. Otherwise both
            ' are cleared, but the section is kept when SaveandNext is set.
            fillchlnSerial()
            If FromTransaction = True Then
                cmbChlnSerial.Text = ChallanSerial
                challanValue()
                cmbOtherSectionCode.Enabled = False
            Else
                cmbChlnSerial.SelectedIndex = -1
                cmbOtherSectionCode.Enabled = True
                If SaveandNext = False Then
                    cmbOtherSectionCode.SelectedIndex = -1
                End If
            End If
            ' Val turns empty or non-numeric text into 0, so a form without a challan amount
            ' records 0 here.
            challanAmountOnLoad = Val(TxtChallanAmount.Text)
            CheckSectionLoad = True
            ' Index -1 or 0 counts as no challan selected, so the challan amount fields are
            ' hidden. Otherwise they are shown and the section is reset and reselected from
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


            If Len(gCurrentTransaction) > 0 Then

                Dim abc As Integer
                ' The loop stops at RowCount - 2, leaving the grid's last row out. For RowCount 5,
                ' rows 0 to 3 are checked; for RowCount 1, the loop never runs. If several rows
                ' match, the last one sets ChallanSerial.
                For abc = 0 To FrmTransactionParameter.Dgv_Deductee.RowCount - 2
                    ' Under Option Compare Text, this comparison of the ID text is
                    ' case-insensitive.
                    If FrmTransactionParameter.Dgv_Deductee.Rows(abc).Cells("TransactionID").Value = gCurrentTransaction Then
                        cmbChlnSerial.Text = FrmTransactionParameter.Dgv_Deductee.Rows(abc).Cells("ChallanSerial").Value
                        ChallanSerial = cmbChlnSerial.Text
                    End If
                Next

                ' The transaction is fetched only after its challan serial is known from the grid.
                FetchDataToEdit()
                NewEditCheck = 2


                If Len(ChallanSerial) > 0 Then
                    cmbChlnSerial.Text = ChallanSerial
                    Label13.Visible = True
                    txtTotChlnAmount.Visible = True
                    Label12.Visible = True
                    TxtChallanAmount.Visible = True
                    challanValue()
                    ' BalAmount and TotTDSAmount are read from the boxes after challanValue and
                    ' the fetch have filled them.
                    BalAmount = Val(TxtChallanAmount.Text)
                    TotTDSAmount = Val(TextBox12.Text)
                    cmbOtherSectionCode.Enabled = False


                    OtherSectionTaxChange()
                    ' The purchase value is written after OtherSectionTaxChange, so the stored
                    ' transaction value is what the box finally shows.
                    Me.TxtTotalValueofPurchase.Text = transactionObject.TotalValueofPurchase
                Else

                    Label13.Visible = False
                    txtTotChlnAmount.Visible = False
                    Label12.Visible = False
                    TxtChallanAmount.Visible = False

                    cmbOtherSectionCode.Enabled = True
                End If


            End If

            ' The flag is cleared so the next load does not reuse the preset challan serial.
            FromTransaction = False
            ' For 24Q, the education cess and SHEC user rates start at zero and disabled.
            If gCurrentFormCode = "24Q" Then
                Me.txtOtherRateECOth.Text = 0
                Me.txtOtherRateECOth.Enabled = False
                Me.txtOtherRateSHECOth.Text = 0
                Me.txtOtherRateSHECOth.Enabled = False
                Me.txtOtherRateTotalOth.Text = "0.00"

            End If
            If Len(gCurrentTransaction) > 0 And Val(Me.TxtTDSPres.Text) = 0 Then

                Dim dt As New DataTable
                Dim QUERY01 As String = "select * from DeducteeTransactionsRevised where transactionid='" & Replace(gCurrentTransaction, "'", "''") & "'"
                dt = ClsDLDataManager.getTable(QUERY01)


                If Convert.ToDouble(dt.Rows(0).Item("TDSRateUser")) > 0 Then
                    txtOtherRateTDSOth.Text = Convert.ToDouble(dt.Rows(0).Item("TDSRateUser"))

                    txtOtherRateECOth.Text = Convert.ToDouble(dt.Rows(0).Item("ECRateUser"))
                    txtOtherRateSHECOth.Text = Convert.ToDouble(dt.Rows(0).Item("SHECRateUser"))
                    txtOtherRateSurchargeOth.Text = Convert.ToDouble(dt.Rows(0).Item("SurchargeRateUser"))
                    ' The total is the plain sum of the four rates; for example, 10 + 0.2 + 0.1 +
                    ' 0 gives 10.3.
                    txtOtherRateTotalOth.Text = Convert.ToDouble(dt.Rows(0).Item("TDSRateUser")) + Convert.ToDouble(dt.Rows(0).Item("ECRateUser")) + Convert.ToDouble(dt.Rows(0).Item("SHECRateUser")) + Convert.ToDouble(dt.Rows(0).Item("SurchargeRateUser"))

                End If
            End If
            If Len(gCurrentTransaction) > 0 Then
                Dim QUERY023 As String
                Dim dt2 As New DataTable
                QUERY023 = "select * from DeducteeTransactionsRevised where transactionid='" & Replace(gCurrentTransaction, "'", "''") & "'"
                dt2 = ClsDLDataManager.getTable(QUERY023)
                ' A stored TDS rate of exactly zero always writes the stored rates into the boxes,
                ' whatever the prescribed amount is. A negative rate matches neither this block
                ' nor the one above.
                If Convert.ToDouble(dt2.Rows(0).Item("TDSRateUser")) = 0 Then
                    txtOtherRateTDSOth.Text = Convert.ToDouble(dt2.Rows(0).Item("TDSRateUser"))

                    txtOtherRateECOth.Text = Convert.ToDouble(dt2.Rows(0).Item("ECRateUser"))
                    txtOtherRateSHECOth.Text = Convert.ToDouble(dt2.Rows(0).Item("SHECRateUser"))
                    txtOtherRateSurchargeOth.Text = Convert.ToDouble(dt2.Rows(0).Item("SurchargeRateUser"))
                    txtOtherRateTotalOth.Text = Convert.ToDouble(dt2.Rows(0).Item("TDSRateUser")) + Convert.ToDouble(dt2.Rows(0).Item("ECRateUser")) + Convert.ToDouble(dt2.Rows(0).Item("SHECRateUser")) + Convert.ToDouble(dt2.Rows(0).Item("SurchargeRateUser"))

                End If

            End If

            ' Any rate box now holding a positive value is re-enabled, even if the 24Q or edit
            ' setup disabled it. Empty text gives Val 0 and leaves the box as it was.
            If Val(txtOtherRateTDSOth.Text) > 0 Then txtOtherRateTDSOth.Enabled = True
            If Val(txtOtherRateECOth.Text) > 0 Then txtOtherRateECOth.Enabled = True
            If Val(txtOtherRateSHECOth.Text) > 0 Then txtOtherRateSHECOth.Enabled = True
            If Val(txtOtherRateSurchargeOth.Text) > 0 Then txtOtherRateSurchargeOth.Enabled = True
            If Val(TxtSHECPres.Text) > 0 Then TxtSHECPres.Enabled = True
            If Val(TxtECessPres.Text) > 0 Then TxtECessPres.Enabled = True
            If Val(TxtSurPres.Text) > 0 Then TxtSurPres.Enabled = True


            ' Before 2009, section 194I hides the option button. Both sides are trimmed and
            ' lowercased, so case and surrounding spaces do not matter.
            If gCurrentFinyear < 2009 Then
                If cmbOtherSectionCode.Text.ToLower.Trim = "194I".ToLower.Trim Then
                    btnOtherSelOption.Visible = False
                End If
            End If

            ' The book-entry checkbox follows the value on transactionObject after all fetches
            ' above.
            Chkbookentry2.Checked = transactionObject.BookEntry


        Catch ex As Exception
            ' Any error from the main setup ends here, so controls after the failing step keep
            ' their earlier state.
            getErrorMsg()
        End Try

    End Sub

End Class
