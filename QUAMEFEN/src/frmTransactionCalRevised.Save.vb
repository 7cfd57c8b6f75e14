' Validates and stores one deductee transaction entered on this revised-return form, and keeps the
' shared transactionObject in step with the text boxes while the user edits. The toolbar OK click
' calls SaveData. SaveData checks the fields, then calls CalculationActualAmtPayment and
' validTrans in that order, and copies audit fields onto transactionObject. It then either inserts
' or updates an ordinary transaction together with its challan serial link, or, when flagRevised
' is set, stores a revised record and closes the form. The TextChanged handlers write rounded
' values back into transactionObject unless fetchingdata is set. Option Compare Text makes every
' string comparison here ignore case, so "y" matches "Y".
Option Compare Text

Imports System.Data.SqlClient
Imports DataAccessLayer
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Save Function"

    ''' <summary>
    ''' Returns True only after a successful insert or update; every rule that fails shows a message
    ''' and leaves the function with the False set on entry.
    ''' </summary>
    Private Function SaveData() As Boolean
        Try
            SaveData = False
            ' Reason "Y" together with one of the listed 194-series sections needs both the
            ' other-section TDS rate and the prescribed TDS amount to be zero. Val turns blank or
            ' non-numeric text into 0, so empty boxes pass this check.
            If CmbRemarks.Text = "Y" And (cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BA" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194C" Or cmbOtherSectionCode.Text = "194D" Or cmbOtherSectionCode.Text = "194EE" Or cmbOtherSectionCode.Text = "194G" Or cmbOtherSectionCode.Text = "194H" Or cmbOtherSectionCode.Text = "194I" Or cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA") And (Val(txtOtherRateTDSOth.Text) <> 0 Or Val(TxtTDSPres.Text) <> 0) Then
                ShowMessage("TDS Rate and Amount Must be ZERO.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Function
            End If
            ' Reason "B" allows no tax at all: the TDS, surcharge, ecess and SHEC amounts and the
            ' TextBox12 total must all be zero. Focus is sent to the TDS box so the user can
            ' correct it.
            If CmbRemarks.Text = "B" And (Val(TxtTDSPres.Text) <> 0 Or Val(TxtSurPres.Text) <> 0 Or Val(TxtECessPres.Text) <> 0 Or Val(TxtSHECPres.Text) <> 0 Or Val(TextBox12.Text) <> 0) Then
                ShowMessage("There should be no deduction of TAX.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                TxtTDSPres.Focus()
                Exit Function
            End If
            If Len(cmbChlnSerial.Text) < 1 Then
                ShowMessage("Kindly select challan serial number to save transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Function
            End If
            ' The balance is checked only when an item past index 0 is selected. When an existing
            ' transaction is edited, the remaining balance that fillchallanamount writes to
            ' TxtChallanAmount must not be negative. For a new entry, TextBox12 is compared
            ' straight against challanAmountOnLoad, so a 10000 challan with a 12000 annexure is
            ' rejected.
            If cmbChlnSerial.SelectedIndex > 0 Then
                If Len(gCurrentTransaction) > 0 Then
                    If Val(TxtChallanAmount.Text) < 0 Then
                        ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Function
                    End If
                Else
                    If Val(TextBox12.Text) > Val(challanAmountOnLoad) Then
                        ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Function
                    End If
                End If
            End If
            ' From financial year 2010 on, any of the three PAN placeholder values requires reason
            ' C.
            If FinY >= 2010 Then
                If (CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID") And CmbRemarks.Text <> "C" Then
                    ShowMessage("Please select option C from reason in case PAN NO is not available", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Function
                End If
            End If
            ' These two checks run in this order, and a False from either one stops the save. A
            ' failure in validTrans also clears the form-level validtranscheck flag.
            If CalculationActualAmtPayment() = False Then
                Exit Function
            End If
            If validTrans() = False Then
                validtranscheck = False
                Exit Function
            End If
            ' For 2010 and later, the user TDS amount is rounded to whole units, but only when the
            ' TDS box has text.
            If Len(TxtTDSPres.Text) > 0 And FinY >= 2010 Then
                transactionObject.TDSAmtUser = round1(transactionObject.TDSAmtUser, 0)
            End If
            ' The audit fields are set before the remaining checks. If a later check fails, the
            ' object keeps these values even though nothing was saved.
            transactionObject.ReasonforNonDeduction = Me.CmbRemarks.Text
            transactionObject.LastUpdatedBy = My.Settings.gCurrentUserID
            transactionObject.LastUpdatedOn = Now
            transactionObject.BookEntry = Chkbookentry2.Checked

            If Val(TxtPaymentAmt.Text) = 0 Then
                ShowMessage("Please enter the Amount of Payment", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Function
            End If

            ' The date must fall between 1 April of FinY and 31 March of FinY+1. With FinY 2012,
            ' for example, the range is 1-04-2012 to 31-03-2013. Convert.ToDateTime reads these
            ' strings using the current culture. A late date only shows the message. An early date
            ' is first reset to 1 April and then the message is shown.
            If DateTimePicker1.Value > Convert.ToDateTime("31-03-" & FinY + 1) Then
                ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Function
            ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                DateTimePicker1.Value = Convert.ToDateTime("1-04" & "-" & FinY)
                ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Function
            End If
            Dim Length As Integer = DateTimePicker1.Value.Month
            Dim Length1 As Integer = DateTimePicker2.Value.Month
            ' The deductee id has to be set already; CboDeducteePAN_SelectedIndexChanged is one
            ' place that sets it.
            If transactionObject.Deducteeid = "" Then
                ShowMessage("Incomplete data Please select the deductee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Function
            End If

            transactionObject.Option1 = SelectOption2
            transactionObject.Challanid = cmbChlnSerial.SelectedValue.ToString()
            ' Non-revised mode: the newtransation flag picks insert (NewEditCheck 1) or update
            ' (NewEditCheck 2).
            If Not flagRevised Then
                If newtransation Then
                    NewEditCheck = 1
                Else : NewEditCheck = 2
                End If
                If NewEditCheck = 1 Then
                    transactionObject.CreatedBy = My.Settings.gCurrentUserID
                    transactionObject.Createdon = Now
                    ' Reliefreturn is one more than the highest value across the whole table, and
                    ' an empty or missing result counts as 0. For example, a current maximum of 41
                    ' gives 42, and an empty table gives 1.
                    Dim maxRR As String = GetScalarValue("SELECT max(DeducteeTransactions.Reliefreturn)FROM DeducteeTransactions")
                    maxRR = CInt(IIf(Len(maxRR) < 1, 0, maxRR)) + 1
                    transactionObject.Reliefreturn = maxRR
                    ' Each insert gets a fresh GUID as its transaction id before the call to
                    ' saveTransaction.
                    transactionObject.transactionid = Guid.NewGuid().ToString()

                    ' After the row is stored, a ChallanTranSerial row is added. It links the
                    ' challan id, the numeric serial taken from the combo text, and the new
                    ' transaction id. The challan id is then written onto the DeducteeTransactions
                    ' row. Single quotes are doubled so the values stay inside their SQL string
                    ' literals.
                    If transactionObject.saveTransaction("fdf") Then

                        If Not cmbChlnSerial.SelectedIndex = -1 Then
                            Dim sql As String = "Insert into ChallanTranSerial (ChallanID,ChallanSerial,TransactionID)values('" & Replace(cmbChlnSerial.SelectedValue.ToString(), "'", "''") & "'," & Val(cmbChlnSerial.Text.ToString()) & ",'" & Replace(transactionObject.transactionid.ToString(), "'", "''") & "')"
                            executequery(sql, True)
                            Dim sql1 As String
                            sql1 = "update DeducteeTransactions set Challanid =  '" & Replace(CStr(cmbChlnSerial.SelectedValue), "'", "''") & "' where Transactionid = '" & Replace(transactionObject.transactionid.ToString, "'", "''") & "'"
                            executequery(sql1, True)
                        End If
                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None)
                        ' SaveData is set to True before the reset steps, so leaving early below
                        ' still reports success.
                        SaveData = True
                        ' A SelectedValue that prints as "System.Data.DataRowView" means the combo
                        ' holds no plain value yet, so the form is not reset.
                        If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then Exit Function
                        ' transactionObject is replaced with a new ClsDLTransaction for the
                        ' current organisation and deductee. Later edits therefore no longer touch
                        ' the object that was just saved.
                        transactionObject = New ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, True)
                        ' With SaveandNext nothing more happens here. Otherwise the form goes back
                        ' to new-entry mode: TextBox1 is zeroed, the object is reassigned, and the
                        ' section handler is run as if the section had changed.
                        If SaveandNext Then
                        Else
                            NewEditCheck = 1
                            TextBox1.Text = 0
                            assingnobject()
                            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs)
                        End If
                        ' challanValue is called after every successful save so the challan
                        ' figures shown are refreshed.
                        challanValue()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        ' After a failed insert the object gets a new GUID, so a retry does not
                        ' reuse the id of the attempt that failed.
                        transactionObject.transactionid = Guid.NewGuid().ToString()

                    End If

                ElseIf NewEditCheck = 2 Then
                    ' The update path mirrors the insert path. The difference is that it updates
                    ' the existing ChallanTranSerial row for this transaction, and it calls
                    ' BlankControlAfterSave before assingnobject.
                    If transactionObject.UpdateTransaction(("fdf")) Then
                        ShowMessage("Record has been successfully Updated ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        SaveData = True
                        If Not cmbChlnSerial.SelectedIndex = -1 Then
                            Dim sql As String = "update ChallanTranSerial set ChallanID = '" & Replace(transactionObject.Challanid.ToString(), "'", "''") & "',ChallanSerial = " & Val(cmbChlnSerial.Text.ToString()) & " where TransactionID = '" & Replace(transactionObject.transactionid.ToString(), "'", "''") & "'"
                            executequery(sql, True)
                        End If
                        If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then Exit Function
                        transactionObject = New ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, True)
                        If SaveandNext Then
                        Else
                            NewEditCheck = 1
                            TextBox1.Text = 0
                            BlankControlAfterSave()
                            assingnobject()
                            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs)
                        End If
                        challanValue()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                    End If
                End If
            Else
                ' Revised mode with no current transaction: the record is stored as a new revised
                ' entry, and the form closes on success.
                If gCurrentTransaction = "" Then
                    transactionObject.CreatedBy = My.Settings.gCurrentUserID
                    transactionObject.Createdon = Now
                    If transactionObject.saveTransactionforRevised("fdf") Then
                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        SaveData = True
                        challanValue()
                        Me.Close()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                    End If
                Else
                    ' A record that is already revised (FlagRevised 1) is updated in place.
                    If transactionObject.FlagRevised = 1 Then
                        If transactionObject.UpdateTransaction((My.Settings.gCurrentUserID)) Then
                            ShowMessage("Record has been successfully Updated", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            SaveData = True
                            challanValue()
                            Me.Close()
                        Else
                            ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        End If
                    Else
                        ' Otherwise the original row is left alone and a revised copy is saved. It
                        ' keeps the old id in OldTransactionID and gets a new GUID, with
                        ' FlagRevised 1 and Flagtype 2. The previous id and flags are saved first
                        ' so a failed save can put them back.
                        Dim prevTransactionId = transactionObject.transactionid
                        Dim prevFlagRevised = transactionObject.FlagRevised
                        Dim prevFlagtype = transactionObject.Flagtype
                        transactionObject.OldTransactionID = transactionObject.transactionid
                        transactionObject.transactionid = Guid.NewGuid().ToString()
                        transactionObject.FlagRevised = 1
                        transactionObject.Flagtype = 2
                        transactionObject.CreatedBy = My.Settings.gCurrentUserID
                        transactionObject.Createdon = Now
                        If transactionObject.saveTransactionforRevised(My.Settings.gCurrentOrgID) Then
                            ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            SaveData = True
                            challanValue()
                            Me.Close()
                        Else
                            transactionObject.transactionid = prevTransactionId
                            transactionObject.FlagRevised = prevFlagRevised
                            transactionObject.Flagtype = prevFlagtype
                            ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception makes SaveData return False, shows the generic error message and logs
            ' the exception.
            SaveData = False
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try

    End Function

#End Region

#Region "Call AUTOCALANPART-1 for Updating objects and Saving functions"

    ''' <summary>
    ''' SaveSuccesfully mirrors the result of SaveData for this click.
    ''' </summary>
    Private Sub tlsBtnOtherCalcOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcOk.Click

        If SaveData() = True Then
            SaveSuccesfully = True
        Else
            SaveSuccesfully = False
            Exit Sub
        End If

    End Sub

#End Region

#Region "SAVE OPERATION"

    ''' <summary>
    ''' Starts as True. The first rule that fails shows its message, sets False and stops, so only
    ''' one message is shown per attempt.
    ''' </summary>
    Private Function validTrans() As Boolean
        Try

            validTrans = True

            ' The payment amount must be at least the total tax deducted or collected; equal
            ' values pass because the comparison is strict.
            If transactionObject.PaymentAmount < transactionObject.TotalTaxDeductedorCollected Then
                ShowMessage("Payment amount could not be less then Total tax Deducted or collected", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                validTrans = False
                Exit Function
            End If


            If (transactionObject.PaymentAmount) < (transactionObject.AmtTaxDeductedPresRate) Then

                ShowMessage("Amount on which tax deducted  Should Greater then  Amount Deducted at Prescribe Rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                validTrans = False
                Exit Function
            End If

            ' These four checks need the base amount for lower-rate deduction to be at least each
            ' of the lower-rate TDS, surcharge, ecess and SHEC amounts.
            If (transactionObject.AmtTaxDeductedLessPresRate) < (transactionObject.TDSAmtUserLessPres) Then

                ShowMessage("Amount on which tax deducted  Should Greater then TDS Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                validTrans = False
                Exit Function
            End If

            If (transactionObject.AmtTaxDeductedLessPresRate) < (transactionObject.SurAmtUserLessPres) Then

                ShowMessage("Amount on which tax deducted  Should Greater then Surcharge Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                validTrans = False
                Exit Function
            End If


            If (transactionObject.AmtTaxDeductedLessPresRate) < (transactionObject.EcessAmtUserLessPres) Then

                ShowMessage("Amount on which tax deducted  Should Greater then Ecess Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                validTrans = False
                Exit Function
            End If


            If (transactionObject.AmtTaxDeductedLessPresRate) < (transactionObject.SHECAmtUserLessPres) Then

                ShowMessage("Amount on which tax deducted  Should Greater then Shec Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                validTrans = False
                Exit Function
            End If

            ' The four prescribed rates may add up to 100 at most. For example, 10 + 0 + 2 + 1 =
            ' 13 passes, and exactly 100 also passes.
            If (100) < (transactionObject.TDSRateUser + transactionObject.SurchargeRateUser + transactionObject.ECRateUser + transactionObject.SHECRateUser) Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                validTrans = False
                Exit Function
            End If


            ' This sum adds the four lower-rate rates to the prescribed ones, so it is at least as
            ' large as the previous sum. Any case the first check rejects is rejected here too.
            If (100) < (transactionObject.TDSRateUser + transactionObject.SurchargeRateUser + transactionObject.ECRateUser + transactionObject.SHECRateUser + transactionObject.TDSRateUserLessPres + transactionObject.SurRateUserLessPres + transactionObject.SHECRateUserLessPres + transactionObject.EcessRateUserLessPres) Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                validTrans = False
                Exit Function
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Function

#End Region

#Region "CboDeducteePANLostFocus "

    Private Sub CboDeducteePAN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeducteePAN.LostFocus
    End Sub

    ''' <summary>
    ''' Changing the PAN sets Deducteeid from the deductee code combo, unless that combo has no
    ''' plain value. For form 24Q it also reloads the employee and challan data and switches to edit
    ''' mode through NewEditCheck 2.
    ''' </summary>
    Private Sub CboDeducteePAN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeducteePAN.SelectedIndexChanged
        If Not Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If
        If gCurrentFormCode = "24Q" Then
            ' The other-rate boxes are saved first and restored at the end. As a result, the
            ' zeroing of EC, SHEC and total below is undone, but the EC and SHEC boxes stay
            ' disabled.
            Dim StrOthERATETDS As String = txtOtherRateTDSOth.Text
            Dim StrOthERATESurcharge As String = txtOtherRateSurchargeOth.Text
            Dim StrOthERATEEC As String = txtOtherRateECOth.Text
            Dim StrOthERATESHEC As String = txtOtherRateSHECOth.Text
            Dim StrOthERATETOTAL As String = txtOtherRateTotalOth.Text
            FrmTabMaster.LblDeducteesPAN.Text = "PAN No : " & CboDeducteePAN.Text
            NewEditCheck = 2
            GetEmployeeData()

            challanValue()

            If gCurrentFormCode = "24Q" Then
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            End If

            fillchallanamount()
            ' The recipient type is filled from the deductee name value, but only when that combo
            ' holds a plain value.
            If Not IsNothing(CboDeDeducteeName.SelectedValue) AndAlso Not CboDeDeducteeName.SelectedValue.ToString = "System.Data.DataRowView" Then txtRecptType.Text = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString))

            txtOtherRateTDSOth.Text = StrOthERATETDS
            txtOtherRateSurchargeOth.Text = StrOthERATESurcharge
            txtOtherRateECOth.Text = StrOthERATEEC
            txtOtherRateSHECOth.Text = StrOthERATESHEC
            txtOtherRateTotalOth.Text = StrOthERATETOTAL
        End If
    End Sub

#End Region

#Region "KEYDOWN Operation "


    'paste command not entered
    Private Sub TextBox5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox6.KeyDown, TextBox5.KeyDown, TxtTotalValueofPurchase.KeyDown
        ' And binds tighter than Or, so this blocks both Ctrl+V and Shift+Insert pasting in these
        ' three boxes.
        If e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert Then e.Handled = True
    End Sub

#End Region

#Region "Amount Cant be negative "

    'Amount can not be negative

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged


        ' While fetchingdata is True the text is being filled from stored data, so the handler
        ' leaves transactionObject as it is.
        If fetchingdata = True Then
            Exit Sub
        End If
        ' make0neg runs first. The value is then rounded to a whole number with format "0", so
        ' "12.6" becomes 13. Writing "13" back changes the text, which raises TextChanged again;
        ' the second pass finds a whole number that formats to itself.
        make0neg(sender)

        transactionObject.TotalTaxDeductedorCollected = Val(Format(Val(TextBox5.Text), "0"))
        Me.TextBox5.Text = Format(Val(TextBox5.Text), "0")

    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        If fetchingdata = True Then
            Exit Sub
        End If
        ' Works the same way as TextBox5, except the rounded value goes to TotalTaxdeposited.
        make0neg(sender)
        ' get data from user

        transactionObject.TotalTaxdeposited = Val(Format(Val(TextBox6.Text), "0"))


        Me.TextBox6.Text = Format(Val(TextBox6.Text), "0")


    End Sub
#End Region


#Region "FILL CHALLAN AMOUNT"
    ''' <summary>
    ''' Every edit of the annexure total recalculates the remaining challan balance.
    ''' </summary>
    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged

        fillchallanamount()
    End Sub

    ''' <summary>
    ''' Negative input is set to 0. The value is stored in TotalAmtUser before rounding, then the
    ''' text is rewritten as a whole number. When that changes the text, TextChanged calls this
    ''' method again and the rounded value is stored. For example, with challanAmountOnLoad 10000
    ''' and input 2500.4, TotalAmtUser ends at 2500 and TxtChallanAmount shows 7500. SaveData checks
    ''' that balance when an existing transaction is edited.
    ''' </summary>
    Private Sub fillchallanamount()
        If Val(TextBox12.Text) < 0 Then
            TextBox12.Text = "0"
        End If
        transactionObject.TotalAmtUser = Val(Val(TextBox12.Text))
        Me.TextBox12.Text = Format(Val(TextBox12.Text), "0")
        TxtChallanAmount.Text = Val(challanAmountOnLoad) - Val(TextBox12.Text)

    End Sub
#End Region

#Region "OnPanelOk Button click 193 option select-1"

    ''' <summary>
    ''' Closes the section-193 option panel and re-enables the section groups and the toolbar. The
    ''' surcharge checkbox follows the chosen radio button and stays unchanged if neither is
    ''' checked. OtherSectionTaxChange then runs with that setting.
    ''' </summary>
    Private Sub tlsBtnPanelOk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelOk1.Click
        Try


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


            OtherSectionTaxChange()
            GroupBox1.BringToFront()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub
#End Region


End Class
