' Writes a correction (revised) return text file for one organisation. The file is built from
' three tables: challan rows, a parallel table of challan amounts, and deductee change rows. It
' writes a file header and an organisation line first. Then, for each challan, it writes a
' caret-delimited "CD" line followed by that challan's "DD" deductee lines. Update and add
' deductee lines take their amounts from a database query keyed on challan, transaction and
' organisation, while delete lines are built from the change row itself. A single counter numbers
' every line after the header, so lines must be written in exactly this order.
Imports System.IO

Partial Public Class ClsDLFilling
    ''' <summary>
    ''' Returns True only when at least one challan row was processed without an exception. If
    ''' dtchallan is empty, the header and organisation line are still written but False is
    ''' returned. Any exception is logged and the function returns False. dtchallanR is read with
    ''' the same row index as dtchallan, so both tables must list the same challans in the same
    ''' order. dtchallanR must also have at least as many rows as dtchallan.
    ''' </summary>
    Public Function RevisedForOrganizationChallanDeductee(ByVal gCurrentQuarter As String, ByVal gCurrentFormCode As String, ByVal ssourcefile As String, ByVal DtDeducteeR As DataTable, ByVal dtchallan As DataTable, ByVal DeducteeUpdateType As String, ByVal gCurrentFormCode1 As String, ByVal totamount As Double, ByVal dtchallanR As DataTable, ByVal prindex As Integer, ByVal RegularAckNo As String, ByVal PreviousAckNo As String, ByVal Orgflag As String, ByVal OrgBatchIndicator As String, Optional ByVal ProdCode As Integer = 0, Optional version As String = "3.2") As Boolean
        Const sPCR As String = "1"
        Dim vdeducteeseq As Integer
        Dim Flag As Boolean = False
        Dim sSql As String = ""
        Dim cnt As Integer
        Dim sw As IO.StreamWriter = Nothing
        Dim cntchallan, cntdeductee As Integer
        Dim OrgTotalChallanCount As Integer = 0
        Dim OrgTdsTotalTaxAmount As Double = 0
        Dim OrgTaxDeposited As Double = 0
        Try
            ' The file is created empty if it does not exist. The StreamWriter below opens it in
            ' overwrite mode, so any earlier content is replaced.
            If Not File.Exists(ssourcefile) Then

                Dim fs = New FileStream(ssourcefile, FileMode.Create, FileAccess.Write)
                fs.Close()
                fs.Dispose()

            End If
            sw = New StreamWriter(ssourcefile)

            ' The caller's OrgBatchIndicator is discarded here, so both flag arguments passed to
            ' GetOrgLine carry the Orgflag value.
            OrgBatchIndicator = Orgflag
            sw.WriteLine(Me.GetFileHeader(gCurrentFormCode1, version))

            ' The organisation line receives the challan total from dtchallanR's row count and the
            ' amount total from totamount, not from anything counted in this method.
            sw.WriteLine(Me.GetOrgLine(True, False, "C3", prindex, RegularAckNo, PreviousAckNo, gCurrentFormCode1, gCurrentQuarter, Orgflag, OrgBatchIndicator, dtchallanR.Rows.Count, totamount, False, version))
            cntchallan = 2

            If dtchallan.Rows.Count > 0 Then


                For iCtr = 0 To dtchallan.Rows.Count - 1

                    Dim cntdeductee_R As Integer = 0
                    ' Deductee rows are linked to a challan by matching deductee Column16 to
                    ' challan column19. The count of matches goes into the CD line's
                    ' deductee-count field, whether or not a DD line is later written for each
                    ' match.
                    Dim filterstr_R As String = "column16 = " & "'" & dtchallan.Rows(iCtr).Item("column19").ToString & "'"
                    cntdeductee_R = DtDeducteeR.Select(filterstr_R).Length
                    Dim objChallan As ClsDLChallan
                    ' A blank column 13 in the challan row selects the fixed layout below, which
                    ' writes the update indicator "1" and always fills all amount fields.
                    ' Otherwise the layout in the Else branch is used, driven by dtchallanR column
                    ' 25.
                    If Trim((dtchallan.Rows(iCtr)(13))) = "" Then
                        objChallan = New ClsDLChallan(Trim(dtchallan.Rows(iCtr)(13)), False, 0)
                        Dim CrID As String = Trim(dtchallan.Rows(iCtr)(13))
                        cntchallan = cntchallan + 1
                        OrgTotalChallanCount = OrgTotalChallanCount + 1
                        ' Column 12 of dtchallanR chooses between two field sets. When it is "N",
                        ' columns 15 and 11 fill the first pair of fields and column 9 is
                        ' zero-padded to seven digits (1234 becomes "0001234"). When it is "Y",
                        ' Column16 and column 11 fill the second pair instead. The two dates are
                        ' written only when column 16 is non-empty.
                        sw.Write(cntchallan & "^" & "CD" & "^" & sPCR & "^" & Trim((dtchallan.Rows(iCtr)(18))) & "^" & cntdeductee_R & "^" & "N" & "^" & "1" & "^^^^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", CStr(dtchallanR.Rows(iCtr)(15)), "")) & "^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", CStr(dtchallanR.Rows(iCtr)(11)), "")) & "^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "Y", CStr(dtchallanR.Rows(iCtr)("Column16")), "")) & "^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "Y", CStr(dtchallanR.Rows(iCtr)(11)), "")) & "^" & Trim(dtchallanR.Rows(iCtr)(14)) & "^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", Format(Val(dtchallanR.Rows(iCtr)(9)), "0000000"), "")) & "^" & CStr(IIf(Len(dtchallanR.Rows(iCtr)(16)) > 0, Me.FormatDate_ddmmyyyy(dtchallanR.Rows(iCtr)(16)), "")) & "^" & CStr(IIf((Len(dtchallanR.Rows(iCtr)(16)) > 0), Me.FormatDate_ddmmyyyy(dtchallanR.Rows(iCtr)(10)), "")) & "^^^" & CStr(dtchallanR.Rows(iCtr)(1)) & "^" & Format(Val(dtchallanR.Rows(iCtr)(2)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(3)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(4)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(5)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(6)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(7)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(17)), "0.00") & "^^^^^^0.00^0.00")
                        ' A column 8 value shorter than two characters is written as "0", but only
                        ' for "N" rows; "Y" rows always leave the field blank.
                        If Len(CStr(dtchallanR.Rows(iCtr)(8))) < 2 Then
                            sw.Write("^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", "0", "")))
                        Else
                            sw.Write("^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", CStr(dtchallanR.Rows(iCtr)(8)), "")))
                        End If
                        ' The line ends with "N" for "N" rows and "Y" for anything else in column
                        ' 12, then two empty trailing fields.
                        sw.WriteLine("^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", "N", "Y")) & "^" & "^")

                    Else
                        Dim CrDate As String = ""
                        If Len(dtchallanR.Rows(iCtr)(16)) > 0 Then
                            CrDate = Me.FormatDate_ddmmyyyy(dtchallanR.Rows(iCtr)(16))
                        Else
                            CrDate = ""
                        End If


                        objChallan = New ClsDLChallan(dtchallan.Rows(iCtr)(13), False, 0)
                        Dim CrID As String = dtchallan.Rows(iCtr)(13)

                        Dim TotcIT As Double

                        ' Column 20 to 22 amounts are summed for the total field. For example,
                        ' 100, 10 and 5 are written as 115.00 after the three individual values.
                        TotcIT = Val(dtchallanR.Rows(iCtr)(20)) + Val(dtchallanR.Rows(iCtr)(21)) + Val(dtchallanR.Rows(iCtr)(22))
                        cntchallan = cntchallan + 1
                        OrgTotalChallanCount = OrgTotalChallanCount + 1
                        Dim flagadd As Boolean
                        ' flagadd (column 25 equals 1) controls whether the five individual amount
                        ' fields and the column 8 field are filled. Otherwise they are written
                        ' empty.
                        If Val(dtchallanR.Rows(iCtr)(25)) = 1 Then
                            flagadd = True
                        Else
                            flagadd = False
                        End If
                        Dim flagmodoradd As Boolean
                        ' flagmodoradd additionally holds for every version "3.2" file, so the
                        ' section code from column 1 is written whenever either condition holds.
                        If Val(dtchallanR.Rows(iCtr)(25)) = 1 Or version = "3.2" Then
                            flagmodoradd = True
                        Else
                            flagmodoradd = False
                        End If
                        ' A section code of "94LA" is written as "94L". The total field is always
                        ' the sum of columns 2 to 6, even when flagadd leaves the individual
                        ' amounts blank. For example, 1000, 50, 30, 0 and 0 give 1080.00.
                        sw.Write((cntchallan & "^" & "CD" & "^" & sPCR & "^" & Trim((dtchallan.Rows(iCtr)(18))) & "^" & cntdeductee_R & "^" & "N" & "^" & CStr(dtchallanR.Rows(iCtr)(25)) & "^^^^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", CStr(dtchallanR.Rows(iCtr)(15)), "")) & "^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", CStr(dtchallanR.Rows(iCtr)(11)), "")) & "^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "Y", CStr(dtchallanR.Rows(iCtr)("Column16")), "")) & "^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "Y", CStr(dtchallanR.Rows(iCtr)(11)), "")) & "^" & Trim(dtchallanR.Rows(iCtr)(14)) & "^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", Format(Val(dtchallanR.Rows(iCtr)(9)), "0000000"), "")) & "^" & CrDate & "^" & CStr(IIf((Len(dtchallanR.Rows(iCtr)(16)) > 0), Me.FormatDate_ddmmyyyy(dtchallanR.Rows(iCtr)(10)), "")) & "^^^") & IIf(flagmodoradd, IIf(CStr(dtchallanR.Rows(iCtr)(1)) = "94LA", "94L", CStr(dtchallanR.Rows(iCtr)(1))), "") & "^" & IIf(flagadd, Format(Val(dtchallanR.Rows(iCtr)(2)), "0.00"), "") & "^" & IIf(flagadd, Format(Val(dtchallanR.Rows(iCtr)(3)), "0.00"), "") & "^" & IIf(flagadd, Format(Val(dtchallanR.Rows(iCtr)(4)), "0.00"), "") & "^" & IIf(flagadd, Format(Val(dtchallanR.Rows(iCtr)(5)), "0.00"), "") & "^" & IIf(flagadd, Format(Val(dtchallanR.Rows(iCtr)(6)), "0.00"), "") & "^" & Format(Val(dtchallanR.Rows(iCtr)(2)) + Val(dtchallanR.Rows(iCtr)(3)) + Val(dtchallanR.Rows(iCtr)(4)) + Val(dtchallanR.Rows(iCtr)(5)) + Val(dtchallanR.Rows(iCtr)(6)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(17)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(19)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(20)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(21)), "0.00") & "^" & Format(Val(dtchallanR.Rows(iCtr)(22)), "0.00") & "^" & Format(TotcIT, "0.00") & "^0.00" & "^0.00")
                        If flagadd = True Then
                            If Len(CStr(dtchallanR.Rows(iCtr)(8))) < 2 Then
                                sw.Write("^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", "0", "")))
                            Else
                                sw.Write("^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", CStr(dtchallanR.Rows(iCtr)(8)), "")))
                            End If
                        Else
                            sw.Write("^")
                        End If

                        sw.WriteLine("^" & CStr(IIf(CStr(dtchallanR.Rows(iCtr)(12)) = "N", "N", "Y")) & "^" & "^")

                    End If
                    ' cntdeductee restarts for each challan. The whole deductee table is scanned
                    ' once per challan, and rows are filtered by the challan link.
                    cntdeductee = 0
                    If DtDeducteeR.Rows.Count > 0 Then
                        For jCtr = 0 To DtDeducteeR.Rows.Count - 1
                            ' For every matched row, vdeducteeseq ends up as that row's column21.
                            ' Non-Add rows set it here, and Add rows set it inside the Add branch
                            ' below.
                            If UCase(DtDeducteeR.Rows(jCtr)("Column12")) <> UCase("Add") Then
                                vdeducteeseq = DtDeducteeR.Rows(jCtr)("column21")
                            End If
                            If Trim(dtchallan.Rows(iCtr)("Column19")) = Trim(DtDeducteeR.Rows(jCtr)("Column16")) Then
                                ' Column12 text is compared case-insensitively. If it is none of
                                ' Update, Delete or Add, DeducteeUpdateType keeps the value from
                                ' the previous row, or the caller's argument for the first row.
                                If UCase(DtDeducteeR.Rows(jCtr)("Column12")) = UCase("Update") Then
                                    DeducteeUpdateType = "U"
                                Else
                                    If UCase(DtDeducteeR.Rows(jCtr)("Column12")) = UCase("Delete") Then
                                        DeducteeUpdateType = "D"

                                    Else
                                        If UCase(DtDeducteeR.Rows(jCtr)("Column12")) = UCase("Add") Then
                                            DeducteeUpdateType = "A"
                                            vdeducteeseq = DtDeducteeR.Rows(jCtr)("column21")

                                        End If
                                    End If
                                End If
                                ' For ProdCode 1, the query maps receipt types 124, 125, 129, 130,
                                ' 132 and 136 to 0 and all others to 1, and returns a fixed
                                ' literal as PanRefNo. Other product codes return the stored
                                ' receipt type and PAN reference. Quotes in the key values are
                                ' doubled before being concatenated into the SQL.
                                If ProdCode = 1 Then
                                    sSql = "SELECT  case  when B2.recpttype in(" & "129" & "," & "125" & "," & "130" & "," & "136" & "," & "124" & "," & "132" & ") then 0 else 1 end as RecptType,B2.DeducteeCode ,AA.TotalValueofPurchase, B2.PAN as PanNo, '0000012345' as PanRefNo, B2.FirstName  as [Name],  AA.tdsAmtuser+AA.TDSAmtuserLessPres  as TdsAmount, AA.SurchargeAmtUser + AA.SurAmtuserLessPres  as TdsSurcharge, (AA.ECAmtUser+AA.SHECAmtUser + aa.EcessAmtUserLessPres + AA.SHECAmtUserLessPres ) as TdsCess,  AA.TotalTaxDeductedorCollected  as TdsTotalTax,AA.TotalTaxdeposited as Totaltaxdeposit, AA.PaymentAmount as AmmountPaid,AA.TDSRateUser + AA.SurchargeRateUser + AA.ECRateUser + AA.SHECRateUser + AA.TDSRateUserLessPres + AA.SurRateUserLessPres + AA.EcessRateUserLessPres + AA.SHECRateUserLessPres  as RateTaxDeducted, AA.DateAmountPaid,  AA.datetaxdeducted as DateTaxDeducted, AA.ReasonForNonDeduction,AA.Flagtype,AA.FlagRevised,AA.TransactionID,AA.BOOKENTRY FROM DeducteeTransactions AA LEFT OUTER JOIN DeducteeMaster B2 ON  AA.DeducteeID=B2.DeducteeID WHERE  AA.ChallanID='" & Replace(CStr(DtDeducteeR.Rows(jCtr)("Column10")), "'", "''") & "' and AA.TransactionID='" & Replace(CStr(DtDeducteeR.Rows(jCtr)("Column11")), "'", "''") & "' And AA.orgID = '" & Replace(objChallan.Orgid.ToString, "'", "''") & "'"

                                Else
                                    sSql = "SELECT  B2.recpttype as RecptType,B2.DeducteeCode ,AA.TotalValueofPurchase, B2.PAN as PanNo, B2.PanRefNumber as PanRefNo, B2.FirstName  as [Name],  AA.tdsAmtuser+AA.TDSAmtuserLessPres  as TdsAmount, AA.SurchargeAmtUser + AA.SurAmtuserLessPres  as TdsSurcharge, (AA.ECAmtUser+AA.SHECAmtUser + aa.EcessAmtUserLessPres + AA.SHECAmtUserLessPres ) as TdsCess,  AA.TotalTaxDeductedorCollected  as TdsTotalTax,AA.TotalTaxdeposited as Totaltaxdeposit, AA.PaymentAmount as AmmountPaid,AA.TDSRateUser + AA.SurchargeRateUser + AA.ECRateUser + AA.SHECRateUser + AA.TDSRateUserLessPres + AA.SurRateUserLessPres + AA.EcessRateUserLessPres + AA.SHECRateUserLessPres  as RateTaxDeducted, AA.DateAmountPaid,  AA.datetaxdeducted as DateTaxDeducted, AA.ReasonForNonDeduction,AA.Flagtype,AA.FlagRevised,AA.TransactionID,AA.BOOKENTRY FROM DeducteeTransactions AA LEFT OUTER JOIN DeducteeMaster B2 ON  AA.DeducteeID=B2.DeducteeID WHERE  AA.ChallanID='" & Replace(CStr(DtDeducteeR.Rows(jCtr)("Column10")), "'", "''") & "' and AA.TransactionID='" & Replace(CStr(DtDeducteeR.Rows(jCtr)("Column11")), "'", "''") & "' and AA.orgID = '" & Replace(objChallan.Orgid.ToString, "'", "''") & "'"
                                End If

                                Dim dtbanklist As New DataTable

                                Dim dr As DataRow
                                ' Only the first returned row is used. When the query returns
                                ' nothing, no DD line is written for this deductee unless it is a
                                ' delete.
                                dtbanklist = ClsDLDataManager.getTable(sSql, True, False)
                                If dtbanklist.Rows.Count > 0 Then
                                    dr = dtbanklist.Rows(0)

                                    ' An empty TransactionID in the result zeroes both original
                                    ' amounts. Otherwise, non-add rows take the original deposited
                                    ' and deducted values from Column14 and Column15 of the change
                                    ' row.
                                    If Convert.ToString(dr("TransactionID")) = "" Then
                                        OrgTdsTotalTaxAmount = 0
                                        OrgTaxDeposited = 0
                                    Else
                                        If DeducteeUpdateType IsNot "A" Then
                                            OrgTdsTotalTaxAmount = Val(Convert.ToString(DtDeducteeR.Rows(jCtr)("Column15")))
                                            OrgTaxDeposited = Val(Convert.ToString(DtDeducteeR.Rows(jCtr)("Column14")))
                                        End If
                                        If DeducteeUpdateType = "D" Then
                                            OrgTdsTotalTaxAmount = Format(Val(dr("TdsTotalTax").ToString), "0.00")
                                            OrgTaxDeposited = Format(Val(dr("TdsTotalTax").ToString), "0.00")
                                        End If
                                    End If

                                    If Trim(dtchallan.Rows(iCtr)("Column19")) = Trim(DtDeducteeR.Rows(jCtr)("Column16")) Then
                                        ' Delete rows are skipped here because they are written
                                        ' further down from the change row itself, not from the
                                        ' query result.
                                        If DeducteeUpdateType <> "D" Then
                                            cntchallan = cntchallan + 1
                                            cntdeductee = cntdeductee + 1

                                            Dim Bookentry As String
                                            ' Form 24Q leaves the book-entry field empty. Other
                                            ' forms write "Y" when the stored BOOKENTRY reads
                                            ' "TRUE" in any case, and "N" otherwise.
                                            Select Case gCurrentFormCode
                                                Case "24Q"
                                                    Bookentry = ""
                                                Case Else
                                                    Bookentry = IIf(DeducteeUpdateType <> "D" And UCase(dr("BOOKENTRY").ToString) = "TRUE", "Y", "N")
                                            End Select

                                            ' The DD line uses 1 when Column16 is empty. It writes
                                            ' the deductee code only for 24Q and the receipt type
                                            ' only for other forms. Added rows get a blank
                                            ' previous-PAN field and blank original amounts. The
                                            ' deduction date is blank when total tax is zero. Form
                                            ' 24Q takes a date from the challan's column 10. Other
                                            ' forms get the combined rate with four decimals, for
                                            ' example 1 + 0.1 gives "1.1000".
                                            sw.WriteLine(cntchallan & "^" & "DD" & "^" & sPCR & "^" & CStr(IIf(Len(CStr(DtDeducteeR.Rows(jCtr)("Column16"))) < 1, 1, CStr(DtDeducteeR.Rows(jCtr)("Column16")))) & "^" & vdeducteeseq & "^" & DeducteeUpdateType & "^" & CStr(IIf(gCurrentFormCode = "24Q" And DeducteeUpdateType <> "D", Convert.ToString(dr("DeducteeCode")), "")) & "^" & CStr(IIf(gCurrentFormCode <> "24Q" And DeducteeUpdateType <> "D", Format(CInt(getrecpttype(dr("RecptType").ToString, "")), "0"), "")) & "^" & CStr(IIf(DeducteeUpdateType <> "A", dr("PanNo").ToString, "")) & "^" & dr("PanNo").ToString & "^" & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "D", dr("Name").ToString, "")) & "^" & Format(Val(dr("TdsAmount").ToString), "0.00") & "^" & Format(Val(dr("TdsSurcharge").ToString), "0.00") & "^" & Format(Val(dr("TdsCess").ToString), "0.00") & "^" & Format(Val(dr("TdsTotalTax").ToString), "0.00") & "^" & CStr(IIf(DeducteeUpdateType = "A", "", Format(OrgTaxDeposited, "0.00"))) & "^" & Format(Val(dr("Totaltaxdeposit").ToString), "0.00") & "^" & CStr(IIf(DeducteeUpdateType = "A", "", Format(OrgTdsTotalTaxAmount, "0.00"))) & "^" & CStr(IIf(gCurrentFormCode = "27EQ", Format(Val(dr("TotalValueofPurchase").ToString), "0.00"), "")) & "^" & CStr(IIf(DeducteeUpdateType <> "D", Format(Val(dr("AmmountPaid").ToString), "0.00"), "")) & "^" & CStr(IIf(DeducteeUpdateType <> "D", FormatDate_ddmmyyyy(dr("DateAmountPaid")), "")) & "^" & CStr(IIf(DeducteeUpdateType <> "D", IIf(Val(dr("TdsTotalTax").ToString) = 0, "", FormatDate_ddmmyyyy(dr("DateTaxDeducted"))), "")) & "^" & CStr(IIf(DeducteeUpdateType <> "D" And gCurrentFormCode = "24Q", Me.FormatDate_ddmmyyyy(dtchallanR.Rows(iCtr)(10)), "")) & "^" & CStr(IIf(DeducteeUpdateType <> "D" And gCurrentFormCode <> "24Q", Format(dr("RateTaxDeducted"), "0.0000"), "")) & "^" & "^" & Bookentry & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "D", Trim(dr("ReasonForNonDeduction").ToString), "")) & "^" & "^" & "^")
                                        End If
                                    End If
                                End If
                            Else
                                If Trim(dtchallan.Rows(iCtr)("Column19")) = Trim(DtDeducteeR.Rows(jCtr)("Column16")) Then
                                    cntchallan = cntchallan + 1
                                    cntdeductee = cntdeductee + 1
                                    OrgTaxDeposited = Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5")))
                                    If DeducteeUpdateType Is "A" Then
                                        sw.WriteLine(cntchallan & "^" & "DD" & "^" & sPCR & "^" & CStr(DtDeducteeR.Rows(jCtr)("Column16")) & "^" & vdeducteeseq & "^" & DeducteeUpdateType & "^" & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "A", CStr(DtDeducteeR.Rows(jCtr)("Column1")), "")) & "^" & CStr(DtDeducteeR.Rows(jCtr)("Column1")) & "^" & CStr(IIf(DeducteeUpdateType <> "A", CStr(DtDeducteeR.Rows(jCtr)("Column1")), "")) & "^" & CStr(DtDeducteeR.Rows(jCtr)("Column1")) & "^" & CStr(IIf(DeducteeUpdateType <> "D", CStr(DtDeducteeR.Rows(jCtr)("Column2")), "")) & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00") & "^" & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00") & "^" & "^" & CStr(IIf(gCurrentFormCode = "27EQ", Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00"), "")) & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column6"))), "0.00") & "^" & Me.FormatDate_ddmmyyyy(DtDeducteeR.Rows(jCtr)("Column7")) & "^" & Me.FormatDate_ddmmyyyy(DtDeducteeR.Rows(jCtr)("Column8")) & "^" & Me.FormatDate_ddmmyyyy(dtchallanR.Rows(iCtr)(10)) & "^" & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "D", "", "")) & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "D" And gCurrentFormCode <> "24Q", Trim(""), "")) & "^" & "^" & "^")
                                    ElseIf DeducteeUpdateType IsNot "A" Then

                                        sw.WriteLine(cntchallan & "^" & "DD" & "^" & sPCR & "^" & CStr(DtDeducteeR.Rows(jCtr)("Column16")) & "^" & vdeducteeseq & "^" & DeducteeUpdateType & "^" & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "A", CStr(DtDeducteeR.Rows(jCtr)("Column1")), "")) & "^" & CStr(DtDeducteeR.Rows(jCtr)("Column1")) & "^" & CStr(IIf(DeducteeUpdateType <> "A", CStr(DtDeducteeR.Rows(jCtr)("Column1")), "")) & "^" & CStr(DtDeducteeR.Rows(jCtr)("Column1")) & "^" & CStr(IIf(DeducteeUpdateType <> "D", CStr(DtDeducteeR.Rows(jCtr)("Column2")), "")) & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00") & "^" & Format(OrgTaxDeposited, "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00") & "^" & CStr(IIf(gCurrentFormCode = "27EQ", Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00"), "")) & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & CStr(IIf(DeducteeUpdateType <> "D", "", "")) & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "D" And gCurrentFormCode <> "24Q", Trim(""), "")) & "^" & "^" & "^")

                                    End If
                                End If
                            End If
                            ' Delete lines come from the change row: Column1 fills both PAN fields
                            ' of the first pair, and the name is left blank. The deducted and
                            ' deposited totals are each the sum of Columns 3 to 5, and Column15
                            ' supplies both original amounts. All date and reason fields stay
                            ' empty.
                            If DeducteeUpdateType = "D" Then
                                If Trim(dtchallan.Rows(iCtr)("Column19")) = Trim(DtDeducteeR.Rows(jCtr)("Column16")) Then
                                    cntchallan = cntchallan + 1
                                    cntdeductee = cntdeductee + 1
                                    sw.WriteLine(cntchallan & "^" & "DD" & "^" & sPCR & "^" & CStr(DtDeducteeR.Rows(jCtr)("Column16")) & "^" & vdeducteeseq & "^" & DeducteeUpdateType & "^" & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "A", CStr(DtDeducteeR.Rows(jCtr)("Column1")), "")) & "^" & CStr(DtDeducteeR.Rows(jCtr)("Column1")) & "^" & CStr(IIf(DeducteeUpdateType <> "A", "", "")) & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "D", CStr(DtDeducteeR.Rows(jCtr)("Column2")), "")) & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column15"))), "0.00") & "^" & Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column15"))), "0.00") & "^" & CStr(IIf(gCurrentFormCode = "27EQ" And DeducteeUpdateType <> "D", Format(Val(CStr(DtDeducteeR.Rows(jCtr)("Column3"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column4"))) + Val(CStr(DtDeducteeR.Rows(jCtr)("Column5"))), "0.00"), "")) & "^" & "^" & "^" & "^" & "^" & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "D", "", "")) & "^" & "^" & CStr(IIf(DeducteeUpdateType <> "D" And gCurrentFormCode <> "24Q", Trim(""), "")) & "^" & "^" & "^")
                                End If
                            End If
                        Next
                    End If
                Next
                ' Flag is set only after every challan has been written, so a failure partway
                ' through still returns False. The file is left holding whatever lines were
                ' written before the failure.
                Flag = True
            End If
        Catch ex As Exception
            ' The writer is closed before logging so the partly written file is released. Exit
            ' Function then returns False.
            If sw IsNot Nothing Then sw.Close()
            clsloggerDAL.getErrorMsg(ex)
            Exit Function
        End Try
        ' Closing flushes the buffered lines to disk. Without it the file could be left
        ' incomplete.
        sw.Close()
        Return Flag
    End Function
End Class
