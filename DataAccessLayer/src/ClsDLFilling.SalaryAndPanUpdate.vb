' Builds HAT-delimited correction files from DataTables. Each method opens a StreamWriter on the
' target path and writes a header from GetFileHeader and then one batch or organisation line. It
' then appends detail records whose first field is a running record number that continues after
' that line. RevisedForAddChallan writes a C4 correction of salary details: delete records come
' first, then add records, and each added employee is followed by its S16 and C6A sub-records.
' filingpanupdate writes a C5 correction: each challan is followed by the deductee records tied to
' it, and salary records come last. Both read shared state such as FillingOrganizationObject and
' HAT, and on error they log through clsloggerDAL and return False rather than rethrowing.
Imports System.IO
Imports GenricClass
Imports DAO.DBEngine
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Partial Public Class ClsDLFilling

    '' Revised Function
#Region "Revised Function"
    ''' <summary>
    ''' Writes salary-detail corrections from DtSalaryR, where each row's Select Type value decides
    ''' whether it becomes a delete (D) or add (A) record. Rows of any other type still count toward
    ''' the batch totals but produce no detail lines. Returns True only when every line was written
    ''' and the writer was closed.
    ''' </summary>
    Public Function RevisedForAddChallan(ByVal gCurrentQuarter As String, ByVal gCurrentFormCode As String,
                                         ByVal ssourcefile As String, ByVal prindex As Integer, ByVal RegularAckNo As String,
                                         ByVal PreviousAckNo As String, ByVal Orgflag As String, ByVal DtSalaryR As DataTable,
                                         Optional ByVal version As String = "3.2") As Boolean

        ' Sums gross total income over every row, whatever its Select Type, for the amount field
        ' of the batch line.
        Dim TotDeduction As Double
        Dim Status As Boolean = False
        Dim F As StreamWriter = Nothing
        Dim strfiledetailtype As String = ""
        Dim strSalActionCode As String = ""

        If gCurrentFormCode = "24Q" Then
            strfiledetailtype = "SL1"
        ElseIf gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
            strfiledetailtype = "NS1"
        End If

        Try
            ' SDnumberdel is the running record number shared by every SD, S16 and C6A line, so
            ' additions keep counting on from the deletions.
            Dim SDnumberdel As Integer
            Dim SALSLNo As Integer
            Dim taxamtdel As Integer
            Dim SDActioncodedel As String = ""
            Dim Sal_Id_del As String = ""
            Dim Sal_Id_add As String = ""
            Dim SDActioncodeadd As String = ""
            ' Makes sure the target exists before the writer opens it; the StreamWriter then
            ' overwrites any earlier content rather than appending to it.
            If File.Exists(ssourcefile) = False Then
                Dim fs As New FileStream(ssourcefile, FileMode.Create, FileAccess.Write)
                fs.Close()
                fs.Dispose()
            Else
            End If


            F = New StreamWriter(ssourcefile)
            ' GetFileHeader supplies the first line, and the batch line written next carries the
            ' literal record number 2.
            F.WriteLine(GetFileHeader(gCurrentFormCode, version))

            ' CDbl throws on a blank or DBNull gross income. That sends control to the Catch
            ' before any batch line is written, and the method returns False.
            For i As Integer = 0 To DtSalaryR.Rows.Count - 1
                TotDeduction = TotDeduction + CDbl(DtSalaryR.Rows(i)("Gross total income (total of columns 334 and 335)"))
            Next

            ' The listed versions share one batch layout that writes the organisation's employee
            ' type directly, while 2.126 maps that type and ends with a shorter run of empty
            ' fields. Any other version writes no batch line at all, yet detail numbering still
            ' starts at 3.
            If version = "2.128" Or version = "2.129" Or version = "3.0" Or version = "2.130" Or version = "3.2" Then
                ' The batch line reports the full row count and the summed gross income; for
                ' example, rows of 1000, 2500.5 and 0 give 3 and 3500.50. OChangedPerson becomes Y
                ' only when it reads TRUE after trimming, ignoring case.
                F.WriteLine("2" & HAT & "BH" & HAT & "1" & HAT & HAT & gCurrentFormCode & HAT & "C4" & HAT & HAT & RegularAckNo & HAT & PreviousAckNo & HAT & HAT & HAT &
                 Convert.ToString(FillingOrganizationObject.OTan) & HAT & Convert.ToString(FillingOrganizationObject.OTan) & HAT & HAT & HAT &
                 FormatedAssessmentYear() & HAT & FormatedFinancialYear() & HAT & "Q" & gCurrentQuarter & HAT &
                   Convert.ToString(FillingOrganizationObject.Oname) & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                 Trim(FillingOrganizationObject.GetEmployeeType()) & HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & DtSalaryR.Rows.Count & HAT & Format(TotDeduction, "0.00") & HAT &
                 IIf(UCase(Trim(FillingOrganizationObject.OChangedPerson)) = "TRUE", "Y", "N") &
                 HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT)
            ElseIf version = "2.126" Then
                Dim strpan As String = ""
                If Convert.ToString(FillingOrganizationObject.OPan) = "PANNOTREQD" Then
                    strpan = ""
                Else
                    strpan = Convert.ToString(FillingOrganizationObject.OPan)
                End If
                Dim strOrganizationType As String = ""
                ' Employee type A or S maps to C; anything else, including a blank type, maps to
                ' O.
                If Trim(FillingOrganizationObject.GetEmployeeType()) = "A" Or Trim(FillingOrganizationObject.GetEmployeeType()) = "S" Then
                    strOrganizationType = "C"
                Else
                    strOrganizationType = "O"
                End If
                F.WriteLine("2" & HAT & "BH" & HAT & "1" & HAT & HAT & gCurrentFormCode & HAT & "C4" & HAT & HAT & RegularAckNo & HAT & PreviousAckNo & HAT & HAT & HAT &
                 Convert.ToString(FillingOrganizationObject.OTan) & HAT & Convert.ToString(FillingOrganizationObject.OTan) & HAT & HAT & HAT &
                 FormatedAssessmentYear() & HAT & FormatedFinancialYear() & HAT & "Q" & gCurrentQuarter & HAT &
                   Convert.ToString(FillingOrganizationObject.Oname) & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                  strOrganizationType & HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & HAT & HAT & HAT &
                 HAT & DtSalaryR.Rows.Count & HAT & Format(TotDeduction, "0.00") & HAT &
                 IIf(UCase(Trim(FillingOrganizationObject.OChangedPerson)) = "TRUE", "Y", "N") &
                 HAT & HAT)
            End If

            ' SALSLNo carries over between rows, so a row without a stored serial takes the
            ' previous serial plus one. SDnumberdel starts at 2 so that the first detail line gets
            ' number 3.
            SALSLNo = 0
            SDnumberdel = 2

            For i As Integer = 0 To DtSalaryR.Rows.Count - 1
                ' The type comparison trims the value and ignores case, so ' DELETE ' matches
                ' here.
                If Trim(DtSalaryR.Rows(i)("Select Type")).ToLower = "Delete".Trim.ToLower Then
                    Sal_Id_del = DtSalaryR.Rows(i)("Sal_ID")
                    SDActioncodedel = DtSalaryR.Rows(i)("Write 'W' for Women,'S' for senior citizen and 'G' for others")
                    ' Deletions accept a zero gross income, whereas additions below need it to be
                    ' positive. Val reads non-numeric text as 0, so such a row is still written as
                    ' a delete.
                    If Val(DtSalaryR.Rows(i)("Gross total income (total of columns 334 and 335)")) >= 0 Then
                        SDnumberdel = SDnumberdel + 1

                        ' A positive stored sd_fvu_sdno_ is reused as the serial, so the delete
                        ' points at that record. Otherwise serials continue from the last one; for
                        ' example, a stored 7 followed by a row without one gives 8.
                        If Val(DtSalaryR.Rows(i)("sd_fvu_sdno_")) > 0 Then
                            SALSLNo = CInt(CDbl(DtSalaryR.Rows(i)("sd_fvu_sdno_")))
                        Else
                            SALSLNo = SALSLNo + 1
                        End If

                        strSalActionCode = "D"
                        ' A delete record carries only the serial, the action code D and the gross
                        ' income, which is written twice in adjacent fields with two decimals.
                        F.WriteLine(SDnumberdel & HAT &
                                    "SD" & HAT &
                                    "1" & HAT &
                                    SALSLNo & HAT &
                                    strSalActionCode & HAT &
                                    "" & HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                    Format(Val(DtSalaryR.Rows(i)("Gross total income (total of columns 334 and 335)")), "0.00") & HAT &
                                    Format(Val(DtSalaryR.Rows(i)("Gross total income (total of columns 334 and 335)")), "0.00") & HAT &
                                    HAT &
                                    HAT &
                                    HAT &
                                   HAT &
                                   HAT &
                                   HAT &
                                   HAT &
                                   HAT &
                                   HAT &
                                   HAT &
                                   HAT &
                                   HAT &
                                   HAT)
                        taxamtdel = 0


                    End If

                End If
            Next

            For i As Integer = 0 To DtSalaryR.Rows.Count - 1
                ' The add pass runs only after every delete has been written, so added records
                ' always get higher record numbers than deleted ones.
                If Trim(DtSalaryR.Rows(i)("Select Type")).ToLower = "Add".Trim.ToLower Then
                    Sal_Id_add = DtSalaryR.Rows(i)("Sal_ID")
                    SDActioncodeadd = DtSalaryR.Rows(i)("Write 'W' for Women,'S' for senior citizen and 'G' for others")
                    ' Rows whose gross income is zero or non-numeric are skipped entirely, along
                    ' with their S16 and C6A sub-records.
                    If Val(DtSalaryR.Rows(i)("Gross total income (total of columns 334 and 335)")) > 0 Then
                        SDnumberdel = SDnumberdel + 1
                        If Val(DtSalaryR.Rows(i)("sd_fvu_sdno_")) > 0 Then
                            SALSLNo = CInt(CDbl(DtSalaryR.Rows(i)("sd_fvu_sdno_")))
                        Else
                            SALSLNo = SALSLNo + 1
                        End If

                        strSalActionCode = "A"
                        ' Columns 2, 5 and 6 are read by position rather than by name, so
                        ' reordering DtSalaryR changes what lands in those fields. The
                        ' 16(ii)+16(iii) field is 2 when their sum is positive and 0 otherwise,
                        ' matching the two S16 lines written next; for example, 2400 and 0 give 2
                        ' and 2400.00.
                        F.WriteLine(SDnumberdel & HAT &
                                    "SD" & HAT &
                                    "1" & HAT &
                                    SALSLNo & HAT &
                                    strSalActionCode & HAT &
                                    HAT &
                                    DtSalaryR.Rows(i)("Permanent Account No of Employee").ToString & HAT &
                                    HAT &
                                    DtSalaryR.Rows(i)(2).ToString & HAT &
                                   SDActioncodeadd & HAT &
                                   FormatDate_ddmmyyyy(DtSalaryR.Rows(i)(5)) & HAT &
                                    FormatDate_ddmmyyyy(DtSalaryR.Rows(i)(6)) & HAT &
                                    Format(Val(Convert.ToString(DtSalaryR.Rows(i)("Total Amount of Salary"))), "0.00") & HAT &
                                    HAT &
                                    IIf((Val(DtSalaryR.Rows(i)("total Deductions under section 16(ii)")) + Val(DtSalaryR.Rows(i)("total Deductions under section 16(iii)"))) > 0, 2, 0) & HAT &
                                    Format((Val(DtSalaryR.Rows(i)("total Deductions under section 16(ii)")) + Val(DtSalaryR.Rows(i)("total Deductions under section 16(iii)"))), "0.00") & HAT &
                                    Format(Val(DtSalaryR.Rows(i)("Income chargeable under the head 'Salaries' (Column 332 minus 333)")), "0.00") & HAT &
                                   Format(Val(DtSalaryR.Rows(i)("Income (including loss from house property) under any head other than income under the head 'Salaries' offered for TDS [Section 192(2b)]")), "0.00") & HAT &
                                   Format(Val(DtSalaryR.Rows(i)("Gross total income (total of columns 334 and 335)")), "0.00") & HAT &
                                   HAT &
                                   Format(countChapVIA(Sal_Id_add), "0") & HAT &
                                    Format(Val(DtSalaryR.Rows(i)("Total amount deductible under ChapterVI-A (Total of columns 337 and 338)")), "0.00") & HAT &
                                    Format(Val(DtSalaryR.Rows(i)("Total taxable income (Column 336 minus  Column 339 )")), "0.00") & HAT &
                                    Format(Val(DtSalaryR.Rows(i)("Total tax -(i)  income tax on total income")), "0.00") & HAT &
                                     Format(Val(DtSalaryR.Rows(i)("(ii) surcharge")), "0.00") & HAT &
                                    Format(Val(DtSalaryR.Rows(i)("(iii) Education Cess and SHEC")), "0.00") & HAT &
                                    Format(Val(DtSalaryR.Rows(i)("Income-tax relief under section 89,when salary etc., is paid in arrears or in advance")), "0.00") & HAT &
                                  Format(Val(DtSalaryR.Rows(i)("Net tax payable (Columns 341+342+343-344)")), "0.00") & HAT &
                                 Format(Val(DtSalaryR.Rows(i)("Total amount of tax deducted at source for the whole year [aggregate of the amount in column 322 of Annexure I for all the four auarters in respect of each employee")), "0.00") & HAT &
                                Format(Val(DtSalaryR.Rows(i)("Shortfall in tax deduction(+)/Excess tax deduction(-)[column 345 minus column 346]")), "0.00") & HAT &
                                 HAT & HAT & HAT)

                        ' sn16 restarts for each employee. Both S16 lines are written whenever the
                        ' sum is positive, even if one of the two amounts is 0.
                        Dim sn16 As Integer = 0
                        If Val(DtSalaryR.Rows(i)("total Deductions under section 16(ii)")) + Val(DtSalaryR.Rows(i)("total Deductions under section 16(iii)")) > 0 Then

                            SDnumberdel = SDnumberdel + 1
                            sn16 = sn16 + 1
                            F.WriteLine(SDnumberdel & HAT &
                                "S16" & HAT &
                                "1" & HAT &
                                 SALSLNo & HAT &
                                 sn16 & HAT &
                                "16(ii)" & HAT &
                                  Format(Val(DtSalaryR.Rows(i)("total Deductions under section 16(ii)")), "0.00") & HAT)


                            SDnumberdel = SDnumberdel + 1
                            sn16 = sn16 + 1
                            F.WriteLine(SDnumberdel & HAT &
                                "S16" & HAT &
                                "1" & HAT &
                                 SALSLNo & HAT &
                                 sn16 & HAT &
                                "16(iii)" & HAT &
                                  Format(Val(DtSalaryR.Rows(i)("total Deductions under section 16(iii)")), "0.00") & HAT)

                        End If
                        ' This block runs only when the non-others sum or the others sum is
                        ' positive, so a positive 80CCF sum alone writes no C6A line. Each
                        ' SumChapVIA helper is keyed by this row's Sal_ID and is called again for
                        ' every line that uses it.
                        If SumChapVIANonOthers(Sal_Id_add) > 0 Or SumChapVIAOthers(Sal_Id_add) > 0 Then

                            ' snChapVI restarts for each employee and counts only the C6A lines
                            ' actually written; for example, no 80CCE amount plus a positive
                            ' OTHERS amount gives OTHERS the serial 1.
                            Dim snChapVI As Integer = 0
                            Dim val80 As Double = CDbl(SumChapVIANonOthers(Sal_Id_add))
                            ' The 80CCE amount is capped at 100000, so 150000 is written as
                            ' 100000.00 while 60000 is kept as it is.
                            If val80 > 100000 Then
                                val80 = 100000
                            End If

                            If val80 > 0 Then


                                SDnumberdel = SDnumberdel + 1
                                snChapVI = snChapVI + 1
                                F.WriteLine(SDnumberdel & HAT &
                                            "C6A" & HAT &
                                            "1" & HAT &
                                             SALSLNo & HAT &
                                             snChapVI & HAT &
                                             "80CCE" & HAT &
                                              Format(val80, "0.00") & HAT)
                            End If

                            If SumChapVIACCF(Sal_Id_add) > 0 Then
                                SDnumberdel = SDnumberdel + 1
                                snChapVI = snChapVI + 1
                                F.WriteLine(SDnumberdel & HAT &
                                            "C6A" & HAT &
                                            "1" & HAT &
                                             SALSLNo & HAT &
                                            snChapVI & HAT &
                                             "80CCF" & HAT &
                                              Format(SumChapVIACCF(Sal_Id_add), "0.00") & HAT)
                            End If

                            If SumChapVIAOthers(Sal_Id_add) > 0 Then
                                SDnumberdel = SDnumberdel + 1
                                snChapVI = snChapVI + 1
                                F.WriteLine(SDnumberdel & HAT &
                                            "C6A" & HAT &
                                            "1" & HAT &
                                             SALSLNo & HAT &
                                            snChapVI & HAT &
                                             "OTHERS" & HAT &
                                              Format(SumChapVIAOthers(Sal_Id_add), "0.00") & HAT)
                            End If


                        End If

                    End If

                End If
            Next

            ' Status is set only after the writer closes, so any failure before this point leaves
            ' it False.
            F.Close()
            Status = True
        Catch Ex As Exception
            ' The partly written file stays on disk; only the writer is released before the error
            ' is logged.
            If F IsNot Nothing Then F.Close()
            clsloggerDAL.getErrorMsg(Ex)
        End Try

        Return Status
    End Function
#End Region

    '' Find(PAN not available as on date of Filing)
#Region " Find(PAN not available as on date of Filing) for 26Q,27Q "
    ''' <summary>
    ''' Writes a C5 correction. The organisation line comes from GetOrgLinePANUPDATE, then challan
    ''' (CD) lines each followed by their deductee (DD) lines, then one SD line per salary row. The
    ''' header and organisation line are both driven by gCurrentFormCode1.
    ''' </summary>
    Public Function filingpanupdate(ByVal gCurrentQuarter As String, ByVal gCurrentFormCode As String, ByVal ssourcefile As String, ByVal DtDeducteeR As DataTable, _
    ByVal gCurrentFormCode1 As String, ByVal dtchallanR As DataTable, ByVal totamount As Double, ByVal prindex As Integer, _
    ByVal RegularAckNo As String, ByVal PreviousAckNo As String, ByVal Orgflag As String, ByVal dtSal As DataTable, Optional ByVal version As String = "3.2") As Boolean


        Dim Status As Boolean = False
        Dim Acctype As String = ""
        Dim F As StreamWriter = Nothing
        Dim TotalBookEntry As Integer = 0
        Dim Unmatched As Integer = 0
        Dim CHALLANSLNO As Integer = 0
        Dim SALSLNo As Integer = 0
        Dim ONA1 As Double = 0
        Dim ONB1 As Double = 0
        Try
            If File.Exists(ssourcefile) = False Then
                Dim fs As New FileStream(ssourcefile, FileMode.Create, FileAccess.Write)
                fs.Close()
                fs.Dispose()
            Else
            End If
            F = New StreamWriter(ssourcefile)
            F.WriteLine(GetFileHeader(gCurrentFormCode1, version))
            ' The counts passed here are the full row counts of all three tables, whereas challan
            ' and deductee lines are written only when DtDeducteeR has rows.
            F.WriteLine(GetOrgLinePANUPDATE(True, False, "C5", prindex, RegularAckNo, PreviousAckNo, gCurrentFormCode1, gCurrentQuarter, Orgflag, dtchallanR.Rows.Count, totamount, dtSal.Rows.Count, DtDeducteeR.Rows.Count, version))

            ' A single counter numbers every CD, DD and SD line in file order, so the first record
            ' after the organisation line gets 3.
            CHALLANSLNO = 2
            'Write Deductee Required 
            If DtDeducteeR.Rows.Count > 0 Then
                'challan
                If dtchallanR.Rows.Count > 0 Then
                    For i As Integer = 0 To dtchallanR.Rows.Count - 1
                        ' deducode counts the deductee rows whose Column4 equals this challan's
                        ' column4. Single quotes are doubled because DataTable.Select parses the
                        ' filter as an expression, so a value like AB'C becomes 'AB''C'.
                        Dim deducode As Integer = DtDeducteeR.Select("Column4 = '" & dtchallanR.Rows(i)("column4").ToString.Replace("'", "''") & "'").Length

                        CHALLANSLNO = CHALLANSLNO + 1


                        ' Fields are taken by position. CStr on a DBNull at index 26 or 36 throws,
                        ' which ends in the Catch with False. Slashes are removed from index 17,
                        ' so 12/34/56 becomes 123456. Index 36 is written only for version 3.2;
                        ' other versions leave that field empty.
                        F.Write(CHALLANSLNO & HAT &
                        "CD" & HAT &
                        "1" & HAT &
                        Trim(dtchallanR.Rows(i)(3)) & HAT &
                        deducode & HAT &
                        "N" & HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        Trim(dtchallanR.Rows(i)(11)) & HAT &
                        HAT &
                        Trim(dtchallanR.Rows(i)(13)) & HAT &
                        HAT &
                        Trim(dtchallanR.Rows(i)(15)) & HAT &
                        HAT &
                        Trim(Replace(dtchallanR.Rows(i)(17), "/", "")) & HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        CStr(dtchallanR.Rows(i)(26)) &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        HAT &
                        IIf(version = "3.2", CStr(dtchallanR.Rows(i)(36)), "") &
                        HAT &
                        HAT)
                        ' The challan record is built with Write, so this empty WriteLine supplies
                        ' its line ending.
                        F.WriteLine("")

                        ' Deductees are matched to the challan by comparing field index 3 as
                        ' strings, scanning the whole table for each challan. A deductee that
                        ' matches no challan is never written, and one that matches several
                        ' challans is written under each of them.
                        For d As Integer = 0 To DtDeducteeR.Rows.Count - 1

                            If Convert.ToString(dtchallanR.Rows(i)(3)) = Convert.ToString(DtDeducteeR.Rows(d)(3)) Then

                                CHALLANSLNO = CHALLANSLNO + 1
                                ' The amounts at indexes 16 and 18 go through CDbl, so a blank
                                ' value there throws and aborts the rest of the file.
                                F.WriteLine(CHALLANSLNO & HAT &
                                            "DD" & HAT &
                                            "1" & HAT &
                                            CStr(DtDeducteeR.Rows(d)(3)) & HAT &
                                            Convert.ToString(DtDeducteeR.Rows(d)(4)) & HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            CStr(DtDeducteeR.Rows(d)(9)) & HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            Format(CDbl(DtDeducteeR.Rows(d)(16)), "0.00") & HAT &
                                            HAT &
                                            Format(CDbl(DtDeducteeR.Rows(d)(18)), "0.00") & HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT &
                                            HAT)


                            End If


                        Next
                    Next
                End If
            End If
            ' Salary rows are written after all challans and need no matching. Each becomes an SD
            ' line filled only from indexes 3, 6 and 18.
            If dtSal.Rows.Count > 0 Then
                For i As Integer = 0 To dtSal.Rows.Count - 1


                    CHALLANSLNO = CHALLANSLNO + 1
                    F.WriteLine(CHALLANSLNO & HAT &
                                "SD" & HAT &
                                "1" & HAT &
                                CStr(dtSal.Rows(i)(3)) & HAT &
                                HAT &
                                HAT &
                                CStr(dtSal.Rows(i)(6)) & HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                 CStr(dtSal.Rows(i)(18)) &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                HAT &
                                 HAT &
                                 HAT)

                Next

            End If

            F.Close()
            ' Status becomes True only when every record was written and the writer closed without
            ' an error.
            Status = True


        Catch ex As Exception
            ' The exception is logged and swallowed, so the caller sees only the False result.
            clsloggerDAL.getErrorMsg(ex)

        End Try
        ' Releases the writer on the failure path as well, since the Catch block here does not
        ' close it.
        If F IsNot Nothing Then F.Close()
        Return Status
    End Function
#End Region

End Class
