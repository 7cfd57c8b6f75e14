' Writes deductee tax transactions to the database by two routes. SaveData takes manually entered
' rows one at a time, turns the user amounts into percentage rates of the payment, converts the
' surcharge flag to 1 or 0, drops the deductee identity columns and hands each single-row table to
' ClsDLDataManager.SaveObject. saveTransDataToDB works over a whole dataset. It folds surcharge,
' EC and SHEC into the TDS amount for some sections and years, derives the rates, finds each row's
' challan by serial number, and builds INSERT statements for DeducteeTransactions and
' ChallanTranSerial. Those statements run only after the loop finishes, in one executeTransaction
' call.
Imports Microsoft.VisualBasic.CompilerServices
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Windows.Forms


Partial Public Class ClsDLTransaction

    'Below function is used to save the data of transaction by the manual form entry this is new use.
    Public Function SaveData(DTTransaction As DataTable, currentuser As String) As Boolean
        ' Returns True once each row has been passed to SaveObject. Any exception is logged and
        ' returns False, and rows already saved before it are not undone here. oTrans stays
        ' Nothing, so this method gives SaveObject no shared transaction.
        Try
            Dim oTrans As OleDbTransaction = Nothing

            Dim I As Integer

            For I = 0 To DTTransaction.Rows.Count - 1
                Dim dt As New DataTable
                ' Clone copies the schema without rows, so dt starts empty on each pass.
                dt = DTTransaction.Clone()

                ' A column's DataType can only be changed while the table holds no data, so the
                ' four rate columns must become Decimal before ImportRow; changing them after the
                ' import would throw.
                dt.Columns("TDSRateUser").DataType = Type.GetType("System.Decimal")
                dt.Columns("SurchargeRateUser").DataType = Type.GetType("System.Decimal")
                dt.Columns("ECRateUser").DataType = Type.GetType("System.Decimal")
                dt.Columns("SHECRateUser").DataType = Type.GetType("System.Decimal")

                ' ImportRow copies the row's values into dt, which now holds exactly one row,
                ' addressed below as Rows(0).
                dt.ImportRow(DTTransaction.Rows(I))

                ' Rows with a total below 1 or a zero payment skip rate computation and keep
                ' whatever rates were imported with the row.
                If Val(DTTransaction.Rows(I)("TotalAmtUser")) < 1 OrElse Val(DTTransaction.Rows(I)("PaymentAmount")) = 0 Then
                    GoTo label
                Else
                    ' Each rate is the amount as a percentage of PaymentAmount, rounded by Format
                    ' to two decimals and stored as Decimal: TDSAmtUser 150 on PaymentAmount 10000
                    ' gives 1.5, then "1.50", then 1.50. The zero-payment test above keeps this
                    ' from dividing by zero, and Val reads empty or non-numeric values as 0.
                    dt.Rows(0)("TDSRateUser") = Format(Val(DTTransaction.Rows(I)("TDSAmtUser")) / Val(DTTransaction.Rows(I)("PaymentAmount")) * 100, "#0.00")
                    dt.Rows(0)("SurchargeRateUser") = Format(Val(DTTransaction.Rows(I)("SurchargeAmtUser")) / Val(DTTransaction.Rows(I)("PaymentAmount")) * 100, "#0.00")
                    dt.Rows(0)("ECRateUser") = Format(Val(DTTransaction.Rows(I)("ECAmtUser")) / Val(DTTransaction.Rows(I)("PaymentAmount")) * 100, "#0.00")
                    dt.Rows(0)("SHECRateUser") = Format(Val(DTTransaction.Rows(I)("SHECAmtUser")) / Val(DTTransaction.Rows(I)("PaymentAmount")) * 100, "#0.00")
                End If

label:
                ' "Yes" becomes 1; any other text, including an empty value, becomes 0.
                If dt.Rows(0)("SurchargeCheck").ToString = "Yes" Then
                    dt.Rows(0)("SurchargeCheck") = 1
                Else
                    dt.Rows(0)("SurchargeCheck") = 0
                End If
                ' Remove throws when a column is absent, so the input table must carry all three
                ' deductee columns.
                dt.Columns.Remove("DeducteeName")
                dt.Columns.Remove("DeducteePAN")
                dt.Columns.Remove("DeducteeCode")
                ' AcceptChanges marks the imported row Unchanged before it is handed to
                ' SaveObject.
                dt.AcceptChanges()
                ClsDLDataManager.SaveObject(dt, currentuser, 0, oTrans, "")
                dt.Dispose()
            Next

            Return True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns True only when executeTransaction reports success. Any exception during row
    ''' processing, such as a missing challan serial or a non-numeric quarter, is logged and returns
    ''' False before any SQL is run. Amounts folded into TDSAmtUser are written back into the
    ''' caller's own rows.
    ''' </summary>
    Public Shared Function saveTransDataToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim bRet As Boolean = False
        Dim i As Integer

        Dim sTDSRate As Double
        Dim sSurchargeRate As Double
        Dim sECRate As Double
        Dim sSHECRate As Double

        Dim dTDSAmount As Double
        Dim dSurchargeAmount As Double
        Dim dECAmount As Double
        Dim dSHECAmount As Double

        Dim deducteeid As String

        Dim transactionId As String

        Dim sSurchargecheck As String
        Dim Surchargecheckint As Integer

        Dim sOrgID As String
        Dim section As String
        Dim sFormCode As String
        Dim iRecords As Integer = DTDeductee.Tables(0).Rows.Count
        ' VB sizes each array by upper bound, so both get iRecords + 1 slots. cntr fills them from
        ' 0, and slots it never reaches stay Nothing.
        Dim SQLs(iRecords) As String
        Dim SQLs1(iRecords) As String
        Dim cntr As Integer = 0
        sOrgID = currentOrg
        Dim Reliefreturn As Integer
        Dim TotalValueofPurchase As Double
        Dim SurchargeAmountshiftFlag As Boolean = False
        Dim ECAmountshiftFlag As Boolean = False
        Try
            pbr.Minimum = 0
            ' ProgressBar.Maximum rejects values below 0, so an empty first table throws here and
            ' the method returns False.
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1
            Dim strquarter As String = ""
            Select Case quarter
                Case "1"
                    strquarter = "(1,2,3)"
                Case "2"
                    strquarter = "(4,5,6)"
                Case "3"
                    strquarter = "(7,8,9)"
                Case "4"
                    strquarter = "(10,11,12)"
            End Select


            Dim CHQtr As String = quarter
            ' Gives the challan id and serial number of each challan for this organisation,
            ' financial year, form code and quarter. Val turns an empty quarter into 0 in the
            ' filter.
            Dim Sqlstr As String = "Select HET.challanid,cs.Serialnumber from headentrytaxdeposit HET inner join ChallanSerial CS on HET.challanid = CS.ChallnID where  HET.Orgid = '" & Replace(currentOrg, "'", "''") & "' and HET.FinYear = " & Val(sFinyear) & " and HET.FormCode = '" & Replace(formcode1, "'", "''") & "' and HET.CH_Qtr = " & Val(CHQtr) & ""
            Dim DTChallan As New DataTable
            DTChallan = ClsDLDataManager.getTable(Sqlstr, True, False)
            ' Relief return numbers continue from the current maximum and rise by one per inserted
            ' row: with a maximum of 40 and three rows, they get 41, 42 and 43.
            Reliefreturn = CInt(Val(ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactions")))
            clsloggerDAL.Clslogger.LogInfo("starting point  " & Now)
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                ' A deleted row's fields cannot be read, so such rows are skipped without building
                ' SQL and without advancing cntr.
                If DTDeductee.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                Else
                    sFormCode = DTDeductee.Tables(0).Rows(i)("FormCode").ToString()

                    ' Only 27EQ rows carry a purchase value; all other forms save 0.
                    If sFormCode <> "27EQ" Then
                        TotalValueofPurchase = 0
                    Else
                        TotalValueofPurchase = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i)("TotalValueofPurchase")))
                    End If
                    Dim oSection As New GenricClass.Section

                    section = DTDeductee.Tables(0).Rows(i)("sectionCode").ToString()
                    Select Case section
                        ' For 92A and 92B in 2009 and 2010, surcharge is added to the row's
                        ' TDSAmtUser and saved as zero. TDS 100 with surcharge 10 becomes 110 with
                        ' surcharge 0. The notice appears only for 2009, and the flag limits it to
                        ' once per call. Other years keep surcharge separate.
                        Case "92A", "92B"
                            Select Case sFinyear
                                Case "2009", "2010"
                                    If Not SurchargeAmountshiftFlag Then
                                        If sFinyear = "2009" Then
                                            ModCommon.ShowMessage("The Surcharge Amount will be shifted to TDS Amount", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                            SurchargeAmountshiftFlag = True
                                        End If

                                    End If
                                    DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                                    dSurchargeAmount = 0
                                Case "2007", "2008"
                                    dSurchargeAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                                Case Else
                                    dSurchargeAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                            End Select

                            dECAmount = CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser"))
                            dSHECAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))


                        Case "195"
                            ' Section 195 keeps all four amounts separate in every year; this
                            ' assignment only rewrites TDSAmtUser as a Double.
                            DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser"))
                            dSurchargeAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                            dECAmount = CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser"))
                            dSHECAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))


                        Case Else
                            ' For other sections in 2009 to 2012, the EC notice shows once per
                            ' call and only for 2009. Forms other than 27Q and 27EQ fold all three
                            ' amounts into TDS: 100 + 10 + 2 + 1 gives 113, and surcharge, EC and
                            ' SHEC become 0. 27Q and 27EQ keep them separate.
                            Select Case sFinyear
                                Case "2009", "2010", "2011", "2012"
                                    If Not ECAmountshiftFlag Then
                                        If sFinyear = "2009" Then
                                            ModCommon.ShowMessage("The total Amount of EC + SHEC + Surcharge will be shifted to TDS", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                            ECAmountshiftFlag = True
                                        End If

                                    End If
                                    If sFormCode <> "27Q" And sFormCode <> "27EQ" Then
                                        DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))
                                        dSurchargeAmount = 0
                                        dECAmount = 0
                                        dSHECAmount = 0
                                    ElseIf sFormCode = "27Q" Or sFormCode = "27EQ" Then
                                        DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser"))
                                        dSurchargeAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                                        dECAmount = CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser"))
                                        dSHECAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))
                                    End If

                                Case "2007", "2008"
                                    dSurchargeAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                                    dECAmount = CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser"))
                                    dSHECAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))
                                Case Else
                                    dSurchargeAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                                    dECAmount = CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser"))
                                    dSHECAmount = CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))
                            End Select
                    End Select

                    deducteeid = DTDeductee.Tables(0).Rows(i)("DeducteeID").ToString()
                    transactionId = System.Guid.NewGuid().ToString()
                    ' Surchargecheckint is 1 only when surcharge is still positive after folding,
                    ' so folded rows get 0. sSurchargecheck is cleared right after, so Option1 is
                    ' written as an empty string.
                    If dSurchargeAmount > 0 Then
                        sSurchargecheck = "1"
                        Surchargecheckint = 1
                    Else
                        Surchargecheckint = 0
                        sSurchargecheck = "1"
                    End If
                    sSurchargecheck = ""

                    ' A zero payment sets all four rates to 0, which avoids dividing by zero
                    ' below.
                    If Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) = 0 Then
                        sTDSRate = 0
                        sSurchargeRate = 0
                        sECRate = 0
                        sSHECRate = 0

                    Else
                        Select Case section
                            ' These sections are saved with zero rates even when a payment exists.
                            Case "92A", "92B", "92C", "94P"

                                sTDSRate = 0
                                sSurchargeRate = 0
                                sECRate = 0
                                sSHECRate = 0

                            Case Else
                                ' The TDS rate uses TDSAmtUser after any folding: a payment of
                                ' 20000 with folded TDS 226 gives 1.13. Format rounds to two
                                ' decimals before CDbl turns the text back into a number.
                                sTDSRate = CDbl(Format(Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) * 100, "#0.00"))
                                sSurchargeRate = CDbl(Format(Val(dSurchargeAmount) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) * 100, "#0.00"))
                                sECRate = CDbl(Format(Val(dECAmount) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) * 100, "#0.00"))
                                sSHECRate = CDbl(Format(Val(dSHECAmount) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) * 100, "#0.00"))
                        End Select

                    End If

                    ' Column 0 of the row holds the challan serial. Select returns the matching
                    ' challans, and (0) throws when there is none, which aborts the whole save.
                    Dim CH_ChallanId As String = DTChallan.Select("Serialnumber='" & Val(DTDeductee.Tables(0).Rows(i)(0)) & "'")(0).ItemArray(0).ToString
                    Reliefreturn = Reliefreturn + 1
                    ' The 27Q statement also writes PaymentAmount into AmtTaxDeductedPresRate;
                    ' otherwise both statements are the same. FormCode takes formcode1, not the
                    ' row's own form code. TotalTaxDeductedorCollected and TotalTaxdeposited get
                    ' the same value, and the eight LessPres columns get 0. CInt(quarter) throws
                    ' for the empty default, so callers must pass a numeric quarter.
                    If sFormCode = "27Q" Then
                        SQLs(cntr) = "Insert into DeducteeTransactions (OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount,DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser,TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser,FormCode,AmtTaxDeductedPresRate,TotalTaxDeductedorCollected,TotalTaxdeposited,ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,TDSAmtuserLessPres,SurAmtuserLessPres,EcessAmtUserLessPres,SHECAmtUserLessPres,TDSRateUserLessPres,SurRateUserLessPres,EcessRateUserLessPres,SHECRateUserLessPres,DDQtr) values "
                        ' Text values have single quotes doubled. Dates go in as quoted
                        ' dd-MMM-yyyy literals, and numbers go in as Val results.
                        SQLs(cntr) += " ('" & Replace(sOrgID, "'", "''") & "','" & CH_ChallanId & "','" & transactionId & "','" & Replace(deducteeid, "'", "''") & "','" & Replace(section, "'", "''") & "'," & Val(sFinyear) & "," & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted")), "dd-MMM-yyyy") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateAmountPaid")), "dd-MMM-yyyy") & "'," & Surchargecheckint & "," & sTDSRate & "," & sSurchargeRate & "," & sECRate & "," & sSHECRate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & dSurchargeAmount & "," & dECAmount & "," & dSHECAmount & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & Replace(formcode1, "'", "''") & "'," & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")), "'", "''") & "' ," & TotalValueofPurchase & " ,'" & sSurchargecheck & "','" & Replace(currentuser, "'", "''") & "', '" & Replace(currentuser, "'", "''") & "', " & Reliefreturn & ",0,0,0,0,0,0,0,0," & CInt(quarter) & ")"
                    Else
                        SQLs(cntr) = "Insert into DeducteeTransactions (OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount,DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser,TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser,FormCode,TotalTaxDeductedorCollected,TotalTaxdeposited,ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,TDSAmtuserLessPres,SurAmtuserLessPres,EcessAmtUserLessPres,SHECAmtUserLessPres,TDSRateUserLessPres,SurRateUserLessPres,EcessRateUserLessPres,SHECRateUserLessPres,DDQtr) values "
                        SQLs(cntr) += " ('" & Replace(sOrgID, "'", "''") & "','" & CH_ChallanId & "','" & transactionId & "','" & Replace(deducteeid, "'", "''") & "','" & Replace(section, "'", "''") & "'," & Val(sFinyear) & "," & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted")), "dd-MMM-yyyy") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateAmountPaid")), "dd-MMM-yyyy") & "'," & Surchargecheckint & "," & sTDSRate & "," & sSurchargeRate & "," & sECRate & "," & sSHECRate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & dSurchargeAmount & "," & dECAmount & "," & dSHECAmount & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & Replace(formcode1, "'", "''") & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")), "'", "''") & "' ," & TotalValueofPurchase & " ,'" & sSurchargecheck & "','" & Replace(currentuser, "'", "''") & "', '" & Replace(currentuser, "'", "''") & "', " & Reliefreturn & ",0,0,0,0,0,0,0,0," & CInt(quarter) & ")"
                    End If
                    ' Links the challan and the row's serial to the same GUID used as this
                    ' transaction's Transactionid.
                    SQLs1(cntr) = "Insert into ChallanTranSerial (ChallanID,ChallanSerial,TransactionID) values"
                    SQLs1(cntr) += "('" & CH_ChallanId & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i)(0))) & ",'" & transactionId & "')"
                    ' cntr advances only for rows that produced SQL, so SQLs and SQLs1 stay
                    ' index-aligned.
                    cntr = cntr + 1
                End If
                ' Progress also moves on deleted rows, so it reaches Maximum at the last index.
                pbr.Value = i
            Next
            clsloggerDAL.Clslogger.LogInfo("End point  " & Now)

            ' Concat puts every DeducteeTransactions insert ahead of every ChallanTranSerial
            ' insert in the batch.
            clsloggerDAL.Clslogger.LogInfo("Saving Strart point  " & Now)
            ' The challan links go in the same executeTransaction call as the transaction inserts,
            ' so either both are saved or neither is.
            If ClsDLDataManager.executeTransaction(SQLs.Concat(SQLs1).ToArray()) Then
                    clsloggerDAL.Clslogger.LogInfo("Saving End point  " & Now)
                    bRet = True
            End If


        Catch objException As Exception
            clsloggerDAL.getErrorMsg(objException)
            bRet = False
        End Try
        ' bRet stays False when executeTransaction reports failure, even though no exception was
        ' raised.
        Return bRet

    End Function


End Class
