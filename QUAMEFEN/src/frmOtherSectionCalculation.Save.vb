' Validates the deductee transaction entered on this form and saves it, then either resets the
' form for the next entry or closes it. SaveData runs a chain of guard checks against the form's
' text boxes and combos, and the first failure shows a message and returns False. It then rounds
' the amounts, copies audit fields into the shared transactionObject, and picks one of four
' persistence paths: new, edit, first revision, or update of an existing revision. The OK button
' handler only records the outcome in SaveSuccesfully. Option Compare Text makes every string
' comparison here case-insensitive, so "y" matches "Y" and "pannotavbl" matches "PANNOTAVBL".
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only after a save or update succeeds, or on the early exit after a successful
    ''' save when the deductee combo holds a DataRowView; every failed check, failed save and caught
    ''' exception leaves the result False.
    ''' </summary>
    Private Function SaveData() As Boolean
        Try
            SaveData = False

            ' With remark "Y" and one of the listed section codes, both the rate and the TDS must
            ' be zero; rate 0 with TDS 10 is rejected. Val turns blank or non-numeric text into 0,
            ' so empty boxes pass.
            If CmbRemarks.Text = "Y" And (cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BA" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194C" Or cmbOtherSectionCode.Text = "194D" Or cmbOtherSectionCode.Text = "194EE" Or cmbOtherSectionCode.Text = "194G" Or cmbOtherSectionCode.Text = "194H" Or cmbOtherSectionCode.Text = "194I" Or cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA") And (Val(txtOtherRateTDSOth.Text) <> 0 Or Val(TxtTDSPres.Text) <> 0) Then
                ShowMessage("TDS Rate and Amount Must be ZERO.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If

            ' Remark "B" forbids any tax component and also a non-zero total in TextBox12.
            If CmbRemarks.Text = "B" And (Val(TxtTDSPres.Text) <> 0 Or Val(TxtSurPres.Text) <> 0 Or Val(TxtECessPres.Text) <> 0 Or Val(TxtSHECPres.Text) <> 0 Or Val(TextBox12.Text) <> 0) Then
                ShowMessage("There should be no deduction of TAX.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                TxtTDSPres.Focus()
                Exit Function
            End If

            ' A challan serial must be chosen. The amount check below runs only for SelectedIndex
            ' above 0, so the first list item skips it.
            If Len(cmbChlnSerial.Text) < 1 Then
                ShowMessage("Kindly select challan serial number to save transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            ElseIf cmbChlnSerial.SelectedIndex > 0 Then
                ' When editing an existing transaction, TxtChallanAmount may go down to -0.5
                ' without rejection: -0.4 passes and -0.6 fails.
                If Len(gCurrentTransaction) > 0 Then
                    If Val(TxtChallanAmount.Text) < -0.5 Then
                        ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Function
                    End If
                Else
                    ' For a new transaction, both sides are rounded to whole units before
                    ' comparing, so 1000.4 against 1000 passes and 1000.6 (rounded to 1001) fails.
                    ' Math.Round rounds midpoints to even, so 1000.5 becomes 1000 and passes.
                    If Math.Round(Val(TextBox12.Text), 0) > Math.Round(Val(challanAmountOnLoad), 0) Then
                        ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Function
                    End If
                End If
            End If
            ' Deposited and deducted totals must match exactly after Val, with no rounding
            ' tolerance.
            If Val(TextBox6.Text) <> Val(TextBox5.Text) Then
                ShowMessage("Total tax deposit should be equal to total tax deducted.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                TextBox6.Select()
                Exit Function
            End If

            ' A nil challan (total 0) needs a remark flag; Trim makes a remark of only spaces
            ' count as empty.
            If Val(txtTotChlnAmount.Text) = 0 And Len(Trim(CmbRemarks.Text)) = 0 Then
                ShowMessage("Flag in the remarks is mandatory in case of NIL challan.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                CmbRemarks.Select()
                CmbRemarks.Focus()
                Exit Function
            End If

            ' For form 24Q from 2010 on, a placeholder PAN needs TDS of at least 20% of the
            ' payment and remark "C". A payment of 50000 gives a threshold of 10000, so TDS of
            ' 9999 is rejected.
            If gCurrentFinyear >= 2010 Then
                If gCurrentFormCode = "24Q" Then
                    Dim ThirtyPersent As Double = 0
                    If (CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID") Then
                        ThirtyPersent = Val(TxtPaymentAmt.Text) * 0.2
                        If Val(TxtTDSPres.Text) < ThirtyPersent Then
                            ShowMessage("In case of ""PANNOTAVBL"" tax need to be deducted at the rate of 20%  or more", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Function
                        End If
                        If CmbRemarks.Text <> "C" Then
                            ShowMessage("In case of ""PANNOTAVBL"" Please Select the ""C"" in Reasons", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Function
                        End If
                    End If
                End If
            End If

            Dim OrgType As String
            ' The organisation type is read with a scalar query for the current org and is used
            ' only for the 194LC variants. Types "K" and "M" fall into the empty case and pass;
            ' any other type is rejected.
            OrgType = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "'")
            If cmbOtherSectionCode.Text = "194LC" Or cmbOtherSectionCode.Text = "194LC(2)(i)" Or cmbOtherSectionCode.Text = "194LC(2)(ib)" Or cmbOtherSectionCode.Text = "194LC(2)(ic)" Then
                Select Case OrgType
                    Case "K", "M"
                    Case Else
                        ShowMessage("Section code 194LC is applicable for organization type of ""Company"" and ""Branch of Company"".", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        cmbOtherSectionCode.Select()
                        cmbOtherSectionCode.Focus()
                        Exit Function
                End Select
            End If

            ' CalculationActualAmtPayment and validTrans must both succeed before any rounding or
            ' field copying happens; a validTrans failure also clears validtranscheck.
            If Not CalculationActualAmtPayment() Then Exit Function
            If Not validTrans() Then
                validtranscheck = False
                Exit Function
            End If
            ' roundoffanxflag picks whole-unit or two-decimal rounding for every amount box,
            ' written back as text: 1234.567 becomes 1235 or 1234.57.
            If roundoffanxflag = True Then

                TxtPaymentAmt.Text = Math.Round(Val(TxtPaymentAmt.Text), 0)

                TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
                TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
                TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
                TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
                TextBox6.Text = Math.Round(Val(TextBox6.Text), 0)

            Else

                TxtPaymentAmt.Text = Math.Round(Val(TxtPaymentAmt.Text), 2)

                TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 2)
                TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 2)
                TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 2)
                TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 2)
                TextBox6.Text = Math.Round(Val(TextBox6.Text), 2)

            End If

            ' TDSAmtUser is passed through round1 with the same digit count, but only when the TDS
            ' box has text and FinY is 2010 or later.
            If Len(TxtTDSPres.Text) > 0 And FinY >= 2010 Then
                If roundoffanxflag Then
                    transactionObject.TDSAmtUser = round1(transactionObject.TDSAmtUser, 0)
                Else
                    transactionObject.TDSAmtUser = round1(transactionObject.TDSAmtUser, 2)
                End If
            End If


            ' Organisation, reason, last-update audit fields and the book-entry flag are set for
            ' every save path.
            transactionObject.Orgid = My.Settings.gCurrentOrgID
            transactionObject.ReasonforNonDeduction = CmbRemarks.Text
            transactionObject.LastUpdatedBy = My.Settings.gCurrentUserID
            transactionObject.LastUpdatedOn = Now
            transactionObject.BookEntry = Chkbookentry2.Checked

            ' This check runs after rounding, so a payment of 0.004 becomes 0 and is rejected with
            ' two-decimal rounding, and 0.4 is rejected with whole-unit rounding.
            If Val(TxtPaymentAmt.Text) = 0 Then
                ShowMessage("Please enter the Amount of Payment", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If

            Dim dtqrtr As Date
            ' A date after 31 March of FinY+1 falls into the empty first branch and goes on. Only
            ' a date before 1 April of FinY is reset to that day and rejected.
            If DateTimePicker1.Value > Convert.ToDateTime("31-03-" & FinY + 1) Then
            ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
                ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If

            ' Quarter start dates: Q1 is April, Q2 July, Q3 October, and Q4 January of the next
            ' year, so year 2015 Q4 gives 01/01/2016. The string is converted implicitly to Date.
            ' Any other quarter value leaves dtqrtr at Date's default value.
            Select Case gCurrentQuarter
                Case 1
                    dtqrtr = "01/04/" & gCurrentFinyear
                Case 2
                    dtqrtr = "01/07/" & gCurrentFinyear
                Case 3
                    dtqrtr = "01/10/" & gCurrentFinyear
                Case 4
                    dtqrtr = "01/01/" & gCurrentFinyear + 1
            End Select
            ' The deduction date in DateTimePicker2 may not fall before the start of the current
            ' quarter.
            If DateTimePicker2.Value < Convert.ToDateTime(dtqrtr) Then
                ShowMessage("Date of deduction/collection should not be less than the date of quarter", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                DateTimePicker2.Focus()
                Exit Function
            End If


            Dim MM As Integer = DateTimePicker1.Value.Month
            Dim MMP As Integer = DateTimePicker2.Value.Month

            ' A deductee must already be set on transactionObject; this check compares against an
            ' empty string only.
            If transactionObject.Deducteeid = "" Then
                ShowMessage("Incomplete data Please select the deductee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If

            transactionObject.Option1 = SelectOption2
            ' The challan id comes from the combo's bound value, not its display text; the display
            ' text is stored separately as the serial.
            transactionObject.Challanid = cmbChlnSerial.SelectedValue.ToString()


            ' For 27Q from 2013 on, CheckBox2 wins over CheckBox3, so at most one of SurCheck2 and
            ' SurCheck3 is True; every other case clears both.
            If gCurrentFormCode = "27Q" And gCurrentFinyear >= 2013 Then
                If CheckBox2.Checked Then
                    transactionObject.SurCheck2 = True
                    transactionObject.SurCheck3 = False
                ElseIf CheckBox3.Checked Then
                    transactionObject.SurCheck2 = False
                    transactionObject.SurCheck3 = True
                Else
                    transactionObject.SurCheck2 = False
                    transactionObject.SurCheck3 = False
                End If
            Else
                transactionObject.SurCheck2 = False
                transactionObject.SurCheck3 = False
            End If

            ' When flagRevised is False, newtransation chooses between insert (1) and update (2);
            ' when it is True, the revised-return paths run.
            If flagRevised = False Then
                If newtransation = True Then
                    NewEditCheck = 1
                Else
                    NewEditCheck = 2
                End If


                If NewEditCheck = 1 Then
                    transactionObject.CreatedBy = My.Settings.gCurrentUserID
                    transactionObject.Createdon = Now
                    Dim reliefref As String
                    ' Reliefreturn is one more than the largest value across the whole
                    ' DeducteeTransactions table: a maximum of 41 gives 42. An empty table returns
                    ' an empty string, which becomes 0 and then 1.
                    reliefref = ClsDLDataManager.GetScalarValue("SELECT max(DeducteeTransactions.Reliefreturn)FROM DeducteeTransactions")
                    reliefref = CInt(IIf(Len(reliefref) < 1, 0, reliefref)) + 1
                    transactionObject.Reliefreturn = reliefref
                    ' A new GUID is assigned before validTrans runs again, now with the creation
                    ' fields set.
                    transactionObject.transactionid = System.Guid.NewGuid().ToString()
                    If Not validTrans() Then
                        validtranscheck = False
                        Exit Function
                    End If

                    ' After the insert succeeds, the transaction is linked to its challan serial
                    ' in ChallanTranSerial. Its challan, quarter and deductee name are then
                    ' written back. Quotes in the name are doubled for the SQL literal, so O'Neil
                    ' is written as O''Neil.
                    If transactionObject.saveTransaction("fdf") = True Then

                        If cmbChlnSerial.SelectedIndex <> -1 Then
                            Dim SQQQ As String
                            SQQQ = "Insert into ChallanTranSerial (ChallanID,ChallanSerial,TransactionID)values('" + cmbChlnSerial.SelectedValue.ToString + "'," & Val(cmbChlnSerial.Text) & ",'" + transactionObject.transactionid.ToString + "')"
                            ClsDLDataManager.executequery(SQQQ, True)
                            Dim S As String = ""
                            S = "update DeducteeTransactions set Challanid =  '" & cmbChlnSerial.SelectedValue & "' , "
                            S = S & " DDQtr=" & gCurrentQuarter & " , "
                            S = S & " DDNameT = '" & Replace(CboDeDeducteeName.Text, "'", "''") & "' "
                            S = S & " where Transactionid = '" & transactionObject.transactionid.ToString & "'"
                            ClsDLDataManager.executequery(S, True)

                            If gCurrentFormCode = "24Q" Then
                                ' For 24Q, UpSalaryWholeTax runs for this org, year and deductee
                                ' only after both rows are written.
                                UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, transactionObject.Deducteeid.ToString)
                            End If
                        End If
                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True
                        ' If the deductee combo's value is a DataRowView, the function returns
                        ' True here without rebuilding transactionObject or resetting the form.
                        If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then Exit Function
                        ' A fresh transactionObject for the same deductee replaces the saved one.
                        ' Unless SaveandNext is set, the form switches to new-entry mode and
                        ' re-runs the section-code change handler to refresh dependent fields.
                        transactionObject = New ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, False, 0)
                        If SaveandNext = True Then

                        Else
                            NewEditCheck = 1
                            TextBox1.Text = 0
                            assingnobject()
                            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs())
                        End If
                        challanValue()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        ' After a failed insert, the object gets a new GUID so a retry does not
                        ' reuse the failed id.
                        transactionObject.transactionid = System.Guid.NewGuid().ToString()
                    End If

                ElseIf NewEditCheck = 2 Then

                    If Not validTrans() Then
                        validtranscheck = False
                        Exit Function
                    End If

                    ' The edit path updates the existing ChallanTranSerial row by transaction id
                    ' instead of inserting one. Its reset branch also calls BlankControlAfterSave,
                    ' which the new-record path does not.
                    If transactionObject.UpdateTransaction("fdf") = True Then
                        ShowMessage("Record has been successfully Updated ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True

                        If Not cmbChlnSerial.SelectedIndex = -1 Then

                            Dim SD As String
                            SD = "update ChallanTranSerial set ChallanID = '" + transactionObject.Challanid.ToString + "',ChallanSerial = " & Val(cmbChlnSerial.Text) & " where TransactionID = '" & transactionObject.transactionid.ToString() & "'"
                            ClsDLDataManager.executequery(SD, True)
                            Dim S As String = ""
                            S = "update DeducteeTransactions set DDNameT = '" & Replace(CboDeDeducteeName.Text, "'", "''") & "' , "
                            S = S & " DDQtr=" & gCurrentQuarter & " "
                            S = S & " where Transactionid = '" & transactionObject.transactionid.ToString & "'"
                            ClsDLDataManager.executequery(S, True)
                            If gCurrentFormCode = "24Q" Then
                                UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, transactionObject.Deducteeid.ToString)
                            End If
                        End If
                        If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then Exit Function
                        transactionObject = New ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, False, 0)
                        If SaveandNext = True Then

                        Else
                            NewEditCheck = 1
                            TextBox1.Text = 0
                            BlankControlAfterSave()
                            assingnobject()
                            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs())
                        End If
                        challanValue()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                End If
            Else
                ' A revised return with no current transaction is saved as a new revised row, and
                ' the form closes on success.
                If gCurrentTransaction = "" Then
                    transactionObject.CreatedBy = My.Settings.gCurrentUserID
                    transactionObject.Createdon = Now
                    If Not validTrans() Then
                        validtranscheck = False
                        Exit Function
                    End If

                    If transactionObject.saveTransactionforRevised("fdf") = True Then
                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True

                        challanValue()
                        Me.Close()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                Else
                    ' A row already flagged as revised is updated in place and keeps its id.
                    If transactionObject.FlagRevised = 1 Then
                        If Not validTrans() Then
                            validtranscheck = False
                            Exit Function
                        End If

                        If transactionObject.UpdateTransaction(My.Settings.gCurrentUserID) = True Then
                            ShowMessage("Record has been successfully Updated", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            SaveData = True

                            challanValue()
                            Me.Close()
                        Else
                            ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                    Else
                        ' Otherwise a revision row is created. The old id moves to
                        ' OldTransactionID and a new GUID takes its place. FlagRevised is set to 1
                        ' and Flagtype to 2 before saving.
                        transactionObject.OldTransactionID = transactionObject.transactionid
                        transactionObject.transactionid = System.Guid.NewGuid().ToString
                        transactionObject.FlagRevised = 1
                        transactionObject.Flagtype = 2
                        transactionObject.CreatedBy = My.Settings.gCurrentUserID
                        transactionObject.Createdon = Now
                        If Not validTrans() Then
                            validtranscheck = False
                            Exit Function
                        End If

                        If transactionObject.saveTransactionforRevised(My.Settings.gCurrentOrgID) = True Then
                            ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            SaveData = True

                            challanValue()
                            Me.Close()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception is reported through getErrorMsg, logged, and turned into a False
            ' result.
            SaveData = False
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Function

    ''' <summary>
    ''' The OK button only stores SaveData's outcome in SaveSuccesfully, so other code can check
    ''' whether the last attempt was saved.
    ''' </summary>
    Private Sub tlsBtnOtherCalcOk_Click(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcOk.Click
        If SaveData() Then
            SaveSuccesfully = True
        Else
            SaveSuccesfully = False
        End If
    End Sub

End Class
