' Turns imported deductee rows for one organisation, financial year, form and quarter into SQL
' inserts and saves them with a single executeTransaction call. Each row not marked deleted is
' matched to a challan by the serial number in its first column. Its surcharge, EC and SHEC
' amounts are then settled by section and financial year, and rates are derived as percentages of
' its payment amount. Each row yields one insert into DeducteeTransactions2013 and one link row in
' ChallanTranSerial, and all transaction inserts are queued before all link inserts. The input
' rows are changed in place along the way, and the shared ImportedTransactionIds collects the
' quoted ids of the saved rows, or is emptied when saving fails.
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.IO
Imports System.Data.Sql
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Newtonsoft.Json

Partial Public Class ClsDLTransaction

#Region "Import Transactions from Access Database 2026 Version"
    ''' <summary>
    ''' sFinyear and quarter must be numeric, because both are placed unquoted into SQL and passed
    ''' through CInt. With the default empty quarter, the call ends in the Catch below and returns
    ''' False. The method returns True only when executeTransaction reports success.
    ''' </summary>
    Public Shared Function saveTransDataToDB2026(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As System.Windows.Forms.ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        ' Only returned on failure; success returns True directly after the save step.
        Dim result As Boolean = False
        ' Cleared first so ids from an earlier call never remain. Each saved row appends its id as
        ' 'id', with a trailing comma, so two rows give 'a','b',.
        ImportedTransactionIds = ""
        Dim i As Integer
        Dim OrgID As String = ""
        Dim TransID As String = ""
        Dim deducteeTransId As String = ""
        ' VB array bounds are upper indexes, so each array has Rows.Count + 1 slots. Unused slots,
        ' including those for deleted rows, stay Nothing and are filtered out before execution.
        Dim query(DTDeductee.Tables(0).Rows.Count) As String
        Dim dataList(DTDeductee.Tables(0).Rows.Count) As String
        Dim index As Integer = 0
        Dim sectionCode As String
        Dim srnumber As String
        Dim surchargecheck As Integer
        ' Despite their names, tdsamt, samt and ecamt carry the row's surcharge, EC and SHEC
        ' amounts; the TDS amount itself stays in the row's TDSAmtUser column.
        Dim tdsamt As Double
        Dim samt As Double
        Dim ecamt As Double
        Dim Option1 As String
        Dim IsResident As Integer
        Dim AmtPaidExeedOneCrore As Double
        Dim AmtPaidExeedTwentyLakh As Double
        Dim IsNotFiledThreePreceeding As String = ""
        OrgID = currentOrg


        Dim tdsrate As Double
        Dim surrate As Double
        Dim ecrate As Double
        Dim shecrate As Double

        Dim IsTotalAmountDeposited As Boolean = False

        ' Keeps the 2009 notice to at most one showing per call rather than one per row.
        Dim ecDone As Boolean = False

        Dim IsTDSliable27EQ As Boolean = False

        ' This flag and TransactionTypeCheck are 1 only for 27EQ section R rows from 2021 on, and
        ' are written to TaxDeductible206C and TaxCollectible206C.
        Dim checkIsNewRegimefor27eq As Integer = 0

        Dim TransactionTypeCheck As Integer = 0

        Try
            pbr.Minimum = 0
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1

            Dim quarterString As String = ""
            If quarter = "1" Then
                quarterString = "(1,2,3)"
            ElseIf quarter = "2" Then
                quarterString = "(4,5,6)"
            ElseIf quarter = "3" Then
                quarterString = "(7,8,9)"
            ElseIf quarter = "4" Then
                quarterString = "(10,11,12)"
            End If
            Dim DqQ As String = quarter
            ' Maps challan serial numbers to challan ids for this organisation, year, form and
            ' quarter; every imported row must find its serial here.
            Dim strchallanquery As String = "Select HET.challanid,cs.Serialnumber from headentrytaxdeposit2013 HET inner join ChallanSerial CS on HET.challanid = CS.ChallnID where  HET.Orgid = '" & OrgID & "' and HET.FinYear = " & sFinyear & " and HET.FormCode = '" & formcode1 & "' and HET.CH_Qtr = " & DqQ & ""
            Dim tblchallan As New DataTable
            tblchallan = ClsDLDataManager.getTable(strchallanquery, True, False)
            ' Reliefreturn numbers continue from the current table maximum: with a maximum of 40,
            ' the first saved row gets 41 and the next 42.
            Dim TransID1 As Integer = Val(ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactions2013"))
            clsloggerDAL.Clslogger.LogInfo("starting point  " & Now)
            Dim objSection As New GenricClass.Section

            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1

                ' Deleted rows are skipped but still advance the progress bar; index moves only on
                ' saved rows, so the filled slots stay contiguous.
                If Not DTDeductee.Tables(0).Rows(i).RowState = DataRowState.Deleted Then

                    ' The row's own FormCode steers the branching below, while the FormCode column
                    ' written is the formcode1 argument.
                    Dim formCode As String = DTDeductee.Tables(0).Rows(i)("FormCode").ToString()
                    Dim TotalValueOfPurchase As Double
                    If formCode = "27EQ" Then
                        ' Only 27EQ rows read a purchase value; Val turns a blank into 0.
                        TotalValueOfPurchase = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i)("TotalValueofPurchase")))
                    Else
                        TotalValueOfPurchase = 0
                    End If


                    sectionCode = DTDeductee.Tables(0).Rows(i)("sectionCode").ToString()
                    ' The section decides how surcharge, EC and SHEC are read. The first listed
                    ' sections take the stored values as they are, so a DBNull there cannot
                    ' convert to Double and ends the import.
                    Select Case sectionCode
                        Case "92A", "92B", "92C", "1001", "1002", "1003"
                            tdsamt = DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")
                            samt = DTDeductee.Tables(0).Rows(i)("ECAmtUser")
                            ecamt = DTDeductee.Tables(0).Rows(i)("SHECAmtUser")
                        Case "195", "1057"
                            ' DBNull is taken as 0 and TDSAmtUser is written back as a number, so
                            ' the later Val reads get a clean value.
                            DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(IIf(IsDBNull(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")), 0, DTDeductee.Tables(0).Rows(i)("TDSAmtUser")))
                            tdsamt = IIf(IsDBNull(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")), 0, DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                            samt = IIf(IsDBNull(DTDeductee.Tables(0).Rows(i)("ECAmtUser")), 0, DTDeductee.Tables(0).Rows(i)("ECAmtUser"))
                            ecamt = IIf(IsDBNull(DTDeductee.Tables(0).Rows(i)("SHECAmtUser")), 0, DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))
                        Case Else

                            ' Cases are tested in order, so 2019 and later take only the first
                            ' branch, 2009 to 2018 the second, and 2008 and earlier the last.
                            Select Case CInt(sFinyear)
                                Case Is >= 2019
                                    ' Val of the string form turns blanks and DBNull into 0.
                                    tdsamt = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")))
                                    samt = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ECAmtUser")))
                                    ecamt = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i)("SHECAmtUser")))
                                    If (formCode = "27Q" Or formCode = "26Q") And (sectionCode = "94N" Or sectionCode = "4NC" Or sectionCode = "4NF" Or sectionCode = "9FT") Then
                                        DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore") = CDbl(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore"))
                                        DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh") = CDbl(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh"))
                                        DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding") = DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding")
                                    End If

                                Case Is >= 2009
                                    If ecDone = False Then
                                        ' The notice appears only when the year is exactly 2009.
                                        If sFinyear = "2009" Then
                                            ModCommon.ShowMessage("The total Amount of EC + SHEC + Surcharge will be shifted to TDS", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                            ecDone = True
                                        End If
                                    End If

                                    ' Outside 27Q and 27EQ, surcharge, EC and SHEC are folded into
                                    ' TDSAmtUser and zeroed. TDS 1000, surcharge 100, EC 30 and
                                    ' SHEC 15 store 1145 as TDS and 0 for the rest, and the TDS
                                    ' rate below is then computed from 1145.
                                    If formCode <> "27Q" And formCode <> "27EQ" Then
                                        DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))
                                        tdsamt = 0
                                        samt = 0
                                        ecamt = 0

                                    ElseIf formCode = "27Q" Or formCode = "27EQ" Then
                                        DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser"))
                                        tdsamt = DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")
                                        samt = DTDeductee.Tables(0).Rows(i)("ECAmtUser")
                                        ecamt = DTDeductee.Tables(0).Rows(i)("SHECAmtUser")

                                    End If
                                Case Is <= 2008
                                    tdsamt = DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")
                                    samt = DTDeductee.Tables(0).Rows(i)("ECAmtUser")
                                    ecamt = DTDeductee.Tables(0).Rows(i)("SHECAmtUser")
                            End Select

                            ' From 2026, 27Q and 27EQ rows store IsNewRegime and IsGrossedUp as
                            ' "1" when the text is True, and as "0" otherwise, blank included. A
                            ' missing column, or one that refuses the string, leaves the value
                            ' unchanged. Only rows that reach Case Else are converted.
                            If formCode = "27Q" Or formCode = "27EQ" Then
                                If CInt(sFinyear) >= 2026 Then

                                    Try
                                        DTDeductee.Tables(0).Rows(i)("IsNewRegime") = IIf(Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsNewRegime")) = "True", "1", "0")
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        DTDeductee.Tables(0).Rows(i)("IsGrossedUp") = IIf(Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsGrossedUp")) = "True", "1", "0")
                                    Catch ex As Exception
                                    End Try

                                End If
                            End If
                    End Select

                    deducteeTransId = DTDeductee.Tables(0).Rows(i)("DeducteeID").ToString()
                    ' A new Guid per row ties the transaction insert to its ChallanTranSerial
                    ' link.
                    TransID = Guid.NewGuid.ToString

                    ' surchargecheck is 1 only when a surcharge amount is present; the Option1 set
                    ' here is replaced by the year rules that follow.
                    If tdsamt > 0 Then
                        Option1 = "1"
                        surchargecheck = 1
                    Else
                        surchargecheck = 0
                        Option1 = "1"
                    End If
                    '*********
                    'Cause of Full 26Q data upload count
                    '*********
                    Select Case CInt(sFinyear)
                        ' From 2026 every row starts with Option1 "1". From 2013 only the listed
                        ' sections keep the row's option1 value, and earlier years get blank. The
                        ' 94J and 4LC rules below may still change it.
                        Case Is >= 2026
                            Option1 = "1"
                        Case Is >= 2013
                            If sectionCode = "94I" Or sectionCode = "94J" Or sectionCode = "1008" Or sectionCode = "1009" Or sectionCode = "1011" Or sectionCode = "1012" Or sectionCode = "1026" Or sectionCode = "1027" Or sectionCode = "1028" Then
                                Option1 = DTDeductee.Tables(0).Rows(i)("option1").ToString()
                            Else
                                Option1 = ""
                            End If

                            If CInt(sFinyear) >= 2026 And Option1 = "" Then Option1 = "1"
                        Case Else
                            Option1 = ""
                    End Select

                    ' Reset per row so threshold values never carry over from a previous row. They
                    ' are read only for 26Q and 27Q rows in sections 94N, 4NC, 4NF and 9FT: the
                    ' one crore amount from 2019, the other two from 2020.
                    AmtPaidExeedOneCrore = 0
                    AmtPaidExeedTwentyLakh = 0
                    IsNotFiledThreePreceeding = ""
                    If (formCode = "27Q" Or formCode = "26Q") And (sectionCode = "94N" Or sectionCode = "4NC" Or sectionCode = "4NF" Or sectionCode = "9FT") And CInt(sFinyear) >= 2019 Then
                        AmtPaidExeedOneCrore = Convert.ToDouble(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore"))
                    End If

                    If (formCode = "27Q" Or formCode = "26Q") And (sectionCode = "94N" Or sectionCode = "4NC" Or sectionCode = "4NF" Or sectionCode = "9FT") And CInt(sFinyear) >= 2020 Then
                        AmtPaidExeedTwentyLakh = Convert.ToDouble(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh"))

                        Try
                            IsNotFiledThreePreceeding = DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding").ToString
                        Catch ex As Exception

                        End Try

                    End If

                    '' Code Added to check 27EQ and Is New Regime Better 
                    checkIsNewRegimefor27eq = 0
                    TransactionTypeCheck = 0
                    If CInt(sFinyear) >= 2021 Then
                        If formCode = "27EQ" And sectionCode = "R" Then
                            checkIsNewRegimefor27eq = 1

                            TransactionTypeCheck = 1
                        End If
                    End If

                    ' A zero or non-numeric payment amount gives all rates 0 and avoids a division
                    ' by zero.
                    If Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) = 0 Then
                        tdsrate = 0
                        surrate = 0
                        ecrate = 0
                        shecrate = 0
                    Else
                        ' Rates are percentages of the payment amount, rounded to four places
                        ' through Format and converted back to Double. TDS 1000 on a payment of
                        ' 50000 gives 2.0000, stored as 2. The listed sections always get 0 rates.
                        If sectionCode <> "1003" And sectionCode <> "1002" And sectionCode <> "1001" And sectionCode <> "92A" And sectionCode <> "92B" And sectionCode <> "92C" And sectionCode <> "94P" Then
                            tdsrate = Format((Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100, "#0.0000")
                            surrate = Format((Val(tdsamt) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100, "#0.0000")
                            ecrate = Format((Val(samt) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100, "#0.0000")
                            shecrate = Format((Val(ecamt) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100, "#0.0000")
                        Else
                            tdsrate = 0
                            surrate = 0
                            ecrate = 0
                            shecrate = 0
                        End If
                    End If

                    '** For Updation of 26Q 94J for Reverse Charge Entity
                    If DTDeductee.Tables(0).Columns.Contains("option1") Then 'Handling Exception if No Section 1
                        ' A blank option1 on 26Q 94J is inferred from the rate and written back to
                        ' the row: 2.5 percent gives 4, and exactly 2 gives 3.
                        If formCode = "26Q" And sectionCode = "94J" And DTDeductee.Tables(0).Rows(i)("option1").ToString() = "" Then
                            If tdsrate > 2 Then
                                DTDeductee.Tables(0).Rows(i)("option1") = 4
                                Option1 = "4"
                            ElseIf tdsrate <= 2 Then
                                DTDeductee.Tables(0).Rows(i)("option1") = 3
                                Option1 = "3"
                            End If
                        End If
                    End If

                    '** For Updation of 27Q 4LC for PPCA Entity
                    If formCode = "27Q" And sectionCode = "4LC" And Option1 = "" Then
                        ' On 27Q 4LC with no Option1, a rate above 5 percent gives "3" and
                        ' anything else "1"; unlike 94J, the row itself is not updated. From 2026
                        ' Option1 is already "1", so this applies only to earlier years.
                        If tdsrate > 5 Then
                            Option1 = "3"
                        ElseIf tdsrate <= 5 Then
                            Option1 = "1"
                        End If
                    End If

                    ' The row's first column holds its challan serial. With no match, the empty
                    ' result is still indexed, the outer Catch logs the error, and the whole
                    ' import returns False with nothing saved.
                    srnumber = tblchallan.Select("Serialnumber='" & Val(DTDeductee.Tables(0).Rows(i)(0)) & "'")(0).ItemArray(0).ToString()
                    TransID1 = TransID1 + 1

                    If formCode = "27Q" Then
                        ' 27Q inserts carry the remittance columns and the regime flags.
                        ' TotalTaxDeductedorCollected fills both the deducted and deposited
                        ' columns, and dates go in as dd-MMM-yyyy text.
                        query(index) = "Insert into DeducteeTransactions2013 (OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount,DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser,TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser,FormCode,TotalTaxDeductedorCollected,TotalTaxdeposited,ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,CertificateNo,TDSDTAARate,Natureofremittance,UNIACKNO,CountryMade,DDQtr,AmtPaidExeedOneCrore,AmtPaidExeedTwentyLakh,IsNotFiledThreePreceeding,IsTotalAmountDeposited, IsNewRegime, IsGrossedUp) values "
                        query(index) += " ('" & OrgID & "','" & srnumber & "','" & TransID & "','" & deducteeTransId.Replace("'", "''") & "','" & sectionCode.Replace("'", "''") & "'," & sFinyear & "," & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted")), "dd-MMM-yyyy") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateAmountPaid")), "dd-MMM-yyyy") & "'," & surchargecheck & "," & tdsrate & "," & surrate & "," & ecrate & "," & shecrate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & tdsamt & "," & samt & "," & ecamt & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & formcode1 & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")).Replace("'", "''") & "' ," & TotalValueOfPurchase & " ,'" & Option1.Replace("'", "''") & "','" & currentuser & "', '" & currentuser & "', " & TransID1 & ",'" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")).Replace("'", "''") & "','" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("TDSDTAARate")).Replace("'", "''") & "','" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("Natureofremittance")).Replace("'", "''") & "','" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("UNIACKNO")).Replace("'", "''") & "','" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("CountryMade")).Replace("'", "''") & "'," & CInt(quarter) & "," & AmtPaidExeedOneCrore & "," & AmtPaidExeedTwentyLakh & ",'" & IsNotFiledThreePreceeding.Replace("'", "''") & "', '" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsTotalAmountDeposited")).Replace("'", "''") & "', '" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsNewRegime")).Replace("'", "''") & "', '" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsGrossedUp")).Replace("'", "''") & "' )"
                    Else
                        If formCode = "27EQ" Then
                            Try
                                ' Yes gives 1 and any other text gives 0. If reading IsResident
                                ' throws, the F17 column is used when present. The result is
                                ' stored in FlagType.
                                IsResident = Convert.ToInt16(IIf(DTDeductee.Tables(0).Rows(i)("IsResident").ToString() = "Yes", 1, 0))
                            Catch ex As Exception
                                '' Handles the Is Resident column named F17 in data uploaded for AY 2022-2023
                                If DTDeductee.Tables(0).Columns.Contains("F17") Then
                                    IsResident = Convert.ToInt16(IIf(DTDeductee.Tables(0).Rows(i)("F17").ToString() = "Yes", 1, 0))
                                End If
                            End Try
                            '' IsTDSliable27EQ checkbox value bound from the excel file
                            Try
                                ' Only the exact text Yes sets the flag; if the column cannot be
                                ' read, the value is left unchanged.
                                IsTDSliable27EQ = Convert.ToBoolean(IIf(DTDeductee.Tables(0).Rows(i)("IsTDSliable27EQ").ToString() = "Yes", True, False))
                            Catch ex As Exception

                            End Try
                        End If

                        ' 27EQ rows from 2026 add the IsNewRegime and IsGrossedUp columns; every
                        ' other non-27Q row uses the shorter column list in the Else branch.
                        If CInt(sFinyear) >= 2026 And (formCode = "27EQ" Or formCode = "27Q") Then 'TDS liability for 2026 and New Regime Column
                            ' Values follow the column list: the liability flag as 1 or 0, then
                            ' TransactionTypeCheck into TaxCollectible206C and
                            ' checkIsNewRegimefor27eq into TaxDeductible206C.
                            query(index) = "Insert into DeducteeTransactions2013 (OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount,DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser,TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser,FormCode,TotalTaxDeductedorCollected,TotalTaxdeposited,ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,CertificateNo,DDQtr,FlagType,AmtPaidExeedOneCrore, AmtPaidExeedTwentyLakh,IsNotFiledThreePreceeding,IsTDSliable27EQ,TaxCollectible206C, TaxDeductible206C,IsTotalAmountDeposited, IsNewRegime, IsGrossedUp) values "
                            query(index) += " ('" & OrgID & "','" & srnumber & "','" & TransID & "','" & deducteeTransId.Replace("'", "''") & "','" & sectionCode.Replace("'", "''") & "'," & sFinyear & "," & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted")), "dd-MMM-yyyy") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateAmountPaid")), "dd-MMM-yyyy") & "'," & surchargecheck & "," & tdsrate & "," & surrate & "," & ecrate & "," & shecrate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & tdsamt & "," & samt & "," & ecamt & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & formcode1 & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")).Replace("'", "''") & "' ," & TotalValueOfPurchase & " ,'" & Option1.Replace("'", "''") & "','" & currentuser & "', '" & currentuser & "', " & TransID1 & ",'" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")).Replace("'", "''") & "' ," & CInt(quarter) & "," & IsResident & "," & AmtPaidExeedOneCrore & "," & AmtPaidExeedTwentyLakh & ",'" & IsNotFiledThreePreceeding.Replace("'", "''") & "', " & If(IsTDSliable27EQ, 1, 0) & ", " & TransactionTypeCheck & ", " & checkIsNewRegimefor27eq & ", '" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsTotalAmountDeposited")).Replace("'", "''") & "', '" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsNewRegime")).Replace("'", "''") & "', '" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsGrossedUp")).Replace("'", "''") & "' )"
                        Else '' IsTDSliable27EQ checkbox
                            query(index) = "Insert into DeducteeTransactions2013 (OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount,DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser,TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser,FormCode,TotalTaxDeductedorCollected,TotalTaxdeposited,ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,CertificateNo,DDQtr,FlagType,AmtPaidExeedOneCrore, AmtPaidExeedTwentyLakh,IsNotFiledThreePreceeding,IsTDSliable27EQ,TaxCollectible206C, TaxDeductible206C,IsTotalAmountDeposited) values "
                            query(index) += " ('" & OrgID & "','" & srnumber & "','" & TransID & "','" & deducteeTransId.Replace("'", "''") & "','" & sectionCode.Replace("'", "''") & "'," & sFinyear & "," & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted")), "dd-MMM-yyyy") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateAmountPaid")), "dd-MMM-yyyy") & "'," & surchargecheck & "," & tdsrate & "," & surrate & "," & ecrate & "," & shecrate & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & tdsamt & "," & samt & "," & ecamt & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & formcode1 & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")).Replace("'", "''") & "' ," & TotalValueOfPurchase & " ,'" & Option1.Replace("'", "''") & "','" & currentuser & "', '" & currentuser & "', " & TransID1 & ",'" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")).Replace("'", "''") & "' ," & CInt(quarter) & "," & IsResident & "," & AmtPaidExeedOneCrore & "," & AmtPaidExeedTwentyLakh & ",'" & IsNotFiledThreePreceeding.Replace("'", "''") & "', " & If(IsTDSliable27EQ, 1, 0) & ", " & TransactionTypeCheck & ", " & checkIsNewRegimefor27eq & ", '" & Convert.ToString(DTDeductee.Tables(0).Rows(i)("IsTotalAmountDeposited")).Replace("'", "''") & "' )"
                        End If
                    End If


                    ' Links the transaction to its challan id and numeric serial; these inserts
                    ' are queued after every transaction insert when the two arrays are joined.
                    dataList(index) = "Insert into ChallanTranSerial (ChallanID,ChallanSerial,TransactionID) values"
                    dataList(index) += "('" & srnumber & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i)(0))) & ",'" & TransID & "')"
                    index = index + 1
                    ImportedTransactionIds = ImportedTransactionIds & "'" & TransID & "',"

                End If

                pbr.Value = i
            Next

            clsloggerDAL.Clslogger.LogInfo("End point  " & Now)
            clsloggerDAL.Clslogger.LogInfo("Saving Strart point  " & Now)
            ' Transaction inserts come first, then link inserts, and Nothing slots are dropped, so
            ' all saved rows go through one executeTransaction call.
            If ClsDLDataManager.executeTransaction(query.Concat(dataList).Where(Function(q) q IsNot Nothing).ToArray()) = True Then
                clsloggerDAL.Clslogger.LogInfo("Saving End point  " & Now)
                Return True
            Else
                ' A failed save clears the ids so that no row is reported as imported, and the
                ' method falls through to return False.
                ImportedTransactionIds = ""

            End If


        Catch ex As Exception
            ' Any exception while building or saving, such as an unmatched challan serial, a bad
            ' date or a non-numeric year or quarter, ends here. The ids are cleared and the method
            ' returns False.
            clsloggerDAL.getErrorMsg(ex)
            ImportedTransactionIds = ""
            result = False
        End Try
        Return result

    End Function

#End Region

End Class
