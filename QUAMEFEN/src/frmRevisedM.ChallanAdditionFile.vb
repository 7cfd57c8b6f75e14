' Writes one batch of caret-separated text records to the shared writer sr: a single BH header
' line, then for each challan row of DTC9 a CD line followed by one DD line per active deductee
' transaction linked to that challan. Line numbers (ilno), the batch number (iBHno) and the
' challan serial (j) are carried in shared fields and local counters, so the header must be
' written before any CD line, and each CD line before its own DD lines. Challan amounts come from
' DTC9, and per-deductee amounts come from a single query that is reused for every challan. Option
' Compare Text makes every = and Select Case string comparison here case-insensitive, so "FALSE"
' also matches "False".
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Appends records to sr and never opens or closes it. Any exception is logged and reported,
    ''' and lines already written stay in the writer.
    ''' </summary>
    Private Sub GenrateFile_C9()
        Try
            Dim BatchHdr As StringBuilder

            If (ilno > 0) Then
                ilno += 1
                iBHno += 1

            Else
                iBHno = 0
                ilno += 1
                iBHno += 1
            End If

            BatchHdr = New StringBuilder

            sStr = ""
            iChallanLineNo = 0
            Dim i, j As Integer

            totamount = 0
            For i = 0 To DTC9.Rows.Count - 1
                totamount = totamount + Val(DTC9.Rows(i)("TaxActuallyDeposited"))
            Next

            ChallanCount = 0
            ' With no challan rows, the count is zero, and the IIf in the header writes an empty
            ' field instead of "0".
            If DTC9.Rows.Count > 0 Then
                ChallanCount = DTC9.Rows.Count
            Else
                ChallanCount = 0
            End If
            Dim GSTN As String = String.Empty

            ' GSTN ends up as the trimmed organisation value, or as an empty string when that
            ' value is blank.
            If IsDBNull(dtOrg.Rows(0)("Gstinno").ToString) Or dtOrg.Rows(0)("Gstinno").ToString = "" Then
                GSTN = ""
            Else
                GSTN = Trim(dtOrg.Rows(0)("Gstinno").ToString)
            End If

            ' The file version chooses the header layout. "2.132" appears in both Case lists, and
            ' Select Case takes only the first match, so 2.132 uses the first layout.
            Select Case (VersionRevised)
                Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8", "4.4"
                    Dim OrgTypec9_128 As String = Trim(dtOrg.Rows(0)("OrgType").ToString)
                    Dim OrgmbNo128 As String

                    If (VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4" Or VersionRevised = "3.5" Or VersionRevised = "3.6") Then
                        OrgmbNo128 = Trim(dtOrg.Rows(0)("prmobileno").ToString)
                    Else
                        OrgmbNo128 = ""
                    End If

                    ' In this layout, the TAN is written twice and the state code is padded to two
                    ' digits, so code 7 becomes "07". The organisation type is copied as stored,
                    ' and the GSTN sits near the end of the line.
                    sr.WriteLine(ilno & "^BH^" & iBHno & "^" & IIf(ChallanCount = 0, "", ChallanCount) & "^" & gCurrentFormCode & "^C9^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^^" & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString) & "^" & "^" & "^" & "^" & "^" & "^" & "^" & IIf(Len(CStr(stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString))))) = 1, "0" & CStr(stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString)))), (stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString))))) & "^^^^^^" & Trim(dtOrg.Rows(0)("OrgType").ToString) & "^^^^^^^^^^^^^^^" & Format(Val(totamount), "0.00") & "^^^^N^^" & "^^^^^^" & dtOrg.Rows(0)("PRPan").ToString & "^^^^^^^^^^" & GSTN & "^^^")

                Case "2.126", "2.132", "2.133", "2.134", "2.135", "2.136", "2.137", "2.138", "2.139", "2.140"

                    pan = ""
                    EmplrType = ""
                    Dim orgtypec9_128 As String

                    ' The comparison is already case-insensitive, so the ToUpper call only affects
                    ' the value kept in pan.
                    If Convert.ToString(dtOrg.Rows(0)("Pan").ToString).ToUpper = "PANNOTREQD" Then
                        pan = ""
                    Else
                        pan = Convert.ToString(dtOrg.Rows(0)("Pan").ToString).ToUpper

                    End If

                    orgtypec9_128 = Convert.ToString(dtOrg.Rows(0)("OrgType").ToString).ToUpper

                    ' Organisation types A and S map to employer type "C", and every other type,
                    ' including blank, maps to "O". In this layout, that letter takes the place of
                    ' the state code and organisation type fields.
                    Select Case (orgtypec9_128)
                        Case "A", "S"
                            EmplrType = "C"
                        Case Else
                            EmplrType = "O"
                    End Select

                    sr.WriteLine(ilno & "^BH^" & iBHno & "^" & IIf(ChallanCount = 0, "", ChallanCount) & "^" & gCurrentFormCode & "^C9^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^^" & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString) & "^" & "^^^^^^^^^^^^^" & EmplrType & "^^^^^^^^^^^^^^^" & Format(Val(totamount), "0.00") & "^^^^N^^" & "^^^^^^" & dtOrg.Rows(0)("PRPan").ToString & "^^^^^^^^^^" & GSTN & "^^^")

            End Select

            j = 0

            Dim dtTable As New DataTable

            str = ""

            ' The query loads every active transaction whose challan belongs to this organisation,
            ' year, form and revised quarter. It runs once, and both inner loops scan the result.
            ' Single quotes in the text values are doubled so they stay inside the SQL literals.
            str = "Select * from DeducteeTransactionsRevised where challanid in (select challanid from HeadEntryTaxDepositRevised where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'  and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and CH_Qtr = " & RevisedQtr & "  and  RecordFlag='A' ) and RecordFlag='A' "

            dtTable = ReturnDT(str)


            ' Each challan advances ilno once for its CD line. Each of its deductee rows advances
            ' ilno again, so line numbers stay consecutive across the batch.
            For ik = 0 To DTC9.Rows.Count - 1
                ilno += 1

                Dim dblITaxUsr1 As Double = 0.0
                Dim daSrcgAmtUser1 As Double = 0.0
                Dim dblEDCSHECAmtUser1 As Double = 0.0
                Dim dblITaxUser1 As Double = 0.0
                Dim dblCessUser1 As Double = 0.0
                Dim dblInterestUser1 As Double = 0.0
                Dim ECSHECAmt As Double = 0.0

                ' The user-side totals are summed over the matching transactions only.
                ' dblITaxUser1 accumulates TotalTaxDeposited, dblInterestUser1 accumulates
                ' TotalTaxDeductedorcollected, dblITaxUsr1 accumulates TDSAmtuser, and
                ' dblEDCSHECAmtUser1 adds the two cess columns together. All of these are written
                ' in the trailing group of the CD line.
                For jk = 0 To dtTable.Rows.Count - 1

                    If Convert.ToString(DTC9.Rows(ik)("Challanid").ToString) = Convert.ToString(dtTable.Rows(jk)("Challanid")) Then
                        dblITaxUser1 = Val(dblITaxUser1) + dtTable.Rows(jk)("TotalTaxDeposited")
                        dblInterestUser1 = Val(dblInterestUser1) + dtTable.Rows(jk)("TotalTaxDeductedorcollected")

                        dblITaxUsr1 = Val(dblITaxUsr1) + dtTable.Rows(jk)("TDSAmtuser")
                        daSrcgAmtUser1 = Val(daSrcgAmtUser1) + dtTable.Rows(jk)("SurchargeAmtUser")
                        dblEDCSHECAmtUser1 = Val(dblEDCSHECAmtUser1) + (CDbl(dtTable.Rows(jk)("ECAmtUser")) + CDbl(dtTable.Rows(jk)("ShecAmtUser")))
                        dblCessUser1 = Val(dblCessUser1) + dtTable.Rows(jk)("Interest")
                    End If

                Next

                Dim varCD_DateTaxDeposited As String = ""
                Dim varCD_DateTaxDeposited1 As String = ""
                ' An empty DateDeposit leaves the date field blank. Otherwise, the value is
                ' reformatted by FormatDate_ddmmyyyyRevised.
                If Len(DTC9.Rows(ik)("DateDeposit").ToString) > 0 Then
                    varCD_DateTaxDeposited = FormatDate_ddmmyyyyRevised(DTC9.Rows(ik)("DateDeposit"))
                Else
                    varCD_DateTaxDeposited = ""
                End If
                If Len(DTC9.Rows(ik)("DateDeposit").ToString) > 0 Then
                    varCD_DateTaxDeposited1 = FormatDate_ddmmyyyyRevised(DTC9.Rows(ik)("DateDeposit"))
                Else
                    varCD_DateTaxDeposited1 = ""
                End If


                ' The highest stored challan sequence for this organisation, year, form and
                ' quarter is read on every pass, but j uses it only for the first challan. After
                ' that, j just increments. For example, with a maximum of 4, three challans are
                ' numbered 5, 6 and 7.
                iChallanLineNo = Val(GetScalarValue("Select Max(FVU_CH_Sequenceno) from HeadEntryTaxDepositRevised where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'  and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and CH_Qtr = " & RevisedQtr & ""))

                If j > 0 Then
                    j = j + 1
                Else
                    j = iChallanLineNo + 1
                End If


                Dim ietd As Integer = 0

                ' This count is filtered by RecordFlag but not by quarter, so it covers every
                ' active transaction of the challan for this org, year and form.
                ietd = Val(GetScalarValue("Select count(Challanid) from DeducteeTransactionsRevised where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and Challanid='" & Replace(DTC9.Rows(ik)("Challanid").ToString, "'", "''") & "'  and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and RecordFlag='A' "))


                ' Education cess and secondary and higher education cess are reported together as
                ' one figure.
                Dim EduCess As Double = CDbl(DTC9.Rows(ik)("EducationCess")) + CDbl(DTC9.Rows(ik)("Shec"))

                Dim NILlChallan As String = ""

                ' A challan is nil ("Y") only when every listed amount is zero. From year 2012
                ' onward, FeeDep must also be zero.
                Select Case gCurrentFinyear
                    Case Is >= 2012
                        If CDbl(DTC9.Rows(ik)("IncomeTax")) = 0 And CDbl(DTC9.Rows(ik)("Surcharge")) = 0 And EduCess = 0 And CDbl(DTC9.Rows(ik)("Interest")) = 0 And CDbl(DTC9.Rows(ik)("Others")) = 0 And CDbl(DTC9.Rows(ik)("TaxActuallyDeposited")) = 0 And CDbl(DTC9.Rows(ik)("FeeDep")) = 0 Then
                            NILlChallan = "Y"
                        Else
                            NILlChallan = "N"
                        End If
                    Case Else
                        If CDbl(DTC9.Rows(ik)("IncomeTax")) = 0 And CDbl(DTC9.Rows(ik)("Surcharge")) = 0 And EduCess = 0 And CDbl(DTC9.Rows(ik)("Interest")) = 0 And CDbl(DTC9.Rows(ik)("Others")) = 0 And CDbl(DTC9.Rows(ik)("TaxActuallyDeposited")) = 0 Then
                            NILlChallan = "Y"
                        Else
                            NILlChallan = "N"
                        End If
                End Select


                ' The challan number goes into the first slot when BookEntry is FALSE and into the
                ' second slot when it is TRUE, and both slots are blank for nil challans. The BSR
                ' code is left-padded with zeros to 7 characters, so "123" becomes "0000123". The
                ' section code is written only before 2013, with 94LA reported as 94L.
                sr.Write(ilno & "^CD^" & iBHno & "^" & j & "^" & ietd & "^" & NILlChallan & "^^^^^^" & IIf(NILlChallan = "Y", "", IIf(DTC9.Rows(ik)("BookEntry").ToString.ToUpper = "FALSE", DTC9.Rows(ik)("Challanno").ToString, "")) & "^^" & IIf(NILlChallan = "Y", "", IIf(DTC9.Rows(ik)("BookEntry").ToString.ToUpper = "TRUE", DTC9.Rows(ik)("Challanno").ToString, "")) & "^^" & Trim(DTC9.Rows(ik)("BSRCODE").ToString.PadLeft(7, "0")) & "^^" & varCD_DateTaxDeposited & "^^^" & IIf(gCurrentFinyear >= 2013, "", IIf(CStr(DTC9.Rows(ik)("SectionCode")) = "94LA", "94L", CStr(DTC9.Rows(ik)("SectionCode")))) & "^" & Format(CDbl(DTC9.Rows(ik)("IncomeTax")), "0.00") & "^" & Format(CDbl(DTC9.Rows(ik)("Surcharge")), "0.00") & "^" & Format(EduCess, "0.00") & "^" & Format(CDbl(DTC9.Rows(ik)("Interest")), "0.00") & "^" & Format(CDbl(DTC9.Rows(ik)("Others")), "0.00") & "^" & Format(CDbl(DTC9.Rows(ik)("TaxActuallyDeposited")), "0.00") & "^^" & Format(dblITaxUser1, "0.00") & "^" & Format(dblITaxUsr1, "0.00") & "^" & Format(daSrcgAmtUser1, "0.00") & "^" & Format(dblEDCSHECAmtUser1, "0.00") & "^" & Format(dblInterestUser1, "0.00") & "^" & Format(CDbl(DTC9.Rows(ik)("Interest1")), "0.00") & "^" & Format(CDbl(DTC9.Rows(ik)("Others1")), "0.00"))
                ' From 2013 onward the cheque field is empty. Before 2013, a challan that is not a
                ' book entry writes its cheque number, or "0" when that number is shorter than two
                ' characters.
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        sr.Write("^")
                    Case Else
                        If Len(DTC9.Rows(ik)("Chequeno").ToString) < 2 Then
                            sr.Write("^" & IIf(NILlChallan = "Y", "", CStr(IIf(DTC9.Rows(ik)("BookEntry").ToString.ToUpper = "FALSE", "0", ""))))
                        Else
                            sr.Write("^" & IIf(NILlChallan = "Y", "", CStr(IIf(DTC9.Rows(ik)("BookEntry").ToString.ToUpper = "FALSE", CStr(DTC9.Rows(ik)("Chequeno")), ""))))
                        End If
                End Select
                Dim bookentry As String = String.Empty
                ' Both branches produce the same result: "N" when BookEntry is FALSE, "Y"
                ' otherwise, and blank for a nil challan. The year therefore does not change this
                ' flag.
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        bookentry = IIf(NILlChallan = "Y", "", IIf(DTC9.Rows(ik)("BookEntry").ToString.ToUpper = "FALSE", "N", "Y"))
                    Case Else
                        bookentry = IIf(NILlChallan = "Y", "", IIf(DTC9.Rows(ik)("BookEntry").ToString.ToUpper = "FALSE", "N", "Y"))
                End Select

                ' Penalty is written from year 2012 onward. The minor head is written only after
                ' 2012, and only for challans that are neither nil nor book entries.
                sr.WriteLine("^" & bookentry & "^^" & IIf(gCurrentFinyear >= 2012, Format(Val(DTC9.Rows(ik)("Penalty")), "0.00"), "") & "^" & IIf(NILlChallan = "Y", "", IIf(gCurrentFinyear > 2012, CStr(IIf(DTC9.Rows(ik)("BookEntry").ToString.ToUpper = "TRUE", "", Convert.ToString(DTC9.Rows(ik)("MinorHead")))), "")) & "^")
                ' The deductee serial restarts at 1 for every challan and increases after each DD
                ' line.
                Dim Detecee As Integer = 0
                Detecee = Detecee + 1

                '##############################################################################################################
                '############################         DEDUCTEE DETAILS                 ########################################
                '#######################################################################################

                For id = 0 To dtTable.Rows.Count - 1
                    ' Only transactions that belong to the current challan produce DD lines, in
                    ' the order the query returned them.
                    If Convert.ToString(DTC9.Rows(ik)("Challanid")) = Convert.ToString(dtTable.Rows(id)("Challanid")) Then

                        ilno += 1


                        ' The receipt type, PAN and name of the deductee each come from a separate
                        ' lookup by deductee id. The stored receipt type code is converted by
                        ' GetrecpttypeRevised.
                        Dim strrcpt As String = (GetScalarValue("Select RecptType AS [DeducteeType] from DeducteeMasterRevised where deducteeid='" & Replace(Convert.ToString(dtTable.Rows(id)("Deducteeid")), "'", "''") & "' "))
                        Dim RecptType As String = GetrecpttypeRevised(Val(strrcpt))
                        Dim DeducteePan1 As String = (GetScalarValue("Select Pan from DeducteeMasterRevised where deducteeid='" & Replace(Convert.ToString(dtTable.Rows(id)("Deducteeid")), "'", "''") & "' "))
                        Dim DeducteeName1 As String = (GetScalarValue("Select FirstName from DeducteeMasterRevised where deducteeid='" & Replace(Convert.ToString(dtTable.Rows(id)("Deducteeid")), "'", "''") & "' "))

                        Dim dblEDCSHECAmtUser As Double = Val(dtTable.Rows(id)("ECAmtUser")) + Val(dtTable.Rows(id)("ShecAmtUser"))

                        Dim varDD_DateAmountPaid As String = ""
                        Dim varDD_DateTaxDeducted As String = ""

                        If Len(dtTable.Rows(id)("DateAmountPaid").ToString) > 0 Then
                            varDD_DateAmountPaid = FormatDate_ddmmyyyyRevised(dtTable.Rows(id)("DateAmountPaid"))
                        Else
                            varDD_DateAmountPaid = ""
                        End If


                        If Len(dtTable.Rows(id)("DateTaxDeducted").ToString) > 0 Then
                            varDD_DateTaxDeducted = FormatDate_ddmmyyyyRevised(dtTable.Rows(id)("DateTaxDeducted"))
                        Else
                            varDD_DateTaxDeducted = ""
                        End If


                        Dim reasonfornonDeduction As String = ""
                        ' The reason for non-deduction is re-read by challan and transaction id.
                        ' It controls the date blanking below and is written into the DD line.
                        reasonfornonDeduction = GetScalarValue("Select ReasonforNonDeduction from DeducteeTransactionsRevised where challanid='" & Replace(Convert.ToString(dtTable.Rows(id)("Challanid")), "'", "''") & "'and Transactionid = '" & Replace(Convert.ToString(dtTable.Rows(id)("Transactionid")), "'", "''") & "'")

                        Dim DatePaidDeposited As String = ""
                        ' This is the deposit date of the current challan, which only 24Q DD lines
                        ' carry.
                        Dim depValue As Object = GetScalarValue("Select DateDeposit from HeadEntryTaxDepositRevised where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and challanid='" & Replace(Convert.ToString(DTC9.Rows(ik)("Challanid")), "'", "''") & "' and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and CH_Qtr = " & RevisedQtr & "")
                        If Len(Convert.ToString(depValue)) > 0 Then DatePaidDeposited = FormatDate_ddmmyyyyRevised(depValue)


                        Dim varDD_SectionCode As String = ""
                        Dim varDD_BookEntry As String = ""

                        ' From 2013 onward, 94LA becomes 94L, and the 94I family is resolved
                        ' through Option1: "6" gives 4IA and "7" gives 4IB. Any other Option1
                        ' value leaves the section empty. Before 2013, the section is blank, and a
                        ' book-entry flag is written for every form except 24Q.
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                If dtTable.Rows(id)("SectionCode").ToString.ToUpper = "94LA" Then
                                    varDD_SectionCode = "94L"
                                ElseIf dtTable.Rows(id)("SectionCode").ToString.ToUpper = "94I" Or dtTable.Rows(id)("SectionCode").ToString.ToUpper = "4IA" Or dtTable.Rows(id)("SectionCode").ToString.ToUpper = "4IB" Then
                                    Select Case dtTable.Rows(id)("Option1").ToString
                                        Case "6"
                                            varDD_SectionCode = "4IA"
                                        Case "7"
                                            varDD_SectionCode = "4IB"
                                    End Select
                                Else
                                    varDD_SectionCode = dtTable.Rows(id)("SectionCode").ToString.ToUpper
                                End If
                                varDD_BookEntry = ""
                            Case Else
                                varDD_SectionCode = ""
                                varDD_BookEntry = IIf(gCurrentFormCode = "24Q", "", IIf(dtTable.Rows(id)("BookEntry").ToString.ToUpper = "FALSE", "N", "Y"))
                        End Select

                        ' A nil challan never carries a deduction date on its deductee lines.
                        If NILlChallan = "Y" Then
                            varDD_DateTaxDeducted = ""
                        End If

                        ' For forms other than 24Q, a transaction with zero tax deposited loses
                        ' both its deposit date and its deduction date. For 24Q, only reason "T"
                        ' clears the deduction date.
                        If gCurrentFormCode <> "24Q" Then
                            If dtTable.Rows(id)("TotalTaxDeposited") = 0 Then
                                DatePaidDeposited = ""
                                varDD_DateTaxDeducted = ""
                                varDD_DateTaxDeducted = IIf(dtTable.Rows(id)("Reasonfornondeduction") = "A", "", varDD_DateTaxDeducted)
                            End If
                        Else
                            '12BBB
                            varDD_DateTaxDeducted = IIf(reasonfornonDeduction = "T", "", varDD_DateTaxDeducted)
                        End If

                        ' Reason "T" clears the deduction date for every form, whichever branch
                        ' ran above.
                        varDD_DateTaxDeducted = IIf(reasonfornonDeduction = "T", "", varDD_DateTaxDeducted)

                        Dim DeducteePAnAttachment As String = ""
                        ' The PAN reference number is looked up for this deductee in the revised
                        ' quarter. Both branches of the IIf below write it, whatever the reason.
                        DeducteePAnAttachment = GetScalarValue("Select PanRefNumber From DeducteeMasterRevised Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(dtTable.Rows(id)("DeducteeID").ToString, "'", "''") & "' AND Quarter = " & RevisedQtr)

                        ' 24Q lines carry the sequence number and challan deposit date. Other
                        ' forms carry the receipt type and a rate formatted "0.0000". 27EQ adds
                        ' the purchase value. The DTAA rate, nature of remittance, acknowledgement
                        ' and country fields are left blank only when the form is not 27Q and the
                        ' year is 2012 or earlier. The above-threshold amounts appear only for
                        ' sections 94N and 4NF.
                        sr.WriteLine(ilno & "^DD^" & iBHno & "^" & j & "^" & Convert.ToString(Detecee) & "^O^" & IIf(gCurrentFormCode = "24Q", CStr(dtTable.Rows(id)("DD_fvu_dd_sequenceno")), "") & "^" & IIf(gCurrentFormCode <> "24Q", RecptType, "") & "^^" & DeducteePan1.ToUpper & "^^" & IIf(reasonfornonDeduction = "C", DeducteePAnAttachment, DeducteePAnAttachment) & "^" & DeducteeName1 & "^" & Format(CDbl(dtTable.Rows(id)("TDSAmtUser")), "0.00") & "^" & Format(CDbl(dtTable.Rows(id)("SurchargeAmtUser")), "0.00") & "^" & Format(dblEDCSHECAmtUser, "0.00") & "^" & Format(CDbl(dtTable.Rows(id)("TotalTaxDeductedorcollected")), "0.00") & "^^" & Format(CDbl(dtTable.Rows(id)("TotalTaxDeposited")), "0.00") & "^^" & IIf(gCurrentFormCode = "27EQ", Format(CDbl(dtTable.Rows(id)("Totalvalueofpurchase")), "0.00"), "") & "^" & Format(CDbl(dtTable.Rows(id)("PaymentAmount")), "0.00") & "^" & varDD_DateAmountPaid & "^" & varDD_DateTaxDeducted & "^" & IIf(gCurrentFormCode = "24Q", DatePaidDeposited, "") & "^" & IIf(gCurrentFormCode = "24Q", "", Format(CDbl(dtTable.Rows(id)("TdsRateUser")), "0.0000")) & "^^" & varDD_BookEntry & "^^" & reasonfornonDeduction & "^^" & "^" & varDD_SectionCode & "^" & IIf(gCurrentFinyear >= 2013, IIf(IsDBNull(dtTable.Rows(id)("CertificateNo").ToString.ToUpper), "", dtTable.Rows(id)("CertificateNo").ToString.ToUpper), "") & "^" & IIf(gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012, "", Convert.ToString(dtTable.Rows(id)("TDSDTAARate"))) & "^" & IIf(gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012, "", Convert.ToString(dtTable.Rows(id)("Natureofremittance"))) & "^" & IIf(gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012, "", Convert.ToString(dtTable.Rows(id)("UNIACKNO"))) & "^" & IIf(gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012, "", Convert.ToString(dtTable.Rows(id)("CountryMade"))) & "^^^^^" & IIf(CDbl(dtTable.Rows(id)("AmtPaidExeedOneCrore")) > 0 And varDD_SectionCode = "94N", Format(CDbl(dtTable.Rows(id)("AmtPaidExeedOneCrore")), "0.00"), "") & "^" & IIf(CDbl(dtTable.Rows(id)("AmtPaidExeedOneCrore")) > 0 And varDD_SectionCode = "4NF", Format(CDbl(dtTable.Rows(id)("AmtPaidExeedOneCrore")), ""), "") & "^" & IIf(CDbl(dtTable.Rows(id)("AmtPaidExeedTwentyLakh")) > 0 And varDD_SectionCode = "4NF", Format(CDbl(dtTable.Rows(id)("AmtPaidExeedTwentyLakh")), ""), "") & "^^^" & "^^^^^^")
                        Detecee = Detecee + 1
                    End If
                Next

            Next

        Catch ex As Exception
            ' The error is logged and a message is shown. The caller gets no signal, and the
            ' partly written batch remains in sr.
            DataAccessLayer.clsloggerDAL.getErrorMsg(ex)
            ShowMessage("Error in C9 file generation ...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

        End Try
    End Sub

End Class
