' Imports revised deductee transactions for one organisation, financial year, form code and
' quarter. Each input row has its surcharge and cess amounts normalised by section, year and form,
' and its rates computed as percentages of the payment. Each row is also tied to a challan id
' found by its challan serial number. One transaction insert and one challan-link insert are
' queued per row, and the deductee is copied into DeducteeMasterRevised for the quarter when
' missing. After the batch is saved, rows flagged 'A' get per-challan sequence numbers that
' continue after the highest existing non-'A' number.
Imports GenricClass
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Partial Public Class ClsDLTransaction
    ''' <summary>
    ''' quarter must be numeric text, because it is converted with CType to Int32 and written
    ''' unquoted into SQL. Column 0 of Tables(0) holds the challan serial number. Returns True only
    ''' after both executeTransaction calls succeed, or after the first succeeds when there are no
    ''' 'A' rows. It returns False on a failed call, a failed master insert or any exception. May
    ''' show message boxes for financial year 2009.
    ''' </summary>
    Public Shared Function saveImportsTransDataRevisedToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean

        Dim t, dTot, sCrit, dSurcharge, deCess, todayDate, ao, tr As String
        Dim i As Integer
        Dim sCode As String
        Dim sTransDesc As String
        Dim sTDS, sSchg, sEC, sSHEC, dAmtWORemitance As Double

        ' Sized Rows.Count + 1 with VB's inclusive bounds. ctr advances only for saved rows, so
        ' unused trailing slots stay Nothing and are passed along in the concatenated array.
        Dim sInserttransaction(DTDeductee.Tables(0).Rows.Count) As String
        Dim sInserttransactionserial(DTDeductee.Tables(0).Rows.Count) As String
        Dim ctr As Integer = 0
        Dim sqft1 As String
        Dim ResultVal1 As String
        Dim ExistingID As Integer
        Dim SectionID, SchgCheck As String
        Dim SurchargeCheck As Integer
        Dim TDSRS, TDSR, SchgR, ECR, SHECR, TDSRD As Double
        Dim iFlag As Boolean = False
        Dim currentOrg1 As String
        Dim ClsDL As ClsDLTransaction
        currentOrg1 = currentOrg
        Dim sflagyear As Boolean = False
        Dim shifterfalgforsur As Boolean = False
        Dim shifterfalgforcessshecsur As Boolean = False
        Try

            pbr.Minimum = 0
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1
            Dim quartersearch As String = ""
            If quarter = "1" Then
                quartersearch = "(1,2,3)"
            ElseIf quarter = "2" Then
                quartersearch = "(4,5,6)"
            ElseIf quarter = "3" Then
                quartersearch = "(7,8,9)"
            ElseIf quarter = "4" Then
                quartersearch = "(10,11,12)"
            End If

            Dim Quartertext As String = quarter
            Dim sqft As String = "Select HET.challanid,cs.Serialnumber from headentrytaxdepositRevised HET inner join ChallanSerialRevised CS on HET.challanid = CS.ChallnID where  HET.Orgid = '" & EscapeSqlText(currentOrg) & "' and HET.FinYear = " & sFinyear & " and HET.FormCode = '" & EscapeSqlText(formcode1) & "' and HET.CH_Qtr = " & Quartertext & ""


            Dim dtset As New DataTable
            dtset = ClsDLDataManager.getTable(sqft, True, False)
            ' Each saved row gets the next Reliefreturn number after the current table-wide
            ' maximum. For example, with a maximum of 40, three rows get 41, 42 and 43.
            ExistingID = Val(ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactionsRevised"))
            Clslogger.LogInfo("starting point  " & Now)
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1

                If DTDeductee.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then

                    Dim formcodedata As String
                    formcodedata = DTDeductee.Tables(0).Rows(i).Item("FormCode").ToString()
                    Dim TotalAmtValueVal As Double
                    ' TotalValueofPurchase is read only for 27EQ rows; every other form stores 0.
                    If formcodedata = "27EQ" Then
                        TotalAmtValueVal = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("TotalValueofPurchase")))
                    Else
                        TotalAmtValueVal = 0
                    End If

                    Dim SProcToPerform As GenricClass.Section
                    SProcToPerform = New GenricClass.Section
                    sCode = DTDeductee.Tables(0).Rows(i).Item("sectionCode").ToString()
                    ' For sections 92A and 92B in years 2009 and 2010, surcharge is added into TDS
                    ' and stored as 0. For 195 and for other years the amounts are kept as given.
                    Select Case sCode
                        Case "92A", "92B"
                            Select Case sFinyear
                                Case "2009", "2010"
                                    If shifterfalgforsur = False Then
                                        If sFinyear = "2009" Then
                                            ModCommon.ShowMessage("The Surcharge Amount will be shifted to TDS Amount", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                            shifterfalgforsur = True
                                        End If
                                    End If
                                    ' The input DataSet row is changed in place, so the caller
                                    ' sees the updated TDSAmtUser.
                                    DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i).Item("SurchargeAmtUser"))
                                    sSchg = 0
                                Case "2007", "2008"
                                    sSchg = DTDeductee.Tables(0).Rows(i).Item("SurchargeAmtUser")
                                Case Else
                                    sSchg = DTDeductee.Tables(0).Rows(i).Item("SurchargeAmtUser")
                            End Select
                            sEC = DTDeductee.Tables(0).Rows(i).Item("ECAmtUser")
                            sSHEC = DTDeductee.Tables(0).Rows(i).Item("SHECAmtUser")
                        Case "195"
                            DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser"))
                            sSchg = DTDeductee.Tables(0).Rows(i).Item("SurchargeAmtUser")
                            sEC = DTDeductee.Tables(0).Rows(i).Item("ECAmtUser")
                            sSHEC = DTDeductee.Tables(0).Rows(i).Item("SHECAmtUser")
                        Case Else
                            ' CType throws for a non-numeric year; the outer Catch turns that into
                            ' False.
                            Select Case CType(sFinyear, Int32)
                                Case Is >= 2009
                                    If sflagyear = False Then
                                        If sFinyear = "2009" Then
                                            ModCommon.ShowMessage("The total Amount of EC + SHEC + Surcharge will be shifted to TDS", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                            sflagyear = True
                                        End If

                                    End If

                                    ' For years from 2009 on, forms other than 27Q/27EQ fold
                                    ' surcharge, EC and SHEC into TDS. For example, 1000 + 100 +
                                    ' 30 + 10 gives TDS 1140, with the other three stored as 0.
                                    ' The message is shown once per call, and only for year 2009.
                                    If formcodedata <> "27Q" And formcodedata <> "27EQ" Then
                                        DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i).Item("SurchargeAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i).Item("ECAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i).Item("SHECAmtUser"))
                                        sSchg = 0
                                        sEC = 0
                                        sSHEC = 0
                                    ElseIf formcodedata = "27Q" Or formcodedata = "27EQ" Then
                                        DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser"))
                                        sSchg = DTDeductee.Tables(0).Rows(i).Item("SurchargeAmtUser")
                                        sEC = DTDeductee.Tables(0).Rows(i).Item("ECAmtUser")
                                        sSHEC = DTDeductee.Tables(0).Rows(i).Item("SHECAmtUser")
                                    End If
                                Case Is <= 2008

                                    sSchg = DTDeductee.Tables(0).Rows(i).Item("SurchargeAmtUser")
                                    sEC = DTDeductee.Tables(0).Rows(i).Item("ECAmtUser")
                                    sSHEC = DTDeductee.Tables(0).Rows(i).Item("SHECAmtUser")
                            End Select
                    End Select
                    t = DTDeductee.Tables(0).Rows(i).Item("DeducteeID").ToString
                    tr = Guid.NewGuid.ToString()

                    ' SurchargeCheck is 1 only for a positive surcharge. SchgCheck is cleared to
                    ' "" just after, so Option1 is always written as an empty string.
                    If sSchg > 0 Then
                        SchgCheck = 1
                        SurchargeCheck = 1
                    Else
                        SurchargeCheck = 0
                        SchgCheck = 1
                    End If
                    SchgCheck = ""
                    Dim petotal As Double
                    Dim tdsper As Double
                    Dim edper As Double
                    Dim sheper As Double
                    Dim surper As Double

                    ' Rates are percentages of PaymentAmount, rounded to two decimals by Format
                    ' and converted back to Double. For example, TDS 1140 on a payment of 10000
                    ' gives 11.4. A zero payment, or section 92A, 92B, 92C or 94P, gives all rates
                    ' 0, so no division happens.
                    If Val(DTDeductee.Tables(0).Rows(i).Item("PaymentAmount")) = 0 Then
                        tdsper = 0
                        surper = 0
                        edper = 0
                        sheper = 0
                    Else

                        If sCode <> "92A" And sCode <> "92B" And sCode <> "92C" And sCode <> "94P" Then
                            tdsper = Format(((Val(DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser")) / Val(DTDeductee.Tables(0).Rows(i).Item("PaymentAmount"))) * 100), "#0.00")
                            surper = Format(((Val(sSchg) / Val(DTDeductee.Tables(0).Rows(i).Item("PaymentAmount"))) * 100), "#0.00")
                            edper = Format(((Val(sEC) / Val(DTDeductee.Tables(0).Rows(i).Item("PaymentAmount"))) * 100), "#0.00")
                            sheper = Format(((Val(sSHEC) / Val(DTDeductee.Tables(0).Rows(i).Item("PaymentAmount"))) * 100), "#0.00")
                        Else
                            tdsper = 0
                            surper = 0
                            edper = 0
                            sheper = 0
                        End If
                    End If
                    ' Takes the first challan whose Serialnumber equals the row's serial. If none
                    ' matches, indexing (0) throws and the call returns False. No transaction rows
                    ' are saved in that case, but master rows already inserted for earlier rows
                    ' remain.
                    ResultVal1 = dtset.Select("Serialnumber='" & Val(DTDeductee.Tables(0).Rows(i).Item(0)) & "'")(0).ItemArray(0).ToString
                    ExistingID = ExistingID + 1
                    ' Both statements write the same columns, except that the 27Q one also sets
                    ' AmtTaxDeductedPresRate to PaymentAmount. FormCode comes from formcode1, not
                    ' from the row. TotalTaxDeductedorCollected fills both the deducted and
                    ' deposited columns, TorgRate repeats the TDS rate, and the LessPres columns
                    ' are 0.
                    If formcodedata = "27Q" Then

                        sInserttransaction(ctr) = "Insert into DeducteeTransactionsRevised (OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount,DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser,TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser,FormCode,AmtTaxDeductedPresRate,TotalTaxDeductedorCollected,TotalTaxdeposited,ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,TDSAmtuserLessPres,SurAmtuserLessPres,EcessAmtUserLessPres,SHECAmtUserLessPres,TDSRateUserLessPres,SurRateUserLessPres,EcessRateUserLessPres,SHECRateUserLessPres,DDQtr,RecordFlag,DDTypeT,DDNameT,PanNoRv,TorgRate,DD_FVU_CH_Sequenceno) values "
                        sInserttransaction(ctr) += " ('" & EscapeSqlText(currentOrg) & "','" & ResultVal1 & "','" & tr & "','" & EscapeSqlText(t) & "','" & EscapeSqlText(sCode) & "'," & sFinyear & "," & Val(DTDeductee.Tables(0).Rows(i).Item("PaymentAmount")) & ",'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i).Item("DateTaxDeducted")), "dd-MMM-yyyy") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i).Item("DateAmountPaid")), "dd-MMM-yyyy") & "'," & SurchargeCheck & "," & tdsper & "," & surper & "," & edper & "," & sheper & "," & Val(DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser")) & "," & sSchg & "," & sEC & "," & sSHEC & "," & Val(DTDeductee.Tables(0).Rows(i).Item("TotalAmtUser")) & ",'" & EscapeSqlText(formcode1) & "'," & Val(DTDeductee.Tables(0).Rows(i).Item("PaymentAmount")) & "," & Val(DTDeductee.Tables(0).Rows(i).Item("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i).Item("TotalTaxDeductedorCollected")) & " ,'" & EscapeSqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("ReasonforNonDeduction"))) & "' ," & TotalAmtValueVal & " ,'" & SchgCheck & "','" & EscapeSqlText(currentuser) & "', '" & EscapeSqlText(currentuser) & "', " & ExistingID & ",0,0,0,0,0,0,0,0," & CType(quarter, Int32) & ",'" & EscapeSqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("RecordFlag"))) & "','" & EscapeSqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("DDTypeT"))) & "','" & EscapeSqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("DDNameT"))) & "','" & EscapeSqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("PanNoRv"))) & "'," & tdsper & ", " & Val(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("ChallanSerial"))) & " )"
                    Else
                        sInserttransaction(ctr) = "Insert into DeducteeTransactionsRevised (OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount,DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser,TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser,FormCode,TotalTaxDeductedorCollected,TotalTaxdeposited,ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,TDSAmtuserLessPres,SurAmtuserLessPres,EcessAmtUserLessPres,SHECAmtUserLessPres,TDSRateUserLessPres,SurRateUserLessPres,EcessRateUserLessPres,SHECRateUserLessPres,DDQtr,RecordFlag,DDTypeT,DDNameT,PanNoRv,TorgRate,DD_FVU_CH_Sequenceno) values "
                        sInserttransaction(ctr) += " ('" & EscapeSqlText(currentOrg) & "','" & ResultVal1 & "','" & tr & "','" & EscapeSqlText(t) & "','" & EscapeSqlText(sCode) & "'," & sFinyear & "," & Val(DTDeductee.Tables(0).Rows(i).Item("PaymentAmount")) & ",'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i).Item("DateTaxDeducted")), "dd-MMM-yyyy") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i).Item("DateAmountPaid")), "dd-MMM-yyyy") & "'," & SurchargeCheck & "," & tdsper & "," & surper & "," & edper & "," & sheper & "," & Val(DTDeductee.Tables(0).Rows(i).Item("TDSAmtUser")) & "," & sSchg & "," & sEC & "," & sSHEC & "," & Val(DTDeductee.Tables(0).Rows(i).Item("TotalAmtUser")) & ",'" & EscapeSqlText(formcode1) & "'," & Val(DTDeductee.Tables(0).Rows(i).Item("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i).Item("TotalTaxDeductedorCollected")) & " ,'" & EscapeSqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("ReasonforNonDeduction"))) & "' ," & TotalAmtValueVal & " ,'" & SchgCheck & "','" & EscapeSqlText(currentuser) & "', '" & EscapeSqlText(currentuser) & "', " & ExistingID & ",0,0,0,0,0,0,0,0," & CType(quarter, Int32) & ",'" & EscapeSqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("RecordFlag"))) & "' ,'" & EscapeSqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("DDTypeT"))) & "','" & EscapeSqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("DDNameT"))) & "','" & EscapeSqlText(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("PanNoRv"))) & "'," & tdsper & " ," & Val(Convert.ToString(DTDeductee.Tables(0).Rows(i).Item("ChallanSerial"))) & ")"

                    End If

                    ' The link row reuses the GUID tr, which ties it to the transaction row queued
                    ' just above.
                    sInserttransactionserial(ctr) = "Insert into ChallanTranSerialRevised (ChallanID,ChallanSerial,TransactionID) values"
                    sInserttransactionserial(ctr) += "('" & ResultVal1 & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i).Item(0))) & ",'" & tr & "')"

                    ctr = ctr + 1

                    Dim sSQL As String = String.Empty
                    Dim ResultVal As Integer
                    ' Copies the deductee into DeducteeMasterRevised for this quarter only when no
                    ' copy exists yet. The copy gets RecordFlag 'O' and a fixed placeholder for
                    ' its created and updated dates. It runs immediately, before the batch below.
                    ' A False result ends the call with False, while an exception from it is
                    ' ignored and the loop continues.
                    sSQL = "Select Count(*) from DeducteeMasterRevised where orgid='" & EscapeSqlText(currentOrg) & "' "
                    sSQL += " and DeducteeID='" & EscapeSqlText(t.ToString) & "' and Quarter=" & CType(quarter, Int32) & " "
                    ResultVal = CInt(Val(ClsDLDataManager.GetScalarValue(sSQL)))
                    sSQL = ""
                    If ResultVal <= 0 Then
                        sSQL = "Insert into DeducteeMasterRevised (Orgid,DeducteeId,DeducteeCode,LastName,FirstName,MiddleName,"
                        sSQL += " FlatNo,Premises,Road,Area,City,State,PinCode,Pan,DateofJoining,RetirementDate,"
                        sSQL += " DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,Recpttype,CreatedBy,CreatedOn,"
                        sSQL += " LastUpdatedBy,LastUpdatedOn,RecState,DeducteeType,RecordFlag,Quarter) "
                        sSQL += " Select '" & EscapeSqlText(currentOrg) & "' as Orgid,DeducteeId,DeducteeCode,LastName,FirstName,MiddleName,"
                        sSQL += " FlatNo,Premises,Road,Area,City,State,PinCode,Pan,DateofJoining,RetirementDate,"
                        sSQL += " DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,Recpttype,"
                        sSQL += " '" & EscapeSqlText(currentuser.ToString) & "' as CreatedBy , '01/01/1900' as CreatedOn,"
                        sSQL += " '" & EscapeSqlText(currentuser.ToString) & "' as LastUpdatedBy , '01/01/1900' as LastUpdatedOn,"
                        sSQL += " RecState,DeducteeType,'O' as RecordFlag ," & CType(quarter, Int32) & " as Quarter "
                        sSQL += " from DeducteeMaster where orgid='" & EscapeSqlText(currentOrg) & "' "
                        sSQL += " and DeducteeID='" & EscapeSqlText(t.ToString) & "' "
                        Try
                            If Not ClsDLDataManager.executequery(sSQL, True) Then Return False
                        Catch ex As Exception

                        End Try
                    End If
                End If
                pbr.Value = i
            Next
            Clslogger.LogInfo("End point  " & Now)
            Clslogger.LogInfo("Saving Strart point  " & Now)
            ' The challan link rows go in the same executeTransaction call as the transaction rows, so
            ' either both are saved or neither is.
            If ClsDLDataManager.executeTransaction(sInserttransaction.Concat(sInserttransactionserial).ToArray()) Then
                    Clslogger.LogInfo("Saving End point  " & Now)

                    Dim DTcheckChallan As New DataTable
                    Dim chlItems As String
                    Dim DTItems As New DataTable
                    ' Finds the challans that have 'A' rows for this organisation, year, form and
                    ' quarter; only those rows get sequence numbers below.
                    Dim sqlqu As String = " Select Distinct ChallanId from DeducteeTransactionsRevised where Orgid='" & EscapeSqlText(currentOrg.ToString) & "' and Finyear = " & CType(sFinyear, Int32) & " and formcode = '" & EscapeSqlText(formcode1) & "' and RecordFlag='A' " & " and DDQtr=" & CType(quarter, Int32) & " "
                    DTcheckChallan = ClsDLDataManager.getTable(sqlqu, True, False)
                    If DTcheckChallan.Rows.Count > 0 Then

                        Dim sql As String
                        Dim Maxseqno As Integer
                        Dim a As Integer
                        Dim al As New ArrayList
                        For y = 0 To DTcheckChallan.Rows.Count - 1
                            Maxseqno = 0
                            ' Numbering continues from the highest sequence number among the
                            ' challan's non-'A' rows. This maximum is filtered by organisation and
                            ' challan only, not by year or form. For example, a maximum of 5 and
                            ' three 'A' rows give 6, 7 and 8.
                            Maxseqno = ClsDLDataManager.GetScalarValue("Select ISNULL(MAX(DD_FVU_dd_sequenceno),0) from DeducteeTransactionsRevised where  RecordFlag <> 'A' And Orgid='" & EscapeSqlText(currentOrg) & "' and Challanid='" & DTcheckChallan.Rows(y)(0).ToString & "' ")

                            sql = "Select * from DeducteeTransactionsRevised where orgid='" & EscapeSqlText(currentOrg) & "' and finyear=" & sFinyear & " and Challanid='" & DTcheckChallan.Rows(y)(0).ToString & "' and formcode='" & EscapeSqlText(formcode1) & "' and RecordFlag='A' "
                            DTItems = ClsDLDataManager.getTable(sql, True, False)
                            If DTItems.Rows.Count > 0 Then
                                ' The query has no ORDER BY, so 'A' rows are numbered in whatever
                                ' order it returns them.
                                For k = 0 To DTItems.Rows.Count - 1

                                    Maxseqno = Maxseqno + 1
                                    chlItems = "Update DeducteeTransactionsRevised Set DD_FVU_dd_sequenceno = " & Maxseqno & " "
                                    chlItems = chlItems & " where Orgid='" & EscapeSqlText(currentOrg.ToString) & "' and Challanid='" & DTcheckChallan.Rows(y)(0).ToString & "' "
                                    chlItems = chlItems & " and Finyear = " & CType(sFinyear, Int32) & " and formcode = '" & EscapeSqlText(formcode1) & "' "
                                    chlItems = chlItems & " and Transactionid='" & Convert.ToString(DTItems.Rows(k)("Transactionid")) & "'"
                                    al.Add(chlItems)

                                Next
                            End If
                        Next
                        ' All sequence updates for every challan go in one executeTransaction
                        ' call.
                        If Not ClsDLDataManager.executeTransaction(al) Then
                            Return False
                        End If
                    End If
                    DTItems.Dispose()

                    DTcheckChallan.Dispose()
                    ' Set only on this path. If the first executeTransaction returns False, iFlag
                    ' stays False and the call returns False.
                    iFlag = True
            End If
        Catch ex As Exception
            getErrorMsg(ex)

            iFlag = False
        End Try

        Return iFlag

    End Function

    ''' <summary>
    ''' Doubles each single quote for use inside a '...' SQL literal. Nothing is returned unchanged,
    ''' and concatenating it with &amp; yields empty text.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

End Class
