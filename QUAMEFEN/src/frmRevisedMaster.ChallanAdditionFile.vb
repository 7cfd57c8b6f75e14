' Writes one batch of caret-separated records for a revised statement: a BH header line with batch
' totals, then, for each challan row in DTC9, a CD line followed by one DD line for each active
' deductee transaction under that challan. The form-level counters ilno (running line number) and
' iBHno (batch number) are advanced here, so they must hold the right values before the call.
' DTC9, dtOrg and the writer sr must already be set up. Option Compare Text makes every string
' comparison with = in this file case-insensitive, including the "FALSE"/"TRUE" and "94LA" checks.
Option Compare Text

Imports System.IO
Imports DataAccessLayer
Imports GenricClass
Imports System.Management
Imports System.Text

Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data


Partial Public Class frmRevisedMaster
    Inherits Telerik.WinControls.UI.RadForm

#Region "Generating C9 FORM"
    Private Sub GenrateFile_C9()
        Try
            Dim sLineToWrite As Text.StringBuilder
            ' Line numbering continues from whatever ilno already holds. A positive ilno also
            ' bumps the batch number, while zero restarts it. Example: ilno=0 gives ilno=1 and
            ' iBHno=1, and ilno=5 with iBHno=2 gives 6 and 3.
            If ilno > 0 Then
                ilno += 1
                iBHno += 1
            Else
                iBHno = 0
                ilno += 1
                iBHno += 1
            End If
            sLineToWrite = New Text.StringBuilder()
            sStr = ""
            ' iChallanLineNo is reloaded from the database for each challan below. totamount must
            ' start at zero because it is only added to.
            iChallanLineNo = 0
            totamount = 0
            Dim cDTC0 As Integer
            ' Header total is the sum of TaxActuallyDeposited over all challans in the batch. For
            ' example, 100.5 and 200 are written as 300.50.
            For cDTC0 = 0 To DTC9.Rows.Count - 1
                totamount = totamount + Val(DTC9.Rows(cDTC0)("TaxActuallyDeposited"))
            Next

            ChallanCount = 0
            ' A zero count is written as an empty field by the IIf in the header line.
            If DTC9.Rows.Count > 0 Then ChallanCount = DTC9.Rows.Count Else ChallanCount = 0
            ' VersionRevised picks the header layout. Select Case runs only the first matching
            ' Case, so "2.132", which is listed in both, always takes the first branch.
            Select Case VersionRevised
                Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8"
                    Dim sSHArecord As String
                    sSHArecord = Trim(dtOrg.Rows(0)("OrgType").ToString())
                    'Change For AO TYPE
                    Dim aotype As String
                    If VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4" Or VersionRevised = "3.5" Or VersionRevised = "3.6" Then
                        aotype = Trim(dtOrg.Rows(0)("prmobileno").ToString())
                    Else
                        aotype = ""
                    End If
                    ' Header fields in order: line number, batch number, challan count, form code,
                    ' acknowledgement numbers, OrgTanrrr twice, formatted years, "Q" plus
                    ' gCurrentQuarter (2 gives "Q2"), organisation name, raw OrgType, total to two
                    ' decimals and a fixed "N" flag.
                    sr.WriteLine(ilno & "^BH^" & iBHno & "^" & IIf(ChallanCount = 0, "", ChallanCount) & "^" & gCurrentFormCode & "^C9^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^^" & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString()) & "^^^^^^^^^^^^^" & Trim(dtOrg.Rows(0)("OrgType").ToString()) & "^^^^^^^^^^^^^^^" & Format(Val(totamount), "0.00") & "^^^^N^^^^^^^^^^^" & "^^^^^^^")

                Case "2.126", "2.132", "2.133", "2.134"
                    pan = ""
                    EmplrType = ""
                    If Convert.ToString(dtOrg.Rows(0)("Pan").ToString()).ToUpper() = "PANNOTREQD" Then
                        pan = ""
                    Else
                        pan = Convert.ToString(dtOrg.Rows(0)("Pan").ToString()).ToUpper()
                    End If
                    Dim OrgType As String
                    OrgType = Convert.ToString(dtOrg.Rows(0)("OrgType").ToString()).ToUpper()
                    ' Organisation type A or S maps to employer type "C". Any other value, blank
                    ' included, maps to "O", which is the only type value this layout writes.
                    If OrgType = "A" OrElse OrgType = "S" Then
                        EmplrType = "C"
                    Else
                        EmplrType = "O"
                    End If

                    sr.WriteLine(ilno & "^BH^" & iBHno & "^" & IIf(ChallanCount = 0, "", ChallanCount) & "^" & gCurrentFormCode & "^C9^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^^" & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString()) & "^" & "^^^^^^^^^^^^^" & EmplrType & "^^^^^^^^^^^^^^^" & Format(Val(totamount), "0.00") & "^^^^N^^")
            End Select

            Dim SrNo As Integer = 0
            Dim dtDeducteeTrans As New DataTable
            str = ""

            ' Loads, in one query, every active transaction whose challan is active for this
            ' organisation, year, form and quarter months. The loops below filter it by Challanid
            ' in memory. GetQtrMonth's result follows IN, so it must be a parenthesised SQL list.
            str = "Select * from DeducteeTransactionsRevised where challanid in (select challanid from HeadEntryTaxDepositRevised where Orgid='" & My.Settings.gCurrentOrgID & "'  and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "  and  RecordFlag='A' ) and RecordFlag='A' "

            dtDeducteeTrans = ClsDLDataManager.ReturnDT(str)
            Dim i As Integer
            ' One CD line plus its DD lines per challan row. ilno advances once for the CD line
            ' and once per DD line.
            For i = 0 To DTC9.Rows.Count - 1
                ilno += 1
                Dim totincometax As Double = 0
                Dim totsurcharge As Double = 0
                Dim toteduandshe As Double = 0
                Dim tototherecess As Double = 0
                Dim totinterest As Double = 0
                Dim TotinterestTDS As Double = 0
                Dim TotinterestTCS As Double = 0


                Dim j As Integer
                ' Sums the matching transactions into the CD totals. The variable names do not
                ' follow the columns: totsurcharge sums TDSAmtuser and toteduandshe sums
                ' SurchargeAmtUser, and only their positions in the CD line matter.
                For j = 0 To dtDeducteeTrans.Rows.Count - 1
                    If Convert.ToString(DTC9.Rows(i).Item("Challanid").ToString()) = Convert.ToString(dtDeducteeTrans.Rows(j).Item("Challanid")) Then
                        totincometax = Val(totincometax) + CDbl(dtDeducteeTrans.Rows(j).Item("TotalTaxDeposited"))
                        TotinterestTCS = Val(TotinterestTCS) + CDbl(dtDeducteeTrans.Rows(j).Item("TotalTaxDeductedorcollected"))
                        totsurcharge = Val(totsurcharge) + CDbl(dtDeducteeTrans.Rows(j).Item("TDSAmtuser"))
                        toteduandshe = Val(toteduandshe) + CDbl(dtDeducteeTrans.Rows(j).Item("SurchargeAmtUser"))
                        ' Education cess and secondary cess are summed together into one field.
                        tototherecess = Val(tototherecess) + (CDbl(dtDeducteeTrans.Rows(j).Item("ECAmtUser")) + CDbl(dtDeducteeTrans.Rows(j).Item("ShecAmtUser")))
                        totinterest = Val(totinterest) + CDbl(dtDeducteeTrans.Rows(j).Item("Interest"))

                    Else
                    End If
                Next
                Dim DateDeposit1 As String = ""
                Dim tdsDeposit As String = ""
                ' An empty DateDeposit leaves the field blank. Otherwise the value is parsed with
                ' CDate, so a non-date string throws into the Catch.
                If Len(DTC9.Rows(i).Item("DateDeposit").ToString()) > 0 Then DateDeposit1 = FormatDate_ddmmyyyyRevised(CDate(DTC9.Rows(i).Item("DateDeposit"))) Else DateDeposit1 = ""
                If Len(DTC9.Rows(i).Item("DateDeposit").ToString()) > 0 Then tdsDeposit = FormatDate_ddmmyyyyRevised(CDate(DTC9.Rows(i).Item("DateDeposit"))) Else tdsDeposit = ""
                ' Reads the highest stored challan sequence number for this quarter. Val turns the
                ' scalar into a number.
                iChallanLineNo = Val(ClsDLDataManager.GetScalarValue("Select Max(FVU_CH_Sequenceno) from HeadEntryTaxDepositRevised where Orgid='" & My.Settings.gCurrentOrgID & "'  and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr)))
                ' Only the first challan uses the stored maximum, and later ones just increment.
                ' Example: a maximum of 4 gives SrNo 5, 6, 7 for three challans.
                If SrNo > 0 Then SrNo += 1 Else SrNo = iChallanLineNo + 1
                Dim countno As Integer = 0
                ' This count covers only active rows, matching the number of DD lines written
                ' under this challan.
                countno = Val(ClsDLDataManager.GetScalarValue("Select count(Challanid) from DeducteeTransactionsRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & DTC9.Rows(i).Item("Challanid").ToString() & "'  and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and RecordFlag='A' "))
                Dim toteduandshemain As Double = 0
                ' The challan's education cess and secondary cess are written as one combined
                ' amount.
                toteduandshemain = CDbl(DTC9.Rows(i).Item("EducationCess")) + CDbl(DTC9.Rows(i).Item("Shec"))
                Dim IsAllZero As String = ""
                ' From 2012 on, FeeDep must also be zero for a challan to count as all-zero, while
                ' earlier years ignore it. "Y" blanks the challan number, cheque, book-entry and
                ' minor-head fields.
                Select Case gCurrentFinyear
                    Case Is >= 2012
                        If CDbl(DTC9.Rows(i).Item("IncomeTax")) = 0 And CDbl(DTC9.Rows(i).Item("Surcharge")) = 0 And toteduandshemain = 0 And CDbl(DTC9.Rows(i).Item("Interest")) = 0 And CDbl(DTC9.Rows(i).Item("Others")) = 0 And CDbl(DTC9.Rows(i).Item("TaxActuallyDeposited")) = 0 And CDbl(DTC9.Rows(i).Item("FeeDep")) = 0 Then
                            IsAllZero = "Y"
                        Else
                            IsAllZero = "N"
                        End If
                    Case Else
                        If CDbl(DTC9.Rows(i).Item("IncomeTax")) = 0 And CDbl(DTC9.Rows(i).Item("Surcharge")) = 0 And toteduandshemain = 0 And CDbl(DTC9.Rows(i).Item("Interest")) = 0 And CDbl(DTC9.Rows(i).Item("Others")) = 0 And CDbl(DTC9.Rows(i).Item("TaxActuallyDeposited")) = 0 Then
                            IsAllZero = "Y"
                        Else
                            IsAllZero = "N"
                        End If
                End Select
                ' The challan number goes into the first slot when BookEntry is "FALSE" and the
                ' second when it is "TRUE", never both. Section code is written only before 2013,
                ' with 94LA written as 94L. Deposited amounts come from the challan row and the
                ' following totals from the transaction sums.
                sr.Write(ilno & "^CD^" & iBHno & "^" & SrNo & "^" & countno & "^" & IsAllZero & "^^^^^^" & IIf(IsAllZero = "Y", "", IIf(DTC9.Rows(i).Item("BookEntry").ToString().ToUpper() = "FALSE", DTC9.Rows(i).Item("Challanno").ToString(), "")) & "^^" & IIf(IsAllZero = "Y", "", IIf(DTC9.Rows(i).Item("BookEntry").ToString().ToUpper() = "TRUE", DTC9.Rows(i).Item("Challanno").ToString(), "")) & "^^" & Trim(DTC9.Rows(i).Item("BSRCODE").ToString()) & "^^" & DateDeposit1 & "^^^" & IIf(gCurrentFinyear >= 2013, "", IIf(CStr(DTC9.Rows(i).Item("SectionCode")) = "94LA", "94L", CStr(DTC9.Rows(i).Item("SectionCode")))) & "^" & Format(CDbl(DTC9.Rows(i).Item("IncomeTax")), "0.00") & "^" & Format(CDbl(DTC9.Rows(i).Item("Surcharge")), "0.00") & "^" & Format(toteduandshemain, "0.00") & "^" & Format(CDbl(DTC9.Rows(i).Item("Interest")), "0.00") & "^" & Format(CDbl(DTC9.Rows(i).Item("Others")), "0.00") & "^" & Format(CDbl(DTC9.Rows(i).Item("TaxActuallyDeposited")), "0.00") & "^^" & Format(totincometax, "0.00") & "^" & Format(totsurcharge, "0.00") & "^" & Format(toteduandshe, "0.00") & "^" & Format(tototherecess, "0.00") & "^" & Format(TotinterestTCS, "0.00") & "^" & Format(CDbl(DTC9.Rows(i).Item("Interest1")), "0.00") & "^" & Format(CDbl(DTC9.Rows(i).Item("Others1")), "0.00"))
                ' Cheque field: blank from 2013. Before that, book-entry or all-zero challans get
                ' a blank, and others get Chequeno, or "0" when it is shorter than two characters.
                If gCurrentFinyear >= 2013 Then
                    sr.Write("^")
                ElseIf Len(DTC9.Rows(i).Item("Chequeno").ToString()) < 2 Then
                    sr.Write("^" & IIf(IsAllZero = "Y", "", CStr(IIf(DTC9.Rows(i).Item("BookEntry").ToString().ToUpper() = "FALSE", "0", ""))))
                Else
                    sr.Write("^" & IIf(IsAllZero = "Y", "", CStr(IIf(DTC9.Rows(i).Item("BookEntry").ToString().ToUpper() = "FALSE", CStr(DTC9.Rows(i).Item("Chequeno")), ""))))
                End If

                ' The book-entry flag is "N" for BookEntry "FALSE", "Y" for any other value, and
                ' blank when all-zero.
                Dim bookentry As String
                bookentry = String.Empty
                If gCurrentFinyear >= 2013 Then
                    bookentry = IIf(IsAllZero = "Y", "", CStr(IIf(DTC9.Rows(i).Item("BookEntry").ToString().ToUpper() = "FALSE", "N", "Y")))
                Else
                    bookentry = IIf(IsAllZero = "Y", "", CStr(IIf(DTC9.Rows(i).Item("BookEntry").ToString().ToUpper() = "FALSE", "N", "Y")))
                End If
                ' FeeDep is written from 2012. MinorHead is written only after 2012, for
                ' non-book-entry challans that are not all-zero. The line ends with a trailing
                ' caret.
                sr.WriteLine("^" & bookentry & "^^" & IIf(gCurrentFinyear >= 2012, Format(Val(DTC9.Rows(i).Item("FeeDep")), "0.00"), "") & "^" & IIf(IsAllZero = "Y", "", IIf(gCurrentFinyear > 2012, CStr(IIf(DTC9.Rows(i).Item("BookEntry").ToString().ToUpper() = "TRUE", "", System.Convert.ToString(DTC9.Rows(i).Item("MinorHead")))), "")) & "^")
                ' rowno11 numbers the DD lines within this challan starting at 1 and resets for
                ' each challan.
                Dim rowno11 As Integer = 0
                rowno11 = (rowno11) + 1
                Dim p As Integer
                ' Second pass over the same transaction table writes one DD line per matching
                ' transaction, in table order.
                For p = 0 To dtDeducteeTrans.Rows.Count - 1
                    If Convert.ToString(DTC9.Rows(i).Item("Challanid")) = Convert.ToString(dtDeducteeTrans.Rows(p).Item("Challanid")) Then
                        ilno += 1
                        Dim rectype As String
                        ' Deductee type, PAN and first name each take a separate lookup by
                        ' Deducteeid. A blank type goes through Val as 0 before
                        ' GetrecpttypeRevised maps it.
                        rectype = ClsDLDataManager.GetScalarValue("Select RecptType AS [DeducteeType] from DeducteeMasterRevised where deducteeid='" & Convert.ToString(dtDeducteeTrans.Rows(p)("Deducteeid")) & "' ")
                        Dim wz As String = GetrecpttypeRevised(CInt(Val(rectype)))
                        ' This local pan hides the form-level pan set in the header branch for the
                        ' rest of this block.
                        Dim pan As String
                        pan = ClsDLDataManager.GetScalarValue("Select Pan from DeducteeMasterRevised where deducteeid='" & Convert.ToString(dtDeducteeTrans.Rows(p)("Deducteeid")) & "' ")
                        Dim deductee As String
                        deductee = ClsDLDataManager.GetScalarValue("Select FirstName from DeducteeMasterRevised where deducteeid='" & Convert.ToString(dtDeducteeTrans.Rows(p)("Deducteeid")) & "' ")
                        Dim totSecECHECamt As Double = 0
                        ' Per-deductee education cess and secondary cess are combined into one DD
                        ' amount.
                        totSecECHECamt = Val(dtDeducteeTrans.Rows(p)("ECAmtUser")) + Val(dtDeducteeTrans.Rows(p)("ShecAmtUser"))
                        Dim DateAmountPaid As String = ""
                        Dim DateTaxDeducted As String = ""
                        If Len(dtDeducteeTrans.Rows(p)("DateAmountPaid").ToString()) > 0 Then DateAmountPaid = FormatDate_ddmmyyyyRevised(CDate(dtDeducteeTrans.Rows(p)("DateAmountPaid"))) Else DateAmountPaid = ""
                        If Len(dtDeducteeTrans.Rows(p)("DateTaxDeducted").ToString()) > 0 Then DateTaxDeducted = FormatDate_ddmmyyyyRevised(CDate(dtDeducteeTrans.Rows(p)("DateTaxDeducted"))) Else DateTaxDeducted = ""
                        Dim nondeduction As String = ""
                        ' ReasonforNonDeduction is re-read by challan and transaction. A value of
                        ' "T" or "B" blanks the tax-deducted date in the DD line.
                        nondeduction = ClsDLDataManager.GetScalarValue("Select ReasonforNonDeduction from DeducteeTransactionsRevised where challanid='" & Convert.ToString(dtDeducteeTrans.Rows(p)("Challanid")) & "'and Transactionid = '" & Convert.ToString(dtDeducteeTrans.Rows(p)("Transactionid")) & "'")
                        Dim tdsdepositdate1 As String
                        tdsdepositdate1 = ""
                        ' A challan with no deposit date leaves this value blank.
                        ' Only 24Q writes this value.
                        Dim depValue As Object = ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDepositRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & Convert.ToString(DTC9.Rows(i).Item("Challanid")) & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr))
                        ' Convert.ToString returns an empty string for Nothing or DBNull, so a
                        ' missing deposit date skips the CDate call.
                        If Len(Convert.ToString(depValue)) > 0 Then tdsdepositdate1 = FormatDate_ddmmyyyyRevised(CDate(depValue))
                        Dim sectionecode As String = ""
                        Dim IsplaceOfDeduction As String = ""
                        ' From 2013, the section code is written as 94L for 94LA, and as 4IA or
                        ' 4IB for 94I with Option1 "6" or "7". A 94I with any other Option1 stays
                        ' blank, and other codes go in upper case. Before 2013, the section is
                        ' blank and the place-of-deduction flag comes from BookEntry, except for
                        ' 24Q.
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                If dtDeducteeTrans.Rows(p)("SectionCode").ToString().ToUpper() = "94LA" Then
                                    sectionecode = "94L"
                                ElseIf dtDeducteeTrans.Rows(p)("SectionCode").ToString().ToUpper() = "94I" Then
                                    Select Case dtDeducteeTrans.Rows(p)("Option1").ToString()
                                        Case "6"
                                            sectionecode = "4IA"
                                        Case "7"
                                            sectionecode = "4IB"
                                    End Select
                                Else
                                    sectionecode = dtDeducteeTrans.Rows(p)("SectionCode").ToString().ToUpper()
                                End If
                                IsplaceOfDeduction = ""
                            Case Else
                                sectionecode = ""
                                IsplaceOfDeduction = IIf(gCurrentFormCode = "24Q", "", CStr(IIf(dtDeducteeTrans.Rows(p)("BookEntry").ToString().ToUpper() = "FALSE", "N", "Y")))
                        End Select
                        ' Form-dependent DD fields: 24Q gets DD_fvu_dd_sequenceno and the deposit
                        ' date but no rate, other forms get the mapped type wz and TdsRateUser to
                        ' four decimals, and 27EQ adds purchase value. CertificateNo is written
                        ' from 2013. The last four fields are blank only for non-27Q forms up to
                        ' 2012.
                        sr.WriteLine(ilno & "^DD^" & iBHno & "^" & SrNo & "^" & Convert.ToString(rowno11) & "^O^" & IIf(gCurrentFormCode = "24Q", CStr(dtDeducteeTrans.Rows(p)("DD_fvu_dd_sequenceno")), "") & "^" & IIf(gCurrentFormCode <> "24Q", wz, "") & "^^" & pan & "^^^" & deductee & "^" & Format(CDbl(dtDeducteeTrans.Rows(p)("TDSAmtUser")), "0.00") & "^" & Format(CDbl(dtDeducteeTrans.Rows(p)("SurchargeAmtUser")), "0.00") & "^" & Format(totSecECHECamt, "0.00") & "^" & Format(CDbl(dtDeducteeTrans.Rows(p)("TotalTaxDeductedorcollected")), "0.00") & "^^" & Format(CDbl(dtDeducteeTrans.Rows(p)("TotalTaxDeposited")), "0.00") & "^^" & IIf(gCurrentFormCode = "27EQ", Format(CDbl(dtDeducteeTrans.Rows(p)("Totalvalueofpurchase")), "0.00"), "") & "^" & Format(CDbl(dtDeducteeTrans.Rows(p)("PaymentAmount")), "0.00") & "^" & DateAmountPaid & "^" & IIf(nondeduction = "T" Or nondeduction = "B", "", DateTaxDeducted) & "^" & IIf(gCurrentFormCode = "24Q", tdsdepositdate1, "") & "^" & IIf(gCurrentFormCode = "24Q", "", Format(CDbl(dtDeducteeTrans.Rows(p)("TdsRateUser")), "0.0000")) & "^^" & IsplaceOfDeduction & "^^" & nondeduction & "^^" & "^" & sectionecode & "^" & IIf(gCurrentFinyear >= 2013, IIf(IsDBNull((dtDeducteeTrans.Rows(p)("CertificateNo").ToString().ToUpper())), "", ((dtDeducteeTrans.Rows(p)("CertificateNo").ToString().ToUpper()))), "") & "^" & IIf((gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012), "", (System.Convert.ToString(dtDeducteeTrans.Rows(p)("TDSDTAARate")))) & "^" & IIf((gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012), "", (System.Convert.ToString(dtDeducteeTrans.Rows(p)("Natureofremittance")))) & "^" & IIf((gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012), "", (System.Convert.ToString(dtDeducteeTrans.Rows(p)("UNIACKNO")))) & "^" & IIf((gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012), "", (System.Convert.ToString(dtDeducteeTrans.Rows(p)("CountryMade")))) & "^")
                        ' Counts only written DD lines, so numbering stays consecutive within the
                        ' challan.
                        rowno11 += 1
                    Else

                    End If

                Next
            Next
        Catch ex As Exception
            ' Errors are logged and shown, and the sub then returns normally. Lines already
            ' written stay in sr, and ilno and iBHno keep the values they had reached.
            clsloggerDAL.getErrorMsg(ex)
            ShowMessage("Error in C9 file generation ...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

#End Region
End Class
