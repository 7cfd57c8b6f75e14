' Validates and saves one deductee tax-deduction transaction from this form, and keeps the shared
' transactionObject in step with a few amount and rate boxes. SaveData runs its checks in a fixed
' order: remark code against section and tax boxes, challan selection and remaining challan
' amount, PAN placeholders, CalculationActualAmtPayment, validTrans, payment amount and
' financial-year dates. It then takes one of three paths: insert, update, or revised save.
' Non-revised saves create a fresh transactionObject for the same deductee and call challanValue.
' Option Compare Text makes every string = here case-insensitive, so "y" or
' "system.data.datarowview" also match.
Option Compare Text

Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class frmTransactionCal
    Inherits RadForm

    ''' <summary>
    ''' Returns True only once the insert or update call succeeds. Each failed check shows a message
    ''' and exits with the False set at the start. An exception, for example from a Nothing
    ''' SelectedValue or a date that will not parse, is caught at the end and also returns False.
    ''' </summary>
    Private Function SaveData() As Boolean
        Try


            SaveData = False
            ' With reason Y and any listed section, both the TDS rate and the TDS amount must be
            ' zero. Val turns blank or non-numeric text into 0, so empty boxes pass. For example,
            ' reason Y, section 194C and rate "1" is rejected.
            If CmbRemarks.Text = "Y" And (cmbOtherSectionCode.Text = "194" Or _
                                                                       cmbOtherSectionCode.Text = "194A" Or _
                                                                       cmbOtherSectionCode.Text = "194B" Or _
                                                                       cmbOtherSectionCode.Text = "194BB" Or _
                                                                       cmbOtherSectionCode.Text = "194BP" Or _
                                                                       cmbOtherSectionCode.Text = "194BAP" Or _
                                                                       cmbOtherSectionCode.Text = "194C" Or _
                                                                       cmbOtherSectionCode.Text = "194D" Or _
                                                                       cmbOtherSectionCode.Text = "194EE" Or _
                                                                       cmbOtherSectionCode.Text = "194G" Or _
                                                                       cmbOtherSectionCode.Text = "194H" Or _
                                                                       cmbOtherSectionCode.Text = "194I" Or _
                                                                       cmbOtherSectionCode.Text = "194J" Or _
                                                                       cmbOtherSectionCode.Text = "194LA") And (Val(txtOtherRateTDSOth.Text) <> 0 Or _
                                                                                                                Val(TxtTDSPres.Text) <> 0) Then

                ShowMessage("TDS Rate and Amount Must be ZERO.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function

            ElseIf CmbRemarks.Text = "B" And (Val(TxtTDSPres.Text) <> 0 Or _
                                       Val(TxtSurPres.Text) <> 0 Or _
                                       Val(TxtECessPres.Text) <> 0 Or _
                                       Val(TxtSHECPres.Text) <> 0 Or _
                                       Val(TextBox12.Text) <> 0) Then

                ' Reached when the reason is B and any of the five tax boxes, including the total
                ' in TextBox12, is nonzero. Focus moves to the TDS box so the user can clear it.
                ShowMessage("There should be no deduction of TAX.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                TxtTDSPres.Focus()
                Exit Function

            ElseIf Len(cmbChlnSerial.Text) < 1 Then
                ' This branch and the challan amount check below are reached only when neither
                ' remark rule fired, because those branches exit.
                ShowMessage("Kindly select challan serial number to save transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function

            ElseIf cmbChlnSerial.SelectedIndex > 0 Then
                ' The amount check runs only when a challan beyond index 0 is selected. When
                ' editing, TxtChallanAmount already holds challanAmountOnLoad minus TextBox12
                ' (from fillchallanamount), so a negative value means over-allocation. For
                ' example, 5000 minus 6000 gives -1000. A new entry compares the total with
                ' challanAmountOnLoad directly.
                If Len(gCurrentTransaction) > 0 Then
                    If Val(TxtChallanAmount.Text) < 0 Then
                        ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Function
                    End If
                Else
                    If Val(TextBox12.Text) > Val(challanAmountOnLoad) Then
                        ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Function
                    End If
                End If

            End If

            'Validation when pan is not available 

            If FinY >= 2010 Then
                ' From financial year 2010 on, any of the three PAN placeholder values requires
                ' reason C.
                If (CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID") And CmbRemarks.Text <> "C" Then
                    ShowMessage("Please select option C from reason in case PAN NO is not available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Function
                End If
            End If

            'Calling the function for Transactional calculate values
            If CalculationActualAmtPayment() = False Then
                ' CalculationActualAmtPayment must return True before validTrans compares the
                ' amounts and rates held in transactionObject.
                Exit Function
            End If

            If validTrans() = False Then
                ' A failed validTrans also clears validtranscheck.
                validtranscheck = False
                Exit Function
            End If
            If Len(TxtTDSPres.Text) > 0 And FinY >= 2010 Then
                ' Rounds the user TDS amount to zero decimals through round1. The condition tests
                ' only that the TDS box has text, not its value.
                transactionObject.TDSAmtUser = round1(transactionObject.TDSAmtUser, 0)
            End If

            ' These audit fields are written into transactionObject before the remaining checks,
            ' so they stay set even if a later check exits.
            transactionObject.ReasonforNonDeduction = CmbRemarks.Text
            transactionObject.LastUpdatedBy = My.Settings.gCurrentUserID
            transactionObject.LastUpdatedOn = Now
            transactionObject.BookEntry = Chkbookentry2.Checked
            ' Val gives 0 for blank or non-numeric text, so both count as a missing payment.
            If Val(TxtPaymentAmt.Text) = 0 Then
                ShowMessage("Please enter the Amount of Payment", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If
            ' Financial year FinY runs from 1 April FinY to 31 March FinY+1. For FinY 2014 the
            ' allowed range is 1-04-2014 to 31-03-2015. The day-month strings are parsed by
            ' Convert.ToDateTime with the current culture settings. The upper bound compares dates
            ' only.
            If DateTimePicker1.Value.Date > Convert.ToDateTime("31-03-" & FinY + 1) Then
                ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If
            If DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                ' A date before the start of the year is reset to 1 April before the message, so
                ' the user sees the corrected date. Save still stops and must be run again.
                DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
                ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If

            Dim paydateval As Integer = DateTimePicker1.Value.Month
            Dim depodateval As Integer = DateTimePicker2.Value.Month
            ' Deducteeid is normally filled by CboDeducteePAN_SelectedIndexChanged from the
            ' deductee code combo.
            If transactionObject.Deducteeid = "" Then
                ShowMessage("Incomplete data Please select the deductee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If
            transactionObject.Option1 = SelectOption2
            ' If SelectedValue is Nothing, ToString throws, and the Catch block turns that into a
            ' False result.
            transactionObject.Challanid = cmbChlnSerial.SelectedValue.ToString()

            ' Outside a revised return, newtransation alone decides between insert (1) and update
            ' (2). Any NewEditCheck value set elsewhere is replaced here.
            If flagRevised = False Then
                If newtransation Then
                    NewEditCheck = 1
                Else
                    NewEditCheck = 2
                End If

                If NewEditCheck = 1 Then

                    transactionObject.CreatedBy = My.Settings.gCurrentUserID
                    transactionObject.Createdon = Now
                    ' Reliefreturn is the largest value in the whole table plus one. An empty
                    ' result counts as 0, so the first record gets 1, and a maximum of 41 gives
                    ' 42.
                    Dim relief As String = GetScalarValue("SELECT max(DeducteeTransactions.Reliefreturn)FROM DeducteeTransactions")
                    relief = CStr(CInt(IIf(Len(relief) < 1, 0, relief)) + 1)
                    transactionObject.Reliefreturn = CDbl(relief)
                    ' The new id is assigned before the insert because the ChallanTranSerial row
                    ' and the Challanid update below are keyed on it.
                    transactionObject.transactionid = Guid.NewGuid().ToString()

                    ' After a successful insert, the challan link is written in two steps. A
                    ' ChallanTranSerial row holds challan id, numeric serial (Val of the combo
                    ' text) and transaction id, then Challanid is rewritten on the transaction
                    ' row. Single quotes in the challan id are doubled for the SQL literal.
                    If transactionObject.saveTransaction("fdf") Then
                        If cmbChlnSerial.SelectedIndex <> -1 Then
                            Dim strch As String = "Insert into ChallanTranSerial (ChallanID,ChallanSerial,TransactionID)values('" & _
                        cmbChlnSerial.SelectedValue.ToString().Replace("'", "''") & "'," & _
                        Val(cmbChlnSerial.Text.ToString()) & ",'" & _
                        transactionObject.transactionid.ToString() & "')"


                            executequery(strch, True)

                            Dim strup As String = "update DeducteeTransactions set Challanid = " & _
                            " '" & CStr(cmbChlnSerial.SelectedValue()).Replace("'", "''") & "'" & _
                            " where Transactionid = '" & transactionObject.transactionid.ToString() & "'"

                            executequery(strup, True)
                        End If

                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True
                        ' If the deductee combo still returns the DataRowView object instead of a
                        ' value, the method stops here with SaveData already True and without
                        ' resetting the form.
                        If CboDeducteeCode.SelectedValue.ToString() = "System.Data.DataRowView" Then Exit Function
                        ' A fresh object for the same deductee keeps the next entry from
                        ' overwriting the record just saved.
                        transactionObject = New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue(), False, 0)
                        ' With SaveandNext nothing is reset. Otherwise the form is reloaded from
                        ' the new object through assingnobject, and the section handler is run as
                        ' if the section had changed.
                        If SaveandNext = True Then

                        Else
                            NewEditCheck = 1
                            TextBox1.Text = 0
                            assingnobject()
                            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New EventArgs)
                        End If
                        challanValue()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        ' After a failed insert a new id is assigned, so a retry does not reuse
                        ' the id from the failed attempt.
                        transactionObject.transactionid = Guid.NewGuid().ToString()
                    End If
                ElseIf NewEditCheck = 2 Then
                    ' The update path rewrites the existing ChallanTranSerial row keyed by
                    ' transaction id, using transactionObject.Challanid set before the branch. Its
                    ' non-SaveandNext reset also calls BlankControlAfterSave before assingnobject,
                    ' which the insert path does not.
                    If transactionObject.UpdateTransaction("fdf") Then
                        ShowMessage("Record has been successfully Updated ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True
                        If cmbChlnSerial.SelectedIndex <> -1 Then
                            Dim strup As String = "update ChallanTranSerial set ChallanID = " & _
                      "'" & transactionObject.Challanid.ToString().Replace("'", "''") & "',ChallanSerial = " & _
                        Val(cmbChlnSerial.Text.ToString()) & " where TransactionID = '" & _
                         transactionObject.transactionid.ToString() & "'"
                            executequery(strup, True)
                        End If


                        If CboDeducteeCode.SelectedValue.ToString() = "System.Data.DataRowView" Then Exit Function
                        transactionObject = New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue(), False, 0)
                        If SaveandNext = True Then

                        Else
                            NewEditCheck = 1
                            TextBox1.Text = 0
                            BlankControlAfterSave()
                            assingnobject()
                            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New EventArgs)
                        End If
                        challanValue()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    End If

                End If

            Else  ' flgRevised = true mean revised case..


                ' Revised returns have three cases. With no current transaction, this is a first
                ' revised save. A record already flagged revised is updated in place. Any other
                ' record is saved as a new revised copy. Each successful case calls challanValue
                ' and closes the form.
                If gCurrentTransaction = "" Then
                    'Save Revised Records First Time.. 
                    transactionObject.CreatedBy = My.Settings.gCurrentUserID
                    transactionObject.Createdon = Now
                    If transactionObject.saveTransactionforRevised("fdf") Then

                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True
                        challanValue()
                        Me.Close()

                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    End If

                ElseIf transactionObject.FlagRevised = 1 Then
                    ' Unlike the non-revised update, this call passes the current user id as its
                    ' argument.
                    If (transactionObject.UpdateTransaction(My.Settings.gCurrentUserID)) Then
                        ShowMessage("Record has been successfully Updated", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True
                        challanValue()
                        Me.Close()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                Else
                    ' The record being revised keeps its id in OldTransactionID and gets a new
                    ' GUID with FlagRevised 1 and Flagtype 2. For example, editing original A
                    ' saves revised record B that points back to A.
                    transactionObject.OldTransactionID = transactionObject.transactionid
                    transactionObject.transactionid = Guid.NewGuid().ToString
                    transactionObject.FlagRevised = 1
                    transactionObject.Flagtype = 2
                    transactionObject.CreatedBy = My.Settings.gCurrentUserID
                    transactionObject.Createdon = Now

                    If transactionObject.saveTransactionforRevised(My.Settings.gCurrentOrgID) Then

                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True
                        challanValue()
                        Me.Close()

                    End If

                End If

            End If
        Catch ex As Exception
            ' Any exception is logged through Clslogger after getErrorMsg, and the caller sees
            ' False.
            SaveData = False

            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Function

    Private Sub tlsBtnOtherCalcOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcOk.Click
        ' SaveSuccesfully records the outcome of the last save attempt for other code on the form
        ' to read.
        If SaveData() Then
            SaveSuccesfully = True
        Else
            SaveSuccesfully = False
        End If

    End Sub

    ''' <summary>
    ''' Checks the amounts and rates on transactionObject in a fixed order and stops at the first
    ''' failure with a message and False. An exception is logged and leaves the True set at the
    ''' start.
    ''' </summary>
    Private Function validTrans() As Boolean
        Try
            validTrans = True

            ' Payment must cover the total tax. For example, a payment of 10000 against 1200 tax
            ' passes, but 1000 against 1200 fails.
            If transactionObject.PaymentAmount < transactionObject.TotalTaxDeductedorCollected Then
                ShowMessage("Payment amount could not be less then Total tax Deducted or collected", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            ' Condition For Prescribe Rate 

            If transactionObject.PaymentAmount < transactionObject.AmtTaxDeductedPresRate Then
                ' The amount taxed at the prescribed rate may not exceed the payment either.
                ShowMessage("Amount on which tax deducted  Should Greater then  Amount Deducted at Prescribe Rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            ' The base taxed below the prescribed rate must be at least each of its four component
            ' amounts, checked in turn: TDS, surcharge, ecess, then SHEC.
            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.TDSAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then TDS Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.SurAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Surcharge Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.EcessAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Ecess Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            If transactionObject.AmtTaxDeductedLessPresRate < transactionObject.SHECAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Shec Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            ' The four prescribed-rate percentages may add up to exactly 100 but not more. For
            ' example, 10 + 5 + 2 + 1 = 18 passes.
            If 100 < transactionObject.TDSRateUser + transactionObject.SurchargeRateUser + transactionObject.ECRateUser + transactionObject.SHECRateUser Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If


            ' All eight rates together face the same limit, so 60 at the prescribed rate plus 45
            ' below it (105) fails with the same message.
            If 100 < transactionObject.TDSRateUser + transactionObject.SurchargeRateUser + transactionObject.ECRateUser + transactionObject.SHECRateUser + transactionObject.TDSRateUserLessPres + transactionObject.SurRateUserLessPres + transactionObject.SHECRateUserLessPres + transactionObject.EcessRateUserLessPres Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Function

    Private Sub CboDeducteePAN_LostFocus(sender As Object, e As EventArgs) Handles CboDeducteePAN.LostFocus


    End Sub

    Private Sub CboDeducteePAN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeducteePAN.SelectedIndexChanged
        ' Copies the deductee id from the code combo only once the combo returns a real value
        ' rather than its DataRowView.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)

        ' For form 24Q, the five rate boxes are saved first and written back at the end, so rates
        ' the user typed survive GetEmployeeData, fillchallanamount and the zeroing below. EC and
        ' SHEC get their saved text back but stay disabled.
        If gCurrentFormCode = "24Q" Then
            Dim OthertdsRate As String = txtOtherRateTDSOth.Text
            Dim OtherSurchargeRate As String = txtOtherRateSurchargeOth.Text
            Dim OtherECRate As String = txtOtherRateECOth.Text
            Dim OtherSHECRate As String = txtOtherRateSHECOth.Text
            Dim OtherTotalRate As String = txtOtherRateTotalOth.Text

            FrmTabMaster.LblDeducteesPAN.Text = "PAN No : " & CboDeducteePAN.Text

            ' SaveData recomputes NewEditCheck from newtransation before it reads the value in the
            ' non-revised path.
            NewEditCheck = 2

            GetEmployeeData()
            challanValue()
            ' By New Process on 23 August 2018
            If gCurrentFormCode = "24Q" Then
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            End If
            fillchallanamount()

            ' Looks up the recipient type from the deductee name combo value, converted with Val
            ' and CInt, once that combo is bound.
            If CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then txtRecptType.Text = RepientType.GetRecptType(CInt(Val(CboDeDeducteeName.SelectedValue.ToString)))
            txtOtherRateTDSOth.Text = OthertdsRate
            txtOtherRateSurchargeOth.Text = OtherSurchargeRate
            txtOtherRateECOth.Text = OtherECRate
            txtOtherRateSHECOth.Text = OtherSHECRate
            txtOtherRateTotalOth.Text = OtherTotalRate
        End If

    End Sub


    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6.KeyDown, TextBox5.KeyDown, TxtTotalValueofPurchase.KeyDown
        ' And binds tighter than Or, so this blocks Ctrl+V and Shift+Insert paste in the three
        ' boxes, and input must be typed.
        If e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        ' Skips the write-back while the form is being filled from stored data.
        If fetchingdata Then Exit Sub
        make0neg(sender)
        ' Format with "0" rounds to a whole number, so "12.6" is stored as 13 and shown as "13".
        ' If assigning Text raises TextChanged again, the second pass finds whole text and stores
        ' the same number.
        transactionObject.TotalTaxDeductedorCollected = Val(Format(Val(TextBox5.Text), "0"))
        TextBox5.Text = Format(Val(TextBox5.Text), "0")
    End Sub

    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        If fetchingdata Then Exit Sub
        make0neg(sender)
        ' Same rounding as the tax total: the deposited amount is stored and shown as a whole
        ' number.
        transactionObject.TotalTaxdeposited = Val(Format(Val(TextBox6.Text), "0"))
        TextBox6.Text = Format(Val(TextBox6.Text), "0")

    End Sub

    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        ' Unlike the other amount boxes there is no fetchingdata guard, so the challan balance is
        ' recomputed on every change, including loads.
        fillchallanamount()

    End Sub

    Private Sub fillchallanamount()
        ' A negative total is clamped to 0. TotalAmtUser takes the value before rounding, while
        ' the box shows it rounded. For example, 1200.4 is stored as 1200.4 and shown as "1200".
        ' With 5000 on load, the remaining challan amount becomes 3800.
        If Val(TextBox12.Text) < 0 Then
            TextBox12.Text = "0"
        End If
        transactionObject.TotalAmtUser = Val(Val(TextBox12.Text))
        TextBox12.Text = Format(Val(TextBox12.Text), "0")
        TxtChallanAmount.Text = Val(challanAmountOnLoad) - Val(TextBox12.Text)
    End Sub

    Private Sub tlsBtnPanelOk1_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelOk1.Click
        Try

            ' Closes the option panel and re-enables the groups and toolbar it covered. The
            ' surcharge checkbox follows the two radio buttons and is left unchanged if neither is
            ' checked. Tax is then recalculated through OtherSectionTaxChange.
            pnl193OptionSelect1.Visible = False

            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            ToolStrip1.Enabled = True

            If RadioButton11.Checked = True Then
                chkSurchargeCheck.Checked = True
            ElseIf RadioButton12.Checked = True Then
                chkSurchargeCheck.Checked = False
            End If
            Call OtherSectionTaxChange()
            GroupBox1.BringToFront()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
End Class
