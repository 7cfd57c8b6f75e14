' Checks the entries on the revised other-section deduction form and then saves them through the
' shared transactionObject. The save takes one of two forms: a new transaction with its challan
' link, a copy of the deductee master and sequence numbers, or a revised or updated transaction.
' SaveData runs its checks in a fixed order, and the first one that fails shows a message and
' returns False. After the checks it rounds the amount boxes, copies them onto transactionObject
' and branches on flagRevised. Option Compare Text makes every "=" string test here
' case-insensitive, so "y" in the remarks box matches "Y" and "194a" matches "194A".
Option Compare Text
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Imports QUAMEFEN.CommonRoundOff
Partial Public Class frmOtherSectionCalculationRevised
    Inherits RadForm
#Region "Save Data1"
    ''' <summary>
    ''' Returns True only after a save or update call on transactionObject reports success. Every
    ''' early exit keeps the False set on the next line. A failed validTrans also sets
    ''' validtranscheck to False before returning.
    ''' </summary>
    Private Function SaveData() As Boolean
        SaveData = False
        Try

            ' With remark "Y" and any of the listed section codes, both the rate box and the TDS
            ' amount must be zero. Val turns blank or non-numeric text into 0, so empty boxes pass
            ' this test.
            If CmbRemarks.Text = "Y" And (cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or cmbOtherSectionCode.Text = "194B" Or _
      cmbOtherSectionCode.Text = "194BA" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194C" Or _
      cmbOtherSectionCode.Text = "194D" Or cmbOtherSectionCode.Text = "194EE" Or cmbOtherSectionCode.Text = "194G" Or cmbOtherSectionCode.Text = "194H" Or cmbOtherSectionCode.Text = "194I" Or cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA") And _
       (Val(txtOtherRateTDSOth.Text) <> 0 Or Val(TxtTDSPres.Text) <> 0) Then
                ShowMessage("TDS Rate and Amount Must be ZERO.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If

            ' Remark "B" allows no tax at all: TDS, surcharge, cess, SHEC and the TextBox12 total
            ' must all be zero. Because of the ElseIf chain, the challan serial and challan amount
            ' checks run only when this test passes.
            If CmbRemarks.Text = "B" And (Val(TxtTDSPres.Text) <> 0 Or Val(TxtSurPres.Text) <> 0 Or Val(TxtECessPres.Text) <> 0 Or Val(TxtSHECPres.Text) <> 0 Or Val(TextBox12.Text) <> 0) Then

                ShowMessage("There should be no deduction of TAX.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                TxtTDSPres.Focus()
                Exit Function
            ElseIf Len(cmbChlnSerial.Text) < 1 Then
                ShowMessage("Kindly select challan serial number to save transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            Else

                ' The challan amount checks run only when the selected challan index is above 0.
                ' With a current transaction, the balance in TxtChallanAmount may go down to -0.5,
                ' so -0.4 is accepted and -0.6 is rejected.
                If cmbChlnSerial.SelectedIndex > 0 Then
                    If Len(gCurrentTransaction) > 0 Then

                        If (Val(TxtChallanAmount.Text) < -0.5) Then
                            ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                            Exit Function
                        End If


                    Else
                        ' For a new entry, the annexure total and the challan amount captured at
                        ' load are each rounded to whole units before comparing. For a 1000
                        ' challan, 1000.4 rounds to 1000 and passes, while 1000.6 rounds to 1001
                        ' and is rejected.
                        If Math.Round(Val(TextBox12.Text), 0) > Math.Round(Val(challanAmountOnLoad), 0) Then

                            ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                            Exit Function
                        End If

                    End If
                End If
            End If

            ' A challan total of zero needs a non-blank remark flag. Trim means a flag made only
            ' of spaces counts as blank.
            If Val(txtTotChlnAmount.Text) = 0 And Len(Trim(CmbRemarks.Text)) = 0 Then
                ShowMessage("Flag in the remarks is mandatory in case of NIL challan.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                CmbRemarks.Select()
                CmbRemarks.Focus()
                Exit Function
            End If

            ' From 2010 on, form 24Q with one of the three PAN placeholders needs TDS of at least
            ' 20% of the payment and remark "C". Example: a payment of 50000 gives a minimum of
            ' 10000, so TDS of 9999 is rejected.
            If gCurrentFinyear >= 2010 Then
                If gCurrentFormCode = "24Q" Then

                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                        Dim dblTaxPaymentPan As Double = 0.0
                        dblTaxPaymentPan = Val(TxtPaymentAmt.Text) * 0.2
                        If Val(TxtTDSPres.Text) < dblTaxPaymentPan Then
                            ShowMessage("In case of ""PANNOTAVBL"" tax need to be deducted at the rate of 20%  or more", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Function
                        End If


                        If CmbRemarks.Text <> "C" Then
                            ShowMessage("In case of ""PANNOTAVBL"" Please Select the ""C"" in Reasons", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Function
                        End If

                    End If

                End If
            End If

            ' The two totals are compared exactly after Val, with no rounding. So "100" and
            ' "100.00" match, but 100 and 100.001 do not.
            If Val(TextBox6.Text) <> Val(TextBox5.Text) Then
                ShowMessage("Total tax deposit should be equal to total tax deducted.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                TextBox6.Select()
                Exit Function
            End If

            Dim octype As String
            ' The organisation type is read for the current org ID and is used only by the 194LC
            ' check below.
            octype = GetScalarValue("Select OrgType From OrganizationMasterRevised Where OrgID = '" & My.Settings.gCurrentOrgID & "'")

            If cmbOtherSectionCode.Text = "194LC" Or _
            cmbOtherSectionCode.Text = "194LC(2)(i)" Or cmbOtherSectionCode.Text = "194LC(2)(ib)" Or _
            cmbOtherSectionCode.Text = "194LC(2)(ic)" Then
                ' Types "K" and "M" fall through the empty case and pass. Any other value,
                ' including an empty result, blocks all four 194LC codes.
                Select Case octype
                    Case "K", "M"
                    Case Else
                        ShowMessage("Section code 194LC is applicable for organization type of ""Company"" and ""Branch of Company"".", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                        cmbOtherSectionCode.Select()
                        cmbOtherSectionCode.Focus()
                        Exit Function
                End Select
            End If

            ' CalculationActualAmtPayment runs only after every check above has passed, and a
            ' False result stops the save before anything is rounded or copied.
            If CalculationActualAmtPayment() = False Then Exit Function

            ' roundoffanxflag picks rounding to whole units or to two decimals. The rounded values
            ' are written back into the boxes, so the screen shows what is stored: 1234.567
            ' becomes 1235 or 1234.57. Math.Round rounds exact midpoints to even, so 12.5 becomes
            ' 12.
            If roundoffanxflag = True Then
                TxtPaymentAmt.Text = CStr(Math.Round(Val(TxtPaymentAmt.Text), 0))
                TxtTDSPres.Text = CStr(Math.Round(Val(TxtTDSPres.Text), 0))
                TxtSurPres.Text = CStr(Math.Round(Val(TxtSurPres.Text), 0))
                TxtECessPres.Text = CStr(Math.Round(Val(TxtECessPres.Text), 0))
                TxtSHECPres.Text = CStr(Math.Round(Val(TxtSHECPres.Text), 0))
                TextBox6.Text = CStr(Math.Round(Val(TextBox6.Text), 0))
            Else
                TxtPaymentAmt.Text = CStr(Math.Round(Val(TxtPaymentAmt.Text), 2))
                TxtTDSPres.Text = CStr(Math.Round(Val(TxtTDSPres.Text), 2))
                TxtSurPres.Text = CStr(Math.Round(Val(TxtSurPres.Text), 2))
                TxtECessPres.Text = CStr(Math.Round(Val(TxtECessPres.Text), 2))
                TxtSHECPres.Text = CStr(Math.Round(Val(TxtSHECPres.Text), 2))
                TextBox6.Text = CStr(Math.Round(Val(TextBox6.Text), 2))
            End If

            ' The user amounts are copied from the boxes already rounded above. For FinY 2010 and
            ' later, a non-empty TDS box is also passed through round1 with the same number of
            ' decimals.
            transactionObject.TDSAmtUser = Val(TxtTDSPres.Text)
            transactionObject.SurchargeAmtUser = Val(TxtSurPres.Text)
            transactionObject.ECAmtUser = Val(TxtECessPres.Text)
            transactionObject.SHECAmtUser = Val(TxtSHECPres.Text)
            If Len(TxtTDSPres.Text) > 0 And FinY >= 2010 Then
                If roundoffanxflag = True Then
                    transactionObject.TDSAmtUser = round1(transactionObject.TDSAmtUser, 0)
                Else
                    transactionObject.TDSAmtUser = round1(transactionObject.TDSAmtUser, 2)
                End If
            End If
            transactionObject.ReasonforNonDeduction = CmbRemarks.Text
            transactionObject.LastUpdatedBy = My.Settings.gCurrentUserID
            transactionObject.LastUpdatedOn = Now
            transactionObject.BookEntry = Chkbookentry2.Checked
            ' The "A" record flag set here is later written onto the saved
            ' DeducteeTransactionsRevised row by the follow-up update.
            transactionObject.RecordFlag = "A"

            ' This check runs after the boxes and transactionObject have been rewritten. A
            ' rejected save therefore still leaves the rounded values in place.
            If Val(TxtPaymentAmt.Text) = 0.0 Then
                ShowMessage("Please enter the Amount of Payment", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Function
            End If
            ' Only the lower bound is enforced here. Any date after 31 March of FinY+1 skips the
            ' inner test altogether. An early date moves the picker to 1 April of FinY before the
            ' message is shown. Convert.ToDateTime reads these day-month strings using the current
            ' culture's date order.
            If DateTimePicker1.Value > Convert.ToDateTime("31-03-" & FinY + 1) Then
            Else
                If DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                    DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
                    ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Function
                End If
            End If

            ' Builds the first day of the current quarter: 1 April, 1 July, 1 October, or 1
            ' January of the next year. Example: gCurrentFinyear 2015 with quarter 4 gives
            ' 01/01/2016. A quarter outside 1 to 4 leaves the default Date, so the check below
            ' always passes.
            Dim tdsdepdt As Date
            Select Case gCurrentQuarter
                Case 1
                    tdsdepdt = "01/04/" & gCurrentFinyear
                Case 2
                    tdsdepdt = "01/07/" & gCurrentFinyear
                Case 3
                    tdsdepdt = "01/10/" & gCurrentFinyear
                Case 4
                    tdsdepdt = "01/01/" & gCurrentFinyear + 1
            End Select

            ' The deduction date in DateTimePicker2 may not come before the start of the quarter
            ' built above.
            If DateTimePicker2.Value < Convert.ToDateTime(tdsdepdt) Then
                ShowMessage("Date of deduction/collection should not be less than the date of quarter",
                            MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                DateTimePicker2.Focus()
                Exit Function
            End If

            Dim month1, month2 As Integer
            month1 = DateTimePicker1.Value.Month
            month2 = DateTimePicker2.Value.Month

            ' An empty deductee ID stops the save before any database write happens.
            If transactionObject.Deducteeid = "" Then
                ShowMessage("Incomplete data Please select the deductee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                Exit Function

            End If

            transactionObject.Option1 = SelectOption2
            transactionObject.Challanid = cmbChlnSerial.SelectedValue.ToString
            ''Deductee master entry
            Dim RepientTypeInd As Integer
            ' When flagRevised is False, newtransation chooses between new (1) and edit (2), and
            ' only the new case writes anything. When flagRevised is True, the revised branch
            ' further down is used.
            If flagRevised = False Then
                If newtransation = True Then
                    NewEditCheck = 1
                Else
                    NewEditCheck = 2
                End If

                If NewEditCheck = 1 Then
                    transactionObject.CreatedBy = My.Settings.gCurrentUserID
                    transactionObject.Createdon = Now
                    Dim RdeduTrCodeN As String
                    ' Reliefreturn is the highest value in the whole table plus one, not limited
                    ' to this org. An empty table gives 1, and a maximum of 41 gives 42.
                    RdeduTrCodeN = GetScalarValue("SELECT max(DeducteeTransactionsRevised.Reliefreturn)FROM DeducteeTransactionsRevised")
                    RdeduTrCodeN = CInt(IIf(Len(RdeduTrCodeN) < 1, 0, RdeduTrCodeN)) + 1
                    transactionObject.Reliefreturn = RdeduTrCodeN
                    ' This new GUID is the key that every follow-up insert and update below uses
                    ' to find the saved row.
                    transactionObject.transactionid = System.Guid.NewGuid().ToString()
                    'Saving transaction
                    If validTrans() = False Then validtranscheck = False : Exit Function
                    If transactionObject.saveTransaction("fdf") = True Then
                        'Save DeducteeTransactionsRevised table 
                        If cmbChlnSerial.SelectedIndex <> -1 Then
                            Dim sQryCS As String
                            sQryCS = "Insert into ChallanTranSerialRevised (ChallanID,ChallanSerial,TransactionID)" & _
                            "values('" & cmbChlnSerial.SelectedValue.ToString & "'," & _
                            CInt(cmbChlnSerial.Text.ToString) & ",'" & transactionObject.transactionid.ToString & "')"
                            executequery(sQryCS, True)

                            ''Saving in the Deductee table 
                            Dim qst, qsq As String
                            Dim qsIn As Integer
                            qst = String.Empty
                            ' Copies the deductee from DeducteeMaster into DeducteeMasterRevised
                            ' once for each org, deductee and quarter, flagging the copy 'O'. If a
                            ' row already exists, the copy is skipped. A failed copy is only
                            ' logged and the save goes on.
                            qst = "Select Count(*) from DeducteeMasterRevised where orgid='" & My.Settings.gCurrentOrgID & "' "
                            qst &= " and DeducteeID='" & transactionObject.Deducteeid.ToString & "' and Quarter=" & gCurrentQuarter & " "
                            qsIn = Val(GetScalarValue(qst))
                            qst = ""

                            If qsIn <= 0 Then
                                qst = "Insert into DeducteeMasterRevised (Orgid,DeducteeId,DeducteeCode,LastName,FirstName,MiddleName,"
                                qst &= " FlatNo,Premises,Road,Area,City,State,PinCode,Pan,DateofJoining,RetirementDate,"
                                qst &= " DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,Recpttype,CreatedBy,CreatedOn,"
                                qst &= " LastUpdatedBy,LastUpdatedOn,RecState,DeducteeType,RecordFlag,Quarter) "
                                qst &= " Select Orgid,DeducteeId,DeducteeCode,LastName,FirstName,MiddleName,"
                                qst &= " FlatNo,Premises,Road,Area,City,State,PinCode,Pan,DateofJoining,RetirementDate,"
                                qst &= " DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,Recpttype,"
                                qst &= " '" & transactionObject.CreatedBy & "' as CreatedBy , '" & transactionObject.Createdon & "' as CreatedOn,"
                                qst &= " '" & transactionObject.CreatedBy & "' as LastUpdatedBy , '" & transactionObject.Createdon & "' as LastUpdatedOn,"
                                qst &= " RecState,DeducteeType,'O' as RecordFlag ," & gCurrentQuarter & " as Quarter "
                                qst &= " from DeducteeMaster where orgid='" & My.Settings.gCurrentOrgID & "' "
                                qst &= " and DeducteeID='" & transactionObject.Deducteeid.ToString & "' "
                                Try
                                    executequery(qst, True)
                                Catch ex As Exception
                                    Clslogger.LogInfo("Error in insert DDMRevised Form frmothersectionCalculationRevised ")
                                End Try
                            End If

                            ' Both branches give the same mapping: receipt type index 2 or 9
                            ' becomes 1, and any other index becomes 2. If SelectedValue is still
                            ' a DataRowView, RepientTypeInd keeps its default of 0.
                            If gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then
                                If CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                                    qsq = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString))
                                    Select Case RepientType.GetRecptTypeIndex(qsq)
                                        Case 2, 9
                                            RepientTypeInd = 1
                                        Case Else
                                            RepientTypeInd = 2
                                    End Select
                                End If
                            Else
                                If CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                                    qsq = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString))
                                    Select Case RepientType.GetRecptTypeIndex(qsq)
                                        Case 2, 9
                                            RepientTypeInd = 1
                                        Case Else
                                            RepientTypeInd = 2
                                    End Select
                                End If
                            End If

                            Dim str As String
                            ' Writes the type, the deductee name with apostrophes doubled, the
                            ' challan, the record flag and the trimmed upper-case PAN onto the
                            ' newly saved row.
                            str = "update DeducteeTransactionsRevised set DDTypeT=" & RepientTypeInd & ", DDNameT='" & CboDeDeducteeName.Text.ToString.Replace("'", "''") & "' , Challanid =  '" & cmbChlnSerial.SelectedValue & "',RecordFlag='" & transactionObject.RecordFlag.ToString & "' , PanNoRv='" & Trim(CboDeducteePAN.Text.ToString.ToUpper).Replace("'", "''") & "' where Transactionid = '" & transactionObject.transactionid.ToString & "'"
                            executequery(str, True)

                            Dim st2, st3, st4 As String
                            ' The deductee sequence within a challan is the highest non-zero
                            ' number plus one, so the first row gets 1 and a challan with rows 1
                            ' to 3 gives 4. The challan sequence is taken from the serial number
                            ' text.
                            st2 = GetScalarValue("Select Max(DD_FVU_dd_sequenceno) from DeducteeTransactionsRevised where Challanid =  '" & cmbChlnSerial.SelectedValue & "' and isnull(DD_FVU_dd_sequenceno,0)<>0 ")
                            st2 = CInt(IIf(Len(st2) < 1, 0, st2)) + 1

                            '    'Updating deductee s number for respective challan
                            st3 = ""
                            st3 = "update DeducteeTransactionsRevised set DD_FVU_ch_sequenceno =  " & CInt(cmbChlnSerial.Text.ToString) & " ,"
                            st3 &= " DD_FVU_dd_sequenceno =" & st2 & " , "
                            st3 &= " DDqtr= " & gCurrentQuarter & " where Transactionid = '" & transactionObject.transactionid.ToString & "'"
                            executequery(st3, True)
                        End If

                        ' SaveData becomes True once the transaction is saved and the follow-up
                        ' writes have run.
                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True

                        ' Refreshes the deductee grid on frmDeducteeinfo for the same org, challan
                        ' and year, so the new row appears there.
                        frmDeducteeinfo.FillDeducteeGrid(My.Settings.gCurrentOrgID, CStr(cmbChlnSerial.SelectedValue), gCurrentFinyear, sFSelDDR)

                        ' If the deductee code list has no real selected value, the function
                        ' returns here with True without resetting transactionObject.
                        If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then
                            Exit Function
                        End If

                        ' A fresh ClsDLTransaction for the same deductee keeps the next entry from
                        ' reusing the GUID just saved. Without SaveandNext, the form is refilled
                        ' from the new object and the section-code change handler is run again.
                        transactionObject = New ClsDLTransaction(My.Settings.gCurrentOrgID, CStr(CboDeducteeCode.SelectedValue), True, 0)
                        If SaveandNext = True Then

                        Else
                            NewEditCheck = 1
                            TextBox1.Text = 0

                            'AssigningData from Object
                            assingnobject()
                            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs)
                        End If

                        ' challanValue runs after either the save-and-next path or the reset path.
                        challanValue()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        ' A new GUID after a failed save means a retry does not reuse the ID of
                        ' the failed attempt.
                        transactionObject.transactionid = System.Guid.NewGuid().ToString()
                    End If

                ElseIf NewEditCheck = 2 Then

                End If

            Else

                ' On the revised path with no current transaction, the entry is inserted through
                ' saveTransactionforRevised, and the form closes on success.
                If gCurrentTransaction = "" Then

                    ''''''''''''Saving Transaction
                    transactionObject.CreatedBy = My.Settings.gCurrentUserID
                    transactionObject.Createdon = Now

                    If validTrans() = False Then validtranscheck = False : Exit Function
                    If transactionObject.saveTransactionforRevised("fdf") = True Then
                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True
                        challanValue()
                        Me.Close()


                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                ElseIf transactionObject.FlagRevised = 1 Then
                    ' A transaction already marked FlagRevised = 1 is updated in place instead of
                    ' being copied again.
                    If validTrans() = False Then validtranscheck = False : Exit Function
                    ''''''''''''Updating Transaction
                    If transactionObject.UpdateTransaction(My.Settings.gCurrentUserID) = True Then
                        ShowMessage("Record has been successfully Updated", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True
                        challanValue()
                        Me.Close()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                Else

                    ' For an original transaction, the old ID is kept as OldTransactionID and a
                    ' new GUID is issued, with FlagRevised 1 and Flagtype 2. The revision is saved
                    ' as a new row that refers back to the original.
                    transactionObject.OldTransactionID = transactionObject.transactionid
                    transactionObject.transactionid = System.Guid.NewGuid().ToString
                    transactionObject.FlagRevised = 1
                    transactionObject.Flagtype = 2
                    transactionObject.CreatedBy = My.Settings.gCurrentUserID
                    transactionObject.Createdon = Now

                    ''''''''''''Saving Transaction
                    If validTrans() = False Then validtranscheck = False : Exit Function
                    If transactionObject.saveTransactionforRevised(My.Settings.gCurrentOrgID) = True Then
                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveData = True
                        challanValue()
                        Me.Close()


                    End If

                End If

            End If

        Catch ex As Exception
            ' Any exception, including a failed conversion or a null SelectedValue above, ends
            ' here: the function returns False, the error message is shown and the exception is
            ' logged.
            SaveData = False
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Function
#End Region

End Class
