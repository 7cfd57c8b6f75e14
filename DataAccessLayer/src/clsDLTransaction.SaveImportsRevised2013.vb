' Saves a batch of imported revised deductee transaction rows for one organisation, financial
' year, form code and quarter, then renumbers the per-challan sequence of rows flagged 'A'. Each
' live row of the first table in the data set is normalised in place and its amounts and rates are
' worked out by section code and year. It then becomes one insert for DeducteeTransactionsRevised
' and one insert for ChallanTranSerialRevised, which share a fresh GUID. Deductee master copies
' for the quarter are written at once during the loop, while the two insert batches go to the
' database together in one executeTransaction call after it. Only when that call succeeds are the
' 'A' rows given sequence numbers that continue from the highest number among the challan's other
' rows.
Imports Newtonsoft.Json
Imports System.Windows.Forms

Partial Public Class ClsDLTransaction
    ''' <summary>
    ''' Returns True only when the batched inserts and any sequence updates both succeed; an
    ''' exception in the outer block is logged and yields False. The quarter argument must hold a
    ''' whole number, because CInt(quarter) goes into every insert and master-copy query. The
    ''' formcode1 argument, not each row's own FormCode, is what gets stored in the FormCode column.
    ''' DTDeductee.Tables(0) must carry the deductee columns read below, with the challan serial
    ''' number in its first column.
    ''' </summary>
    Public Shared Function saveImportsTransDataRevisedToDB2013(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional quarter As String = "") As Boolean
        Dim bool As Boolean = False
        Dim sFormCode As String
        Dim sSectionCode As String
        Dim sDeducteeID As String
        Dim dSurchargeAmt As Double
        Dim dECAmt As Double
        Dim dSHECAmt As Double
        Dim nSurchargeCheck As Integer
        Dim sOption1 As String
        Dim dTorgrate27EQ As Double
        Dim dTDSRate As Double
        Dim dSurchargeRate As Double
        Dim dECRate As Double
        Dim dSHECRate As Double
        Dim strOrgid As String
        Dim trannum As Integer = 0
        Dim sTransactionID As String
        Dim updatequery As String
        Dim strSql As String
        Dim i As Integer
        Dim IsTDSliable27EQ As Boolean = False

        ' In Visual Basic the array bound is the upper index, so each array has one slot more than
        ' the table has rows; slots are filled in order through trannum, and any left over after
        ' deleted rows are skipped stay Nothing.
        Dim insertarray(DTDeductee.Tables(0).Rows.Count) As String
        Dim challanquery(DTDeductee.Tables(0).Rows.Count) As String

        strOrgid = currentOrg

        Dim flgCheckSurcharge As Boolean = False

        Try
            pbr.Minimum = 0
            ' The bar follows the loop index i, which runs over every row including deleted ones,
            ' so the last row sets it to Maximum.
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1


            Dim quarterSearch = ""
            If quarter = "1" Then
                quarterSearch = "(1,2,3)"
            ElseIf quarter = "2" Then
                quarterSearch = "(4,5,6)"
            ElseIf quarter = "3" Then
                quarterSearch = "(7,8,9)"
            ElseIf quarter = "4" Then
                quarterSearch = "(10,11,12)"
            End If
            ' Challan ids with their serial numbers for this organisation, year, form and quarter;
            ' each row later finds its challan by matching its first column against Serialnumber
            ' here. The quarter is placed in the SQL unquoted, so it has to be numeric.
            Dim dtChallanSerial As DataTable = ClsDLDataManager.getTable("Select HET.challanid,cs.Serialnumber from headentrytaxdepositRevised HET inner join ChallanSerialRevised CS on HET.challanid = CS.ChallnID where  HET.Orgid = '" & strOrgid & "' and HET.FinYear = " & sFinyear & " and HET.FormCode = '" & formcode1 & "' and HET.ch_qtr = " & quarter & "", True, False)
            Dim block As Integer
            ' Reliefreturn continues from the highest value in the whole table, not only this
            ' organisation's rows; e.g. a stored maximum of 40 and three live rows give 41, 42 and
            ' 43, one per insert through block.
            block = CInt(Val(ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactionsRevised")))

            clsloggerDAL.Clslogger.LogInfo("starting point  " & Date.Now)
            Try
                ' The flag columns are added when the import did not bring them, so the defaults
                ' and the CInt reads in the loop find a column; the empty Catch means a missing
                ' DeducteeTransactionsRevised table is passed over here.
                If Not DTDeductee.Tables("DeducteeTransactionsRevised").Columns.Contains("SurCheck4") Then
                    DTDeductee.Tables("DeducteeTransactionsRevised").Columns.Add(New DataColumn("SurCheck4", GetType(Boolean)))
                End If


            Catch ex As Exception

            End Try
            Try
                If Not DTDeductee.Tables("DeducteeTransactionsRevised").Columns.Contains("SurCheck5") Then
                    DTDeductee.Tables("DeducteeTransactionsRevised").Columns.Add(New DataColumn("SurCheck5", GetType(Boolean)))
                End If


            Catch ex As Exception

            End Try

            Try
                ' The loop reads these three columns through Tables(0), so the named table is
                ' expected to be that first table.
                If Not DTDeductee.Tables("DeducteeTransactionsRevised").Columns.Contains("IsNotFiledThreePreceeding") Then
                    DTDeductee.Tables("DeducteeTransactionsRevised").Columns.Add(New DataColumn("IsNotFiledThreePreceeding", GetType(String)))
                End If

            Catch ex As Exception

            End Try
            ' Rows are visited by index, so the row order of the table decides the order of
            ' Reliefreturn numbers and of the statements in each batch.
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1

                ' Deleted rows are skipped because reading their values throws; they still move
                ' the progress bar but take no slot in the insert arrays.
                If DTDeductee.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then
                    ' Blank flags get defaults before the inserts are built: "No" for the
                    ' preceding-years flag and "False" for the two surcharge checks, which a
                    ' Boolean column stores as False and CInt later writes as 0.
                    If Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding")) = "" Then
                        DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding") = "No"
                    End If

                    If Convert.ToString(DTDeductee.Tables(0).Rows(i)("SurCheck4")) = "" Then
                        DTDeductee.Tables(0).Rows(i)("SurCheck4") = "False"
                    End If

                    If Convert.ToString(DTDeductee.Tables(0).Rows(i)("SurCheck5")) = "" Then
                        DTDeductee.Tables(0).Rows(i)("SurCheck5") = "False"
                    End If

                    ' A row with no DDNameT takes the value of its "Deductee Name" column, so the
                    ' inserted name falls back to that column.
                    If Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDNameT")) = "" Then
                        DTDeductee.Tables(0).Rows(i)("DDNameT") = DTDeductee.Tables(0).Rows(i)("Deductee Name")
                    End If
                    sFormCode = DTDeductee.Tables(0).Rows(i)("FormCode").ToString
                    sSectionCode = DTDeductee.Tables(0).Rows(i)("sectionCode").ToString
                    ' Only 27EQ rows carry a purchase value; it is stored in the
                    ' TotalValueofPurchase column of the insert, and every other form stores 0
                    ' there.
                    If sFormCode = "27EQ" Then
                        dTorgrate27EQ = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i)("TotalValueofPurchase")))
                    Else
                        dTorgrate27EQ = 0
                    End If

                    Dim objService As New GenricClass.Section


                    ' dSurchargeAmt, dECAmt and dSHECAmt are declared outside the loop, so any
                    ' branch below that does not assign them, or whose conversion fails into an
                    ' empty Catch, leaves the previous row's values in place for this row.
                    Select Case sSectionCode
                        Case "92A", "92B", "92C"
                            Try
                                ' An empty user amount counts as 0; IIf evaluates both arms, but
                                ' only the chosen one reaches CDbl.
                                dSurchargeAmt = CDbl(IIf(String.IsNullOrEmpty(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser").ToString()), 0, DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")))
                                dECAmt = CDbl(IIf(String.IsNullOrEmpty(DTDeductee.Tables(0).Rows(i)("ECAmtUser").ToString()), 0, DTDeductee.Tables(0).Rows(i)("ECAmtUser")))
                                dSHECAmt = CDbl(IIf(String.IsNullOrEmpty(DTDeductee.Tables(0).Rows(i)("SHECAmtUser").ToString()), 0, DTDeductee.Tables(0).Rows(i)("SHECAmtUser")))

                            Catch ex As Exception

                            End Try

                        Case "195"
                            ' TDSAmtUser is rewritten as a Double; an empty or non-numeric value
                            ' throws here, outside the inner Try, and ends the whole save through
                            ' the outer Catch.
                            DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser"))
                            Try
                                dSurchargeAmt = CDbl(IIf(String.IsNullOrEmpty(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser").ToString()), 0, DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")))
                                dECAmt = CDbl(IIf(String.IsNullOrEmpty(DTDeductee.Tables(0).Rows(i)("ECAmtUser").ToString()), 0, DTDeductee.Tables(0).Rows(i)("ECAmtUser")))
                                dSHECAmt = CDbl(IIf(String.IsNullOrEmpty(DTDeductee.Tables(0).Rows(i)("SHECAmtUser").ToString()), 0, DTDeductee.Tables(0).Rows(i)("SHECAmtUser")))

                            Catch ex As Exception

                            End Try
                        Case Else
                            ' Cases are tested top down, so a year of 2019 or later runs only the
                            ' first case and never reaches the folding of surcharge into TDS
                            ' below.
                            Select Case CInt(sFinyear)
                                Case Is >= 2019
                                    ' For 27Q and 26Q rows under sections 94N, 4NC and 9FT, the
                                    ' two threshold amount columns are passed through getValueInt
                                    ' and stored back as Doubles.
                                    If (sFormCode = "27Q" Or sFormCode = "26Q") And (sSectionCode = "94N" Or sSectionCode = "4NC" Or sSectionCode = "9FT") Then
                                        DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore") = CDbl(getValueInt(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore")))
                                        DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh") = CDbl(getValueInt(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh")))
                                    End If
                                Case Is >= 2009
                                    ' flgCheckSurcharge keeps the notice to one showing per call,
                                    ' and only a year of exactly "2009" raises it.
                                    If flgCheckSurcharge <> True Then
                                        If sFinyear = "2009" Then
                                            ShowMessage("The total Amount of EC + SHEC + Surcharge will be shifted to TDS", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                            flgCheckSurcharge = True
                                        End If

                                    End If
                                    ' Outside 27Q and 27EQ, surcharge, EC and SHEC are added into
                                    ' TDSAmtUser and then zeroed; e.g. TDS 1000, surcharge 100, EC
                                    ' 22 and SHEC 11 store TDSAmtUser 1133 with 0 for the other
                                    ' three. CDbl throws on an empty cell, which ends the save
                                    ' through the outer Catch.
                                    If sFormCode <> "27Q" And sFormCode <> "27EQ" Then
                                        DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))
                                        dSurchargeAmt = 0
                                        dECAmt = 0
                                        dSHECAmt = 0
                                    ElseIf sFormCode = "27Q" Or sFormCode = "27EQ" Then
                                        ' 27Q and 27EQ keep the three amounts separate and pass
                                        ' them to the insert as read.
                                        DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser"))
                                        dSurchargeAmt = CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                                        dECAmt = CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser"))
                                        dSHECAmt = CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))
                                    End If
                                ' For 2008 and earlier the three amounts are taken from the row
                                ' unchanged.
                                Case Is <= 2008
                                    dSurchargeAmt = CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                                    dECAmt = CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser"))
                                    dSHECAmt = CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))
                            End Select
                    End Select

                    sDeducteeID = DTDeductee.Tables(0).Rows(i)("DeducteeID").ToString
                    ' A new GUID per row becomes the Transactionid of the deductee insert and the
                    ' TransactionID of the challan link insert, tying the two rows together.
                    sTransactionID = Guid.NewGuid.ToString


                    ' nSurchargeCheck is the part of this test that reaches the insert, as 1 when
                    ' any surcharge is present and 0 otherwise; sOption1 is settled by the year
                    ' and section test that follows.
                    If dSurchargeAmt > 0 Then
                        sOption1 = "1"
                        nSurchargeCheck = 1
                    Else
                        nSurchargeCheck = 0
                        sOption1 = "1"
                    End If
                    ' Option1 comes from the row's option1 column only for sections 94I and 94J
                    ' from 2013 on; every other row stores an empty string.
                    If CInt(sFinyear) >= 2013 Then
                        If sSectionCode = "94I" Or sSectionCode = "94J" Then
                            sOption1 = DTDeductee.Tables(0).Rows(i)("option1").ToString
                        Else
                            sOption1 = ""
                        End If
                    Else
                        sOption1 = ""
                    End If

                    ' A zero or non-numeric payment amount gives zero rates, which also keeps the
                    ' divisions below from dividing by zero.
                    If Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) = 0 Then
                        dTDSRate = 0
                        dSurchargeRate = 0
                        dECRate = 0
                        dSHECRate = 0
                    Else
                        ' Each rate is the amount as a percentage of the payment, rounded by
                        ' Format to two decimals and turned back into a Double; e.g. TDS 1133 on a
                        ' payment of 11330 gives 10.00, and surcharge 100 on the same payment
                        ' gives 0.88. Sections 92A, 92B, 92C and 94P store zero rates.
                        If sSectionCode <> "92A" And sSectionCode <> "92B" And sSectionCode <> "92C" And sSectionCode <> "94P" Then
                            dTDSRate = Format((Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) / (Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100), "#0.00")
                            dSurchargeRate = Format((Val(dSurchargeAmt) / (Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100), "#0.00")
                            dECRate = Format((Val(dECAmt) / (Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100), "#0.00")
                            dSHECRate = Format((Val(dSHECAmt) / (Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100), "#0.00")
                        Else
                            dTDSRate = 0
                            dSurchargeRate = 0
                            dECRate = 0
                            dSHECRate = 0
                        End If
                    End If

                    ' Val turns the row's first column into a number, so "3" and "3.0" both filter
                    ' on Serialnumber='3', and the first match's challanid is used. A serial with
                    ' no match throws here and ends the save with False, though master copies
                    ' already written for earlier rows stay.
                    Dim challanid1 As String = dtChallanSerial.Select("Serialnumber='" & Val(DTDeductee.Tables(0).Rows(i)(0)) & "'")(0).ItemArray(0).ToString
                    ' block rises once per live row, so each insert gets the next Reliefreturn
                    ' number.
                    block = block + 1
                    ' 27Q inserts add TDSDTAARate, Natureofremittance, UNIACKNO and CountryMade,
                    ' which the other forms leave out. In every variant
                    ' TotalTaxDeductedorCollected fills both its own column and TotalTaxdeposited,
                    ' dTDSRate also fills TorgRate, the row's ChallanSerial fills
                    ' DD_FVU_CH_Sequenceno and the quarter fills DDQtr.
                    If (sFormCode = "27Q") Then
                        insertarray(trannum) = "Insert into DeducteeTransactionsRevised " _
                            & "(OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount," _
                            & "DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser," _
                            & "TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser" _
                            & ",FormCode,TotalTaxDeductedorCollected,TotalTaxdeposited," _
                            & "ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,CertificateNo,TDSDTAARate,Natureofremittance,UNIACKNO,CountryMade,DDQtr,RecordFlag,DDTypeT,DDNameT,PanNoRv,TorgRate,DD_FVU_CH_Sequenceno,AmtPaidExeedOneCrore,AmtPaidExeedTwentyLakh,IsNotFiledThreePreceeding, SurCheck4, SurCheck5) " _
                            & "values "
                        ' Only AmtPaidExeedOneCrore is tested, so AmtPaidExeedTwentyLakh,
                        ' IsNotFiledThreePreceeding and the two SurCheck columns are expected
                        ' whenever it exists; without it the five trailing values are written as
                        ' literal zeros.
                        If DTDeductee.Tables(0).Columns.Contains("AmtPaidExeedOneCrore") Then
                            If Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore")) = "" Then

                                ' The two threshold amounts go into the SQL unquoted, so an empty
                                ' value would leave a gap in the value list; "0" keeps the
                                ' statement complete.
                                DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore") = "0"
                            End If
                            If Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh")) = "" Then

                                DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh") = "0"
                            End If
                            ' Text fields have single quotes doubled so a name with an apostrophe
                            ' stays inside its literal. CInt of a Boolean gives -1 for True, so a
                            ' set SurCheck4 or SurCheck5 is written as -1 and a clear one as 0.
                            insertarray(trannum) &= " ('" & strOrgid & "','" & challanid1 & "','" + sTransactionID + "','" + sDeducteeID + "','" + sSectionCode + "'," + sFinyear + "," _
                                & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted").ToString) & "','" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateAmountPaid").ToString) & "'," & nSurchargeCheck & "," & dTDSRate & "," & dSurchargeRate & "," & dECRate & "," & dSHECRate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & dSurchargeAmt & "," & dECAmt & "," & dSHECAmt & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & formcode1 & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")), "'", "''") & "' ," & dTorgrate27EQ & " ,'" & sOption1 & "','" & currentuser & "', '" & currentuser & "', " & block & ",'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("TDSDTAARate")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Natureofremittance")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("UNIACKNO")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CountryMade")), "'", "''") & "'," & CInt(quarter) & ", '" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("RecordFlag")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDTypeT")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDNameT")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PanNoRv")), "'", "''") & "'," & dTDSRate & " , " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("ChallanSerial")) & " , " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore")) & " , " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh")) & " , '" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding")), "'", "''") & "' , " & CInt(DTDeductee.Tables(0).Rows(i)("SurCheck4")) & " , " & CInt(DTDeductee.Tables(0).Rows(i)("SurCheck5")) & " )"
                        Else
                            ' Same values as the branch above up to ChallanSerial, followed by
                            ' five literal zeros.
                            insertarray(trannum) &= " ('" & strOrgid & "','" & challanid1 & "','" + sTransactionID + "','" + sDeducteeID + "','" + sSectionCode + "'," + sFinyear + "," _
                     & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted").ToString) & "','" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateAmountPaid").ToString) & "'," & nSurchargeCheck & "," & dTDSRate & "," & dSurchargeRate & "," & dECRate & "," & dSHECRate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & dSurchargeAmt & "," & dECAmt & "," & dSHECAmt & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & formcode1 & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")), "'", "''") & "' ," & dTorgrate27EQ & " ,'" & sOption1 & "','" & currentuser & "', '" & currentuser & "', " & block & ",'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("TDSDTAARate")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Natureofremittance")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("UNIACKNO")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CountryMade")), "'", "''") & "'," & CInt(quarter) & ", '" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("RecordFlag")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDTypeT")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDNameT")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PanNoRv")), "'", "''") & "'," & dTDSRate & " , " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("ChallanSerial")) & " , 0 , 0 , 0 , 0 , 0 )"
                        End If

                    Else
                        Try
                            ' Only the text "Yes" sets IsTDSliable27EQ; a missing column throws
                            ' into the empty Catch and keeps the previous row's value, which
                            ' starts as False. CInt later writes True as -1.
                            IsTDSliable27EQ = Convert.ToBoolean(IIf(DTDeductee.Tables(0).Rows(i)("IsTDSliable27EQ").ToString() = "Yes", True, False))
                        Catch ex As Exception

                        End Try
                        ' From 2026 the insert also carries IsTotalAmountDeposited, taken as text
                        ' from the row with quotes doubled; earlier years use the same column list
                        ' without it.
                        If CInt(sFinyear) >= 2026 Then
                            insertarray(trannum) = "Insert into DeducteeTransactionsRevised " _
                            & "(OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount," _
                            & "DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser," _
                            & "TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser" _
                            & ",FormCode,TotalTaxDeductedorCollected,TotalTaxdeposited," _
                            & "ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,CertificateNo,DDQtr,RecordFlag,DDTypeT,DDNameT,PanNoRv,TorgRate,DD_FVU_CH_Sequenceno,AmtPaidExeedOneCrore,AmtPaidExeedTwentyLakh,IsNotFiledThreePreceeding, SurCheck4, SurCheck5, IsTDSliable27EQ, IsTotalAmountDeposited) " _
                        & "values "
                            If DTDeductee.Tables(0).Columns.Contains("AmtPaidExeedOneCrore") Then
                                If Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore")) = "" Then
                                    DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore") = "0"
                                End If
                                If Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh")) = "" Then
                                    DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh") = "0"
                                End If
                                ' Unlike the 27Q path, DDNameT here goes through
                                ' ReplaceSpecialCharacter rather than quote doubling, and no
                                ' remittance or country fields are written.
                                insertarray(trannum) &= " ('" & strOrgid & "','" & challanid1 & "','" + sTransactionID + "','" + sDeducteeID + "','" + sSectionCode + "'," + sFinyear + "," _
                                    & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted").ToString) & "','" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateAmountPaid").ToString) & "'," & nSurchargeCheck & "," & dTDSRate & "," & dSurchargeRate & "," & dECRate & "," & dSHECRate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & dSurchargeAmt & "," & dECAmt & "," & dSHECAmt & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & formcode1 & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")), "'", "''") & "' ," & dTorgrate27EQ & " ,'" & sOption1 & "','" & currentuser & "', '" & currentuser & "', " & block & ",'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")), "'", "''") & "' ," & CInt(quarter) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("RecordFlag")), "'", "''") & "' ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDTypeT")), "'", "''") & "','" & ReplaceSpecialCharacter(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDNameT"))) & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PanNoRv")), "'", "''") & "'," & dTDSRate & ", " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("ChallanSerial")) & ", " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore")) & ", " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh")) & " , '" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding")), "'", "''") & "' , " & CInt(DTDeductee.Tables(0).Rows(i)("SurCheck4")) & " , " & CInt(DTDeductee.Tables(0).Rows(i)("SurCheck5")) & " , " & CInt(IsTDSliable27EQ) & ", '" & Replace(CStr(DTDeductee.Tables(0).Rows(i)("IsTotalAmountDeposited")), "'", "''") & "' )"
                            Else
                                insertarray(trannum) &= " ('" & strOrgid & "','" & challanid1 & "','" + sTransactionID + "','" + sDeducteeID + "','" + sSectionCode + "'," + sFinyear + "," _
                & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted").ToString) & "','" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateAmountPaid").ToString) & "'," & nSurchargeCheck & "," & dTDSRate & "," & dSurchargeRate & "," & dECRate & "," & dSHECRate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & dSurchargeAmt & "," & dECAmt & "," & dSHECAmt & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & formcode1 & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")), "'", "''") & "' ," & dTorgrate27EQ & " ,'" & sOption1 & "','" & currentuser & "', '" & currentuser & "', " & block & ",'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")), "'", "''") & "' ," & CInt(quarter) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("RecordFlag")), "'", "''") & "' ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDTypeT")), "'", "''") & "','" & ReplaceSpecialCharacter(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDNameT"))) & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PanNoRv")), "'", "''") & "'," & dTDSRate & ", " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("ChallanSerial")) & " , 0 , 0 , 0 , 0 , 0 , " & CInt(IsTDSliable27EQ) & ", '" & Replace(CStr(DTDeductee.Tables(0).Rows(i)("IsTotalAmountDeposited")), "'", "''") & "' )"
                            End If

                        Else
                            insertarray(trannum) = "Insert into DeducteeTransactionsRevised " _
                            & "(OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount," _
                            & "DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser," _
                            & "TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser" _
                            & ",FormCode,TotalTaxDeductedorCollected,TotalTaxdeposited," _
                            & "ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,CertificateNo,DDQtr,RecordFlag,DDTypeT,DDNameT,PanNoRv,TorgRate,DD_FVU_CH_Sequenceno,AmtPaidExeedOneCrore,AmtPaidExeedTwentyLakh,IsNotFiledThreePreceeding, SurCheck4, SurCheck5, IsTDSliable27EQ) " _
                        & "values "
                            If DTDeductee.Tables(0).Columns.Contains("AmtPaidExeedOneCrore") Then
                                If Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore")) = "" Then
                                    DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore") = "0"
                                End If
                                If Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh")) = "" Then
                                    DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh") = "0"
                                End If
                                insertarray(trannum) &= " ('" & strOrgid & "','" & challanid1 & "','" + sTransactionID + "','" + sDeducteeID + "','" + sSectionCode + "'," + sFinyear + "," _
                                    & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted").ToString) & "','" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateAmountPaid").ToString) & "'," & nSurchargeCheck & "," & dTDSRate & "," & dSurchargeRate & "," & dECRate & "," & dSHECRate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & dSurchargeAmt & "," & dECAmt & "," & dSHECAmt & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & formcode1 & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")), "'", "''") & "' ," & dTorgrate27EQ & " ,'" & sOption1 & "','" & currentuser & "', '" & currentuser & "', " & block & ",'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")), "'", "''") & "' ," & CInt(quarter) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("RecordFlag")), "'", "''") & "' ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDTypeT")), "'", "''") & "','" & ReplaceSpecialCharacter(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDNameT"))) & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PanNoRv")), "'", "''") & "'," & dTDSRate & ", " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("ChallanSerial")) & ", " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore")) & ", " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh")) & " , '" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding")), "'", "''") & "' , " & CInt(DTDeductee.Tables(0).Rows(i)("SurCheck4")) & " , " & CInt(DTDeductee.Tables(0).Rows(i)("SurCheck5")) & " , " & CInt(IsTDSliable27EQ) & " )"
                            Else
                                insertarray(trannum) &= " ('" & strOrgid & "','" & challanid1 & "','" + sTransactionID + "','" + sDeducteeID + "','" + sSectionCode + "'," + sFinyear + "," _
                & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted").ToString) & "','" & ConvertDateForSQL(DTDeductee.Tables(0).Rows(i)("DateAmountPaid").ToString) & "'," & nSurchargeCheck & "," & dTDSRate & "," & dSurchargeRate & "," & dECRate & "," & dSHECRate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & dSurchargeAmt & "," & dECAmt & "," & dSHECAmt & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & formcode1 & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")), "'", "''") & "' ," & dTorgrate27EQ & " ,'" & sOption1 & "','" & currentuser & "', '" & currentuser & "', " & block & ",'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")), "'", "''") & "' ," & CInt(quarter) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("RecordFlag")), "'", "''") & "' ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDTypeT")), "'", "''") & "','" & ReplaceSpecialCharacter(Convert.ToString(DTDeductee.Tables(0).Rows(i)("DDNameT"))) & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("PanNoRv")), "'", "''") & "'," & dTDSRate & ", " & Convert.ToString(DTDeductee.Tables(0).Rows(i)("ChallanSerial")) & " , 0 , 0 , 0 , 0 , 0 , " & CInt(IsTDSliable27EQ) & " )"
                            End If

                        End If

                    End If


                    ' Each link row pairs the challan found above with the row's serial number,
                    ' rounded to a whole number by CInt after Val, and with the GUID used by its
                    ' deductee insert.
                    challanquery(trannum) = "Insert into ChallanTranSerialRevised (ChallanID,ChallanSerial,TransactionID) values"

                    challanquery(trannum) &= "('" + challanid1 + "'," + CStr(CInt(Val(DTDeductee.Tables(0).Rows(i)(0)))) + ",'" + sTransactionID + "')"

                    ' trannum advances only for live rows, so both arrays are filled from index 0
                    ' and their entries line up pair by pair.
                    trannum = trannum + 1

                    Dim chkChallanTranSerial As String
                    chkChallanTranSerial = String.Empty
                    ' The count looks for a DeducteeMasterRevised record for this organisation,
                    ' deductee and quarter.
                    chkChallanTranSerial = "Select Count(*) from DeducteeMasterRevised where orgid='" & strOrgid & "' "
                    chkChallanTranSerial = chkChallanTranSerial & " and DeducteeID='" & sDeducteeID.ToString & "' and Quarter=" & CInt(quarter) & " "

                    Dim iTotalCntChallanTranSerial As Integer
                    iTotalCntChallanTranSerial = Val(ClsDLDataManager.GetScalarValue(chkChallanTranSerial))
                    chkChallanTranSerial = ""
                    ' When none exists, the deductee's DeducteeMaster record is copied with the
                    ' current user, the fixed date 01/01/1900 for both timestamps, RecordFlag 'O'
                    ' and the quarter. A later row for the same deductee finds this record, so the
                    ' loop copies each deductee at most once per quarter.
                    If iTotalCntChallanTranSerial <= 0 Then
                        chkChallanTranSerial = "Insert into DeducteeMasterRevised (Orgid,DeducteeId,DeducteeCode,LastName,FirstName,MiddleName,"
                        chkChallanTranSerial = chkChallanTranSerial & " FlatNo,Premises,Road,Area,City,State,PinCode,Pan,DateofJoining,RetirementDate,"
                        chkChallanTranSerial = chkChallanTranSerial & " DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,Recpttype,CreatedBy,CreatedOn,"
                        chkChallanTranSerial = chkChallanTranSerial & " LastUpdatedBy,LastUpdatedOn,RecState,DeducteeType,RecordFlag,Quarter) "
                        chkChallanTranSerial = chkChallanTranSerial & " Select Orgid,DeducteeId,DeducteeCode,LastName,FirstName,MiddleName,"
                        chkChallanTranSerial = chkChallanTranSerial & " FlatNo,Premises,Road,Area,City,State,PinCode,Pan,DateofJoining,RetirementDate,"
                        chkChallanTranSerial = chkChallanTranSerial & " DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,Recpttype,"
                        chkChallanTranSerial = chkChallanTranSerial & " '" & currentuser.ToString & "' as CreatedBy , '01/01/1900' as CreatedOn,"
                        chkChallanTranSerial = chkChallanTranSerial & " '" & currentuser.ToString & "' as LastUpdatedBy , '01/01/1900' as LastUpdatedOn,"
                        chkChallanTranSerial = chkChallanTranSerial & " RecState,DeducteeType,'O' as RecordFlag ," & CInt(quarter) & " as Quarter "
                        chkChallanTranSerial = chkChallanTranSerial & " from DeducteeMaster where orgid='" & strOrgid & "' "
                        chkChallanTranSerial = chkChallanTranSerial & " and DeducteeID='" & sDeducteeID.ToString & "' "

                        Try
                            ' This runs at once, outside the later transaction; a False result
                            ' ends the save before any transaction row is written, while copies
                            ' made for earlier rows remain. An exception here is swallowed and the
                            ' loop carries on.
                            If Not ClsDLDataManager.executequery(chkChallanTranSerial, True) Then Return False
                        Catch ex As Exception

                        End Try
                    End If
                End If 'deleted rows
                pbr.Value = i
            Next
            clsloggerDAL.Clslogger.LogInfo("End point  " & Date.Now)
            clsloggerDAL.Clslogger.LogInfo("Saving Strart point  " & Date.Now)
            ' The challan link rows go in the same executeTransaction call as the transaction rows, so
            ' either both are saved or neither is.
            If ClsDLDataManager.executeTransaction(insertarray.Concat(challanquery).ToArray()) = True Then
                    clsloggerDAL.Clslogger.LogInfo("Saving End point  " & Date.Now)

                    Dim dtordercheck As New DataTable()
                    Dim dtordercheck1 As New DataTable
                    ' Challans that hold rows flagged 'A' for this organisation, year, form and
                    ' quarter are gathered so their rows can be given sequence numbers after the
                    ' insert.
                    strSql = " Select Distinct ChallanId from DeducteeTransactionsRevised where Orgid='" & strOrgid.ToString() & "' and Finyear = " & CInt(sFinyear) & " and formcode = '" & formcode1 & "' and RecordFlag='A' " & " and DDQtr=" & CInt(quarter) & " "
                    dtordercheck = ClsDLDataManager.getTable(strSql, True, False)
                    If dtordercheck.Rows.Count > 0 Then
                        Dim arrayUpdate As New ArrayList
                        For k As Integer = 0 To dtordercheck.Rows.Count - 1
                            Dim ordercnt1 As Integer = 0
                            Try
                                ' The starting point is the highest DD_FVU_dd_sequenceno among the
                                ' challan's rows not flagged 'A', with no year or form filter; if
                                ' CInt cannot convert the result, the empty Catch leaves the start
                                ' at 0.
                                ordercnt1 = CInt(ClsDLDataManager.GetScalarValue("Select Max(DD_FVU_dd_sequenceno) from DeducteeTransactionsRevised where  RecordFlag <> 'A' And Orgid='" & strOrgid & "' and Challanid='" & dtordercheck.Rows(k)(0).ToString() & "' "))
                            Catch ex As Exception
                            End Try
                            ' This select has no quarter filter, so 'A' rows of the challan from
                            ' any quarter of this year and form are renumbered, and without an
                            ' ORDER BY they are numbered in the order the database returns them.
                            strSql = "Select * from DeducteeTransactionsRevised where orgid='" & strOrgid & "' and finyear=" & sFinyear & " and Challanid='" & dtordercheck.Rows(k)(0).ToString() & "' and formcode='" & formcode1 & "' and RecordFlag='A' "
                            dtordercheck1 = ClsDLDataManager.getTable(strSql, True, False)
                            If dtordercheck1.Rows.Count > 0 Then
                                For g As Integer = 0 To dtordercheck1.Rows.Count - 1
                                    ' Numbers continue from the start; e.g. a highest existing
                                    ' number of 5 and three 'A' rows give 6, 7 and 8, each update
                                    ' keyed by Transactionid.
                                    ordercnt1 = ordercnt1 + 1
                                    updatequery = "Update DeducteeTransactionsRevised Set DD_FVU_dd_sequenceno = " & ordercnt1 & " "
                                    updatequery += " where Orgid='" & strOrgid.ToString() & "' and Challanid='" & dtordercheck.Rows(k)(0).ToString() & "' "
                                    updatequery += " and Finyear = " & CInt(sFinyear) & " and formcode = '" & formcode1 & "' "
                                    updatequery += " and Transactionid='" & Convert.ToString(dtordercheck1.Rows(g)("Transactionid")) & "'"
                                    arrayUpdate.Add(updatequery)
                                Next
                            End If
                        Next
                        ' All updates run in one transaction; on failure the function returns
                        ' False although the inserts above are already saved.
                        If Not ClsDLDataManager.executeTransaction(arrayUpdate) Then Return False
                    End If

                    ' When no challan matched, dtordercheck1 is still the empty table created
                    ' above, so both disposals have an object to act on.
                    dtordercheck1.Dispose()
                    dtordercheck.Dispose()
                    ' True is reached only after the insert batch succeeds and either no
                    ' renumbering was needed or its transaction succeeded.
                    bool = True
            End If
        Catch ex As Exception
            ' Exceptions that reach this Catch, including the lookup and conversion failures noted
            ' above, are logged and turn into False.
            clsloggerDAL.getErrorMsg(ex)
            bool = False
        End Try
        Return bool
    End Function
End Class
