' Writes a caret-delimited correction file: one header line and one batch line, then for each
' challan row a CD record followed by the DD records of the deductees tied to that challan. The
' function walks dtchallan and dtchallanR together by row index, so both tables must list the same
' challans in the same order. Totals and deductee details are read from the DeducteeTransactions
' and DeducteeMaster tables through ClsDLDataManager. LineId and challannumber are running
' counters shared by the whole loop, so each record's numbers depend on every record written
' before it. The Boolean result is the only sign of success, because errors are logged rather than
' rethrown.
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports GenricClass
Imports Telerik.WinControls.UI
Imports DAO
Imports Newtonsoft.Json

Partial Public Class ClsDLFilling
    ''' <summary>
    ''' Returns True only when every line has been written and the writer closed. Any exception,
    ''' such as a DBNull reaching CStr or Trim, is logged and gives False, and whatever was already
    ''' written stays in the file. challannumber is the starting value of the challan counter, so a
    ''' caller passing 3 gets a first CD record numbered 4. gCurrentFormCode drives the
    ''' form-specific fields (24Q, 27EQ), while gCurrentFormCode1 only reaches the header and batch
    ''' lines.
    ''' </summary>
    Public Function filingadditionchallan(ByVal gCurrentQuarter As String, ByVal gCurrentFormCode As String, ByVal ssourcefile As String, ByVal DtDeducteeR As DataTable, ByVal dtchallan As DataTable, ByVal DeducteeUpdateType As String, ByVal gCurrentFormCode1 As String, ByVal totamount As Double, ByVal dtchallanR As DataTable, ByVal prindex As Integer, ByVal RegularAckNo As String, ByVal PreviousAckNo As String, ByVal Orgflag As String, ByVal OrgBatchIndicator As String, Optional ByVal totamountforBH As Double = 0, Optional ByVal ProdCode As Integer = 0, Optional ByVal challannumber As Integer = 0, Optional ByVal version As String = "3.2") As Boolean
        ' Per-challan totals read from DeducteeTransactions; they are written only into the CD
        ' record of a non-nil challan that has an id.
        Dim AmountPaidTotalCredit As Double, BSalarydose As Double, AmtPaidSurcharge As Double, AmtPaidCess As Double, AmountPaidTotalDebit As Double
        Dim b As Boolean = False
        Dim strquery As String = ""
        Dim Deducteeid As Integer = 0
        Dim s As IO.StreamWriter = Nothing
        Dim ChallanID As String
        Dim AccountingSlurry As Integer = 0
        Dim LineId As Integer = 0
        Dim FlagRevised As Integer = 0
        Dim DeducteeAmtPaid As Double = 0
        Dim DeducteeTaxTotal As Double = 0
        Try
            Dim clschallan As ClsDLChallan
            If File.Exists(ssourcefile) = False Then
                Dim fs As New FileStream(ssourcefile, FileMode.Create, FileAccess.Write)
                fs.Close()
                fs.Dispose()
            End If

            ' A StreamWriter opened on a path replaces any existing content, so each call builds
            ' the file from scratch.
            s = New StreamWriter(ssourcefile)
            s.WriteLine(GetFileHeader(gCurrentFormCode1, version))
            ' The batch line is passed the row count of dtchallanR, not of dtchallan, together
            ' with totamountforBH.
            s.WriteLine(GetOrgLine(True, False, "C9", prindex, RegularAckNo, PreviousAckNo, gCurrentFormCode1, gCurrentQuarter, Orgflag, OrgBatchIndicator, dtchallanR.Rows.Count, totamountforBH, False, version))
            ' The header and batch lines are records 1 and 2, so the first CD record is numbered
            ' 3.
            LineId = 2
            If dtchallan.Rows.Count > 0 Then
                For i = 0 To dtchallan.Rows.Count - 1
                    ' challannumber is incremented before use, so with the default of 0 the first
                    ' challan is 1. A Column16 value on a deductee row (see below) resets it, and
                    ' the next challan continues from that value.
                    challannumber = challannumber + 1
                    Dim deducteecount As String = "0"
                    ' Counts the deductee rows whose Column10 equals this challan's id in column
                    ' 13; a blank challan id never matches, so its count stays "0". The count is
                    ' kept as a string and goes through CInt on each match, e.g. "2" becomes 3 and
                    ' is stored back as "3".
                    For ii = 0 To DtDeducteeR.Rows.Count - 1
                        If Trim(dtchallan.Rows(i)(13)) <> "" Then
                            If Trim(dtchallan.Rows(i)(13)) = Trim(DtDeducteeR.Rows(ii).Item("Column10")) Then
                                deducteecount = CInt(deducteecount) + 1
                            End If
                        End If

                    Next
                    ' Totals are summed over all DeducteeTransactions rows with this challan id;
                    ' single quotes are doubled inside the SQL literal.
                    Dim dtdy As New DataTable
                    ' With ProdCode 1, alias 425 is the sum of the four components, the same as
                    ' 424. Any other ProdCode takes TotalAmtUser as 425. The aliases 421 to 425
                    ' are only the keys read back below.
                    If ProdCode = 1 Then
                        dtdy = ClsDLDataManager.getTable("select sum(TDSAmtUser) as '421',sum(SurchargeAmtUser) as '422',(sum(ECAmtUser) + sum (SHECAmtUser)) as '423',sum(TDSAmtUser + SurchargeAmtUser + ECAmtUser + SHECAmtUser) as '424',sum(TDSAmtUser + SurchargeAmtUser + ECAmtUser + SHECAmtUser) as '425' from deducteetransactions where challanid = '" & Convert.ToString(dtchallan.Rows(i)(13)).Replace("'", "''") & "'", True, False)
                    Else
                        dtdy = ClsDLDataManager.getTable("select sum(TotalAmtUser) as 425,sum(TDSAmtUser) as 421,sum(SurchargeAmtUser) as 422,(sum(ECAmtUser) + sum (SHECAmtUser)) as 423,sum(TDSAmtUser + SurchargeAmtUser + ECAmtUser + SHECAmtUser) as 424 from deducteetransactions where challanid = '" & Convert.ToString(dtchallan.Rows(i)(13)).Replace("'", "''") & "'", True, False)
                    End If


                    If dtdy.Rows.Count > 0 Then
                        ' Taking Val of the string form turns a NULL sum (a challan with no
                        ' transactions) into 0, because Convert.ToString of DBNull gives an empty
                        ' string.
                        AmountPaidTotalCredit = Val("" & Convert.ToString(dtdy.Rows(0)("425")) & "")
                        BSalarydose = Val("" & Convert.ToString(dtdy.Rows(0)("421")) & "")
                        AmtPaidSurcharge = Val("" & Convert.ToString(dtdy.Rows(0)("422")) & "")
                        AmtPaidCess = Val("" & Convert.ToString(dtdy.Rows(0)("423")) & "")
                        AmountPaidTotalDebit = Val("" & Convert.ToString(dtdy.Rows(0)("424")) & "")
                    End If
                    Dim ReasonCodeCon As String = ""
                    ' The reason code is cut to three characters: a value of length 5 keeps its
                    ' first 3, and a value of length 2 or less is written whole.
                    If Len(CStr(dtchallanR.Rows(i)(1))) > 2 Then
                        ReasonCodeCon = CStr(dtchallanR.Rows(i)(1)).Substring(0, 3)
                    Else
                        ReasonCodeCon = dtchallanR.Rows(i)(1)
                    End If


                    ' For a blank challan id, the CD record takes its challan number from
                    ' dtchallan column 18 instead of the running challannumber. It uses dtchallanR
                    ' for every amount and also fills two date fields from columns 16 and 10.
                    If Trim(dtchallan.Rows(i)(13)) = "" Then
                        clschallan = New ClsDLChallan(Trim(dtchallan.Rows(i)(13)), False, 0)

                        ChallanID = Trim(dtchallan.Rows(i)(13))
                        LineId = LineId + 1
                        AccountingSlurry = AccountingSlurry + 1
                        'cd
                        s.Write(LineId & "^CD^1^" & Trim(dtchallan.Rows(i)(18)) & "^" & deducteecount & "^N^1^^^^" & Trim(dtchallanR.Rows(i)(15)) & "^" & dtchallanR.Rows(i)(11) & "^^^" & Trim(dtchallanR.Rows(i)(14)) & "^" & Format(Val(dtchallanR.Rows(i)(9)), "0000000") & "^" & FormatDate_ddmmyyyy(dtchallanR.Rows(i)(16)) & "^" & FormatDate_ddmmyyyy(dtchallanR.Rows(i)(10)) & "^^^" & ReasonCodeCon & "^" & Format(Val(dtchallanR.Rows(i)(2)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(3)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(4)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(5)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(6)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(7)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(17)), "0.00") & "^^^^^^" & Format(Val(dtchallanR.Rows(i)(5)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(6)), "0.00") & "")
                        ' A column 8 value shorter than two characters is written as 0.
                        If Len(CStr(dtchallanR.Rows(i)(8))) < 2 Then
                            s.Write("^0")
                        Else
                            s.Write("^" & dtchallanR.Rows(i)(8))
                        End If
                        s.WriteLine("^N^^")
                    Else
                        clschallan = New ClsDLChallan(dtchallan.Rows(i)(13), False, 0)

                        ChallanID = dtchallan.Rows(i)(13)
                        Dim deposit2 As Double = Val(dtchallanR.Rows(i)(20)) + Val(dtchallanR.Rows(i)(21)) + Val(dtchallanR.Rows(i)(22))

                        LineId = LineId + 1
                        AccountingSlurry = AccountingSlurry + 1
                        ' Format returns text such as "0.00", which is compared numerically with
                        ' 0. A challan whose columns 2 to 6 add up to zero is therefore written as
                        ' a nil challan with the Y flag and all amounts 0.00.
                        If Format(Val(dtchallanR.Rows(i)(2)) + Val(dtchallanR.Rows(i)(3)) + Val(dtchallanR.Rows(i)(4)) + Val(dtchallanR.Rows(i)(5)) + Val(dtchallanR.Rows(i)(6)), "0.00") = 0 Then
                            Dim dateyearfl As String = financialyearFilling
                            ' The nil record carries a quarter-end date made of ddmm plus
                            ' financialyearFilling. Quarter 4 ends in March of the following year,
                            ' so with financialyearFilling 2023, quarter 4 gives 31032024. A
                            ' gCurrentQuarter outside 1 to 4 leaves the bare year.
                            Select Case gCurrentQuarter
                                Case 1
                                    dateyearfl = "3006" & financialyearFilling & ""
                                Case 2
                                    dateyearfl = "3009" & financialyearFilling & ""
                                Case 3
                                    dateyearfl = "3112" & financialyearFilling & ""
                                Case 4
                                    dateyearfl = "3103" & (financialyearFilling + 1).ToString()
                                Case Else

                            End Select
                            s.Write(LineId & "^CD^1^" & challannumber & "^" & deducteecount & "^Y^^^^^^^^^^^^" & dateyearfl & "^^^" & ReasonCodeCon & "^0.00^0.00^0.00^0.00^0.00^0.00^^0.00^0.00^0.00^0.00^0.00^0.00^0.00")
                            s.WriteLine("^^N^^")
                        Else
                            ' Column 12 decides which slots column 11 fills. With N, it goes in
                            ' the first slot together with column 9 padded to seven digits (123
                            ' becomes 0000123). With Y, it goes two slots later and the number is
                            ' left empty. The total written is the sum of columns 2 to 6, followed
                            ' by the five totals from DeducteeTransactions.
                            s.Write(LineId & "^CD^1^" & challannumber & "^" & deducteecount & "^N^^^^^" & Trim(dtchallanR.Rows(i)(15)) & "^" & IIf(dtchallanR.Rows(i)(12) = "N", dtchallanR.Rows(i)(11), "") & "^^" & IIf(dtchallanR.Rows(i)(12) = "Y", dtchallanR.Rows(i)(11), "") & "^" & Trim(dtchallanR.Rows(i)(14)) & "^" & IIf(dtchallanR.Rows(i)(12) = "N", Format(Val(dtchallanR.Rows(i)(9)), "0000000"), "") & "^^" & FormatDate_ddmmyyyy(dtchallanR.Rows(i)(10)) & "^^^" & ReasonCodeCon & "^" & Format(Val(dtchallanR.Rows(i)(2)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(3)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(4)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(5)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(6)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(2)) + Val(dtchallanR.Rows(i)(3)) + Val(dtchallanR.Rows(i)(4)) + Val(dtchallanR.Rows(i)(5)) + Val(dtchallanR.Rows(i)(6)), "0.00") & "^^" & Format(AmountPaidTotalCredit, "0.00") & "^" & Format(Val(BSalarydose), "0.00") & "^" & Format(Val(AmtPaidSurcharge), "0.00") & "^" & Format(Val(AmtPaidCess), "0.00") & "^" & Format(Val(AmountPaidTotalDebit), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(5)), "0.00") & "^" & Format(Val(dtchallanR.Rows(i)(6)), "0.00"))
                            ' Same column 8 rule as above, but only when column 12 is N; for any
                            ' other value the field is left empty.
                            If Len(CStr(dtchallanR.Rows(i)(8))) < 2 Then
                                s.Write("^" & IIf(dtchallanR.Rows(i)(12) = "N", "0", ""))
                            Else
                                s.Write("^" & IIf(dtchallanR.Rows(i)(12) = "N", dtchallanR.Rows(i)(8), ""))
                            End If
                            ' The closing flag is N only when column 12 equals N; every other
                            ' value, including an empty one, writes Y.
                            s.WriteLine("^" & IIf(dtchallanR.Rows(i)(12) = "N", "N", "Y") & "^^")
                        End If
                    End If
                    ' Deductee serial numbers restart at 1 for each challan.
                    Deducteeid = 0
                    If DtDeducteeR.Rows.Count > 0 Then
                        ' Every deductee row is visited for every challan. Only rows whose
                        ' Column10 matches ChallanID produce a record, but every row updates
                        ' DeducteeUpdateType and may reset challannumber.
                        For ii = 0 To DtDeducteeR.Rows.Count - 1

                            ' Column12 maps case-insensitively to A, U or D. Any other text keeps
                            ' the type from the previous row, or the parameter value for the first
                            ' row.
                            If UCase(DtDeducteeR.Rows(ii).Item("Column12")) = UCase("Update") Then
                                DeducteeUpdateType = "U"
                            ElseIf UCase(DtDeducteeR.Rows(ii).Item("Column12")) = UCase("Delete") Then
                                DeducteeUpdateType = "D"
                            ElseIf UCase(DtDeducteeR.Rows(ii).Item("Column12")) = UCase("Add") Then
                                DeducteeUpdateType = "A"
                            End If

                            ' A non-empty Column11 is used as a TransactionID, so the DD fields
                            ' come from the database rather than from the row.
                            If Len(CStr(DtDeducteeR.Rows(ii).Item("Column11"))) > 0 Then
                                If ProdCode = 1 Then
                                    ' For ProdCode 1, the receipt type becomes 0 for the listed
                                    ' codes and 1 otherwise. Both queries are restricted to the
                                    ' OrgID of the ClsDLChallan built for this challan.
                                    strquery = "SELECT case  when B2.recpttype in(129,125,130,136,124,132) then 0 else 1 end as RecptType," & _
"B2.DeducteeCode ,AA.TotalValueofPurchase, B2.PAN as PanNo, B2.PanRefNumber as PanRefNo, B2.FirstName  as [Name],  AA.tdsAmtuser+AA.TDSAmtuserLessPres  as TdsAmount, AA.SurchargeAmtUser + AA.SurAmtuserLessPres  as TdsSurcharge, (AA.ECAmtUser+AA.SHECAmtUser + aa.EcessAmtUserLessPres + AA.SHECAmtUserLessPres ) as TdsCess, " & _
" AA.TotalTaxDeductedorCollected  as TdsTotalTax, AA.PaymentAmount as AmmountPaid,AA.TDSRateUser + AA.SurchargeRateUser + AA.ECRateUser + AA.SHECRateUser + AA.TDSRateUserLessPres + AA.SurRateUserLessPres + AA.EcessRateUserLessPres + AA.SHECRateUserLessPres  as RateTaxDeducted, AA.DateAmountPaid, " & _
" AA.datetaxdeducted as DateTaxDeducted, AA.ReasonForNonDeduction,AA.Flagtype,AA.FlagRevised,AA.TransactionID,AA.bookentry" & _
" FROM DeducteeTransactions AA LEFT OUTER JOIN DeducteeMaster B2 ON  AA.DeducteeID=B2.DeducteeID WHERE " & _
" AA.ChallanID='" & CStr(DtDeducteeR.Rows(ii).Item("Column10")).Replace("'", "''") & "' and AA.TransactionID='" & CStr(DtDeducteeR.Rows(ii).Item("Column11")).Replace("'", "''") & "' and AA.orgID = '" & clschallan.Orgid.ToString().Replace("'", "''") & "'"
                                Else
                                    strquery = "SELECT  B2.recpttype as RecptType,B2.DeducteeCode ,AA.TotalValueofPurchase, B2.PAN as PanNo, B2.PanRefNumber as PanRefNo, B2.FirstName  as [Name],  AA.tdsAmtuser+AA.TDSAmtuserLessPres  as TdsAmount, AA.SurchargeAmtUser + AA.SurAmtuserLessPres  as TdsSurcharge, (AA.ECAmtUser+AA.SHECAmtUser + aa.EcessAmtUserLessPres + AA.SHECAmtUserLessPres ) as TdsCess, " & _
   " AA.TotalTaxDeductedorCollected  as TdsTotalTax, AA.PaymentAmount as AmmountPaid,AA.TDSRateUser + AA.SurchargeRateUser + AA.ECRateUser + AA.SHECRateUser + AA.TDSRateUserLessPres + AA.SurRateUserLessPres + AA.EcessRateUserLessPres + AA.SHECRateUserLessPres  as RateTaxDeducted, AA.DateAmountPaid, " & _
   " AA.datetaxdeducted as DateTaxDeducted, AA.ReasonForNonDeduction,AA.Flagtype,AA.FlagRevised,AA.TransactionID,AA.bookentry" & _
   " FROM DeducteeTransactions AA LEFT OUTER JOIN DeducteeMaster B2 ON  AA.DeducteeID=B2.DeducteeID WHERE " & _
   " AA.ChallanID='" & CStr(DtDeducteeR.Rows(ii).Item("Column10")).Replace("'", "''") & "' and AA.TransactionID='" & CStr(DtDeducteeR.Rows(ii).Item("Column11")).Replace("'", "''") & "' and AA.OrgID = '" & clschallan.Orgid.ToString().Replace("'", "''") & "'"
                                End If

                                Dim Dt As New DataTable
                                ' Only the first returned row is used. With no rows, row stays
                                ' Nothing and no DD record is written for this deductee.
                                Dt = ClsDLDataManager.getTable(strquery, True, False)

                                'row mentioed is used to store result of datatable Dt
                                Dim row As DataRow = Nothing

                                If Dt.Rows.Count > 0 Then
                                    row = Dt.Rows(0)
                                    If Convert.ToString(row("TransactionID")) = "" Then
                                        DeducteeAmtPaid = 0
                                        DeducteeTaxTotal = 0
                                    End If
                                End If

                                ' A non-empty Column16 replaces the running challannumber for this
                                ' and every following DB-based DD record, and for the next
                                ' challan's increment. For example, Column16 = 5 makes the next
                                ' challan number 6.
                                If Len(CStr(DtDeducteeR.Rows(ii).Item("Column16"))) < 1 Then
                                Else
                                    challannumber = DtDeducteeR.Rows(ii).Item("Column16")
                                End If

                                Dim BookEntryType As String
                                ' 24Q never carries a book-entry flag. Other forms write Y when
                                ' bookentry reads TRUE in any letter case, N otherwise, and an
                                ' empty value when no transaction was found.
                                Select Case gCurrentFormCode
                                    Case "24Q"

                                        BookEntryType = ""
                                    Case Else
                                        If row Is Nothing Then BookEntryType = "" Else BookEntryType = IIf(UCase(row.Item("bookentry").ToString) = "TRUE", "Y", "N")
                                End Select


                                ' A record needs both a found transaction and a trimmed match
                                ' between the deductee row's challan id and the current one.
                                If row IsNot Nothing AndAlso Trim(ChallanID) = Trim(DtDeducteeR.Rows(ii).Item("Column10")) Then
                                    LineId = LineId + 1
                                    Deducteeid = Deducteeid + 1


                                    ' The record is written with flag O whatever the update type;
                                    ' D blanks the deductee code, name, amount paid and dates.
                                    ' 27EQ adds TotalValueofPurchase, non-24Q forms add the
                                    ' combined rate to four decimals, and 24Q adds the challan
                                    ' date from column 10. The date of deduction is blank when
                                    ' total tax is 0. For 24Q from financial year 2010 on, a PAN
                                    ' of PANAPPLIED, PANNOTAVBL or PANINVALID forces reason C.
                                    s.WriteLine(LineId & "^DD^1^" & challannumber & "^" & Deducteeid & "^O^" & IIf(gCurrentFormCode = "24Q" And DeducteeUpdateType <> "D", Convert.ToString(row("DeducteeCode")), "") & "^" & IIf(gCurrentFormCode = "24Q", "", getrecpttype(CInt(row("RecptType").ToString()), "")) & "^^" & row("PanNo").ToString() & "^^^" & IIf(DeducteeUpdateType <> "D", row("Name").ToString(), "") & "^" & Format(Val(row("TdsAmount").ToString()), "0.00") & "^" & Format(Val(row("TdsSurcharge").ToString()), "0.00") & "^" & Format(Val(row("TdsCess").ToString()), "0.00") & "^" & Format(Val(row("TdsTotalTax").ToString()), "0.00") & "^^" & Format(Val(row("TdsTotalTax").ToString()), "0.00") & "^^" & IIf(gCurrentFormCode = "27EQ", Format(Val(row("TotalValueofPurchase")), "0.00"), "") & "^" & IIf(DeducteeUpdateType <> "D", Format(Val(row("AmmountPaid").ToString()), "0.00"), "") & "^" & IIf(DeducteeUpdateType <> "D", FormatDate_ddmmyyyy(row("DateAmountPaid")), "") & "^" & IIf(DeducteeUpdateType <> "D", IIf(Val(row("TdsTotalTax").ToString()) = 0, "", FormatDate_ddmmyyyy(row("DateTaxDeducted"))), "") & "^" & IIf(DeducteeUpdateType <> "D" And gCurrentFormCode = "24Q", FormatDate_ddmmyyyy(dtchallanR.Rows(i)(10)), "") & "^" & IIf(DeducteeUpdateType <> "D" And gCurrentFormCode <> "24Q", Format(row("RateTaxDeducted"), "0.0000"), "") & "^^" & BookEntryType & "^^" & IIf(gCurrentFormCode = "24Q" And financialyearFilling >= 2010 And (row("PanNo").ToString() = "PANAPPLIED" Or row("PanNo").ToString() = "PANNOTAVBL" Or row("PanNo").ToString() = "PANINVALID"), "C", row("ReasonForNonDeduction").ToString()) & "^^^")


                                End If
                            Else
                                ' Without a transaction id, the DD record is built only from the
                                ' grid row: Column16 is the challan number and Column1 fills the
                                ' PAN slots.
                                If Trim(ChallanID) = Trim(DtDeducteeR.Rows(ii).Item("Column10")) Then
                                    LineId = LineId + 1
                                    Deducteeid = Deducteeid + 1
                                    'dd
                                    DeducteeTaxTotal = Val(DtDeducteeR.Rows(ii).Item("Column3")) + Val(DtDeducteeR.Rows(ii).Item("Column4")) + Val(DtDeducteeR.Rows(ii).Item("Column5"))
                                    If DeducteeUpdateType Is "A" Then
                                        ' An added deductee carries the amount paid (Column6), the
                                        ' paid and deducted dates (Column7, Column8) and the
                                        ' challan date from column 10.
                                        s.WriteLine(LineId & "^DD^1^" & DtDeducteeR.Rows(ii).Item("Column16") & "^" & Deducteeid & "^" & DeducteeUpdateType & "^^^" & IIf(DeducteeUpdateType <> "A", DtDeducteeR.Rows(ii).Item("Column1"), "") & "^" & DtDeducteeR.Rows(ii).Item("Column1") & "^" & IIf(DeducteeUpdateType <> "A", DtDeducteeR.Rows(ii).Item("Column1"), "") & "^" & DtDeducteeR.Rows(ii).Item("Column1") & "^" & IIf(DeducteeUpdateType <> "D", DtDeducteeR.Rows(ii).Item("Column2"), "") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column3")), "0.00") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column4")), "0.00") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column5")), "0.00") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column3")) + Val(DtDeducteeR.Rows(ii).Item("Column4")) + Val(DtDeducteeR.Rows(ii).Item("Column5")), "0.00") & "^^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column3")) + Val(DtDeducteeR.Rows(ii).Item("Column4")) + Val(DtDeducteeR.Rows(ii).Item("Column5")), "0.00") & "^^" & IIf(gCurrentFormCode = "27EQ", Format(Val(DtDeducteeR.Rows(ii).Item("Column3")) + Val(DtDeducteeR.Rows(ii).Item("Column4")) + Val(DtDeducteeR.Rows(ii).Item("Column5")), "0.00"), "") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column6")), "0.00") & "^" & FormatDate_ddmmyyyy(DtDeducteeR.Rows(ii).Item("Column7")) & "^" & FormatDate_ddmmyyyy(DtDeducteeR.Rows(ii).Item("Column8")) & "^" & FormatDate_ddmmyyyy(dtchallanR.Rows(i)(10)) & "^^^" & IIf(DeducteeUpdateType <> "D", "", "") & "^^" & IIf(DeducteeUpdateType <> "D" And gCurrentFormCode <> "24Q", Trim(""), "") & "^^^")
                                    ElseIf DeducteeUpdateType IsNot "A" Then
                                        'dd
                                        If Trim(ChallanID) = Trim(DtDeducteeR.Rows(ii).Item("Column10")) Then
                                            ' This shorter record has no dates. It writes the tax
                                            ' total in the four slots after the three amounts,
                                            ' plus once more for 27EQ, with the update type from
                                            ' Column12 in the flag field.
                                            s.WriteLine(LineId & "^DD^1^" & DtDeducteeR.Rows(ii).Item("Column16") & "^" & Deducteeid & "^" & DeducteeUpdateType & "^^^" & IIf(DeducteeUpdateType <> "A", DtDeducteeR.Rows(ii).Item("Column1"), "") & "^" & DtDeducteeR.Rows(ii).Item("Column1") & "^" & IIf(DeducteeUpdateType <> "A", DtDeducteeR.Rows(ii).Item("Column1"), "") & "^" & DtDeducteeR.Rows(ii).Item("Column1") & "^" & IIf(DeducteeUpdateType <> "D", DtDeducteeR.Rows(ii).Item("Column2"), "") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column3")), "0.00") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column4")), "0.00") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column5")), "0.00") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column3")) + Val(DtDeducteeR.Rows(ii).Item("Column4")) + Val(DtDeducteeR.Rows(ii).Item("Column5")), "0.00") & "^" & Format(DeducteeTaxTotal, "0.00") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column3")) + Val(DtDeducteeR.Rows(ii).Item("Column4")) + Val(DtDeducteeR.Rows(ii).Item("Column5")), "0.00") & "^" & Format(Val(DtDeducteeR.Rows(ii).Item("Column3")) + Val(DtDeducteeR.Rows(ii).Item("Column4")) + Val(DtDeducteeR.Rows(ii).Item("Column5")), "0.00") & "^" & IIf(gCurrentFormCode = "27EQ", Format(Val(DtDeducteeR.Rows(ii).Item("Column3")) + Val(DtDeducteeR.Rows(ii).Item("Column4")) + Val(DtDeducteeR.Rows(ii).Item("Column5")), "0.00"), "") & "^^^^^^^" & IIf(DeducteeUpdateType <> "D", "", "") & "^^" & IIf(DeducteeUpdateType <> "D" And gCurrentFormCode <> "24Q", Trim(""), "") & "^^^")
                                        End If
                                    End If

                                End If
                            End If


                        Next
                    End If

                Next
            End If

            ' Closing flushes the buffered lines; b is set only after the close succeeds.
            s.Close()
            b = True
        Catch ex As Exception
            ' Closing here releases the partly written file before the error is logged and False
            ' is returned.
            If s IsNot Nothing Then s.Close()
            Call clsloggerDAL.getErrorMsg(ex)
        End Try

        Return b
    End Function


End Class
