' Writes one batch of a caret-delimited revised return file, covering rows whose PanupdateFlag is
' 'PU'. The batch is a BH header line, then a CD line for each qualifying challan followed by the
' DD lines of its transactions, and, for form 24Q in quarter 4, SD salary lines. The challan and
' salary rows are read first because their counts go into the header, and the header is written
' before any detail line. All lines go to the form's writer sr. The form fields ilno and iBHno
' carry the running line and batch numbers, so the lines written before and after this batch must
' share them. Layouts vary by VersionRevised, by form code, and by whether the financial year is
' 2026 or later.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports GenricClass
Imports GenerateSelectionQuary
Imports Telerik.WinControls.UI
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns nothing. Every exception is caught at the end and passed to
    ''' clsloggerDAL.getErrorMsg, so lines already written to sr stay there and the batch ends
    ''' part-way.
    ''' </summary>
    Private Sub GenrateFile_C5()
        Dim stbC5 As StringBuilder
        Dim SectionCount As Int16
        Dim C5_Count As Int32
        ' dtChaallan holds the challans that receive CD lines, and its row count is written as
        ' ChallanCount in the header.
        Dim dtChaallan As DataTable
        ' dtsal stays the empty table created below unless the form is 24Q in quarter 4, so SD
        ' lines can only come from that case.
        Dim dtsal As DataTable
        Dim SalRecordCount As Integer
        ' dtChaallannew holds every qualifying transaction across all challans, and the DD lines
        ' for each challan are picked out of it.
        Dim dtChaallannew As DataTable
        Try

            ' iChallanLineNo starts at 0 for the batch and is later overwritten with each
            ' challan's stored sequence number.
            iChallanLineNo = 0
            If ilno > 0 Then
                ilno += 1
                iBHno += 1
            Else
                iBHno = 0
                ilno += 1
                iBHno += 1
            End If
            stbC5 = New StringBuilder()
            sStr = ""

            SectionCount = 0
            ' Counts the current quarter's transactions under section 92A or 94P for this
            ' organisation, year and form. The count reaches only the 24Q header in quarter 4.
            ' This query uses gCurrentQuarter, while the challan queries below use RevisedQtr.
            sStr = "SELECT COUNT(*) FROM DeducteeTransactionsRevised WHERE (SectionCode='92A' OR SectionCode='94P') AND Orgid= '" & My.Settings.gCurrentOrgID.ToString & "' AND "
            'Current Qtr Records
            sStr = sStr & "Finyear=" & gCurrentFinyear & " and Formcode='" & gCurrentFormCode & "' AND DDqtr=" & gCurrentQuarter
            ' Any error from the count query is swallowed and SectionCount keeps its 0, so a
            ' failed count is written as 0 instead of ending the batch.
            Try
                SectionCount = ClsDLDataManager.GetScalarValue(sStr)
            Catch ex As Exception

            End Try

            C5_Count = 0
            dtChaallan = New DataTable
            dtsal = New DataTable
            SalRecordCount = 0
            ' Option Compare Text makes string comparisons in this file case-insensitive, so '24q'
            ' also takes the 24Q path. Other forms select each revised challan of the
            ' organisation, year, form and RevisedQtr that has at least one transaction not marked
            ' 'D' and flagged 'PU'.
            If Not gCurrentFormCode = "24Q" Then
                ' From financial year 2026 the challans are ordered by FVu_ch_sequenceno; earlier
                ' years are ordered by rowno. The two queries are otherwise the same, and this
                ' order sets the order of the CD lines.
                If Not (gCurrentFinyear < 2026) Then
                    sStr = " Select * from HeadEntryTaxDepositRevised HTR where HTR.Challanid in (Select ChallanId  from DeducteeTransactionsRevised DT Where "
                    sStr = sStr & " DT.Challanid in (Select  ChallanID from HeadEntryTaxDepositRevised where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                    sStr = sStr + " and finyear=" & (gCurrentFinyear) & " and formcode='" & gCurrentFormCode & "'  and CH_Qtr = " & (RevisedQtr) & " ) and DT.Recordflag<>'D' and DT.PanupdateFlag='PU' )  and finyear=" & (gCurrentFinyear) & " and formcode='" & gCurrentFormCode & "'  and CH_Qtr = " & (RevisedQtr) & " ORDER BY [FVu_ch_sequenceno]"
                Else
                    sStr = " Select * from HeadEntryTaxDepositRevised HTR where HTR.Challanid in (Select ChallanId  from DeducteeTransactionsRevised DT Where "
                    sStr = sStr & " DT.Challanid in (Select  ChallanID from HeadEntryTaxDepositRevised where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                    sStr = sStr + " and finyear=" & (gCurrentFinyear) & " and formcode='" & gCurrentFormCode & "'  and CH_Qtr = " & (RevisedQtr) & " ) and DT.Recordflag<>'D' and DT.PanupdateFlag='PU' )  and finyear=" & (gCurrentFinyear) & " and formcode='" & gCurrentFormCode & "'  and CH_Qtr = " & (RevisedQtr) & " ORDER BY [rowno]"
                End If
                dtChaallan = ClsDLDataManager.ReturnDT(sStr)
                ' For forms other than 24Q, C5_Count is 1 when any challan qualifies and 0 when
                ' none does. ChallanCount is the number of rows, so no challans gives 0 in the
                ' header.
                If dtChaallan.Rows.Count > 0 Then
                    ChallanCount = dtChaallan.Rows.Count
                    C5_Count = 1
                Else
                    ChallanCount = dtChaallan.Rows.Count
                    C5_Count = 0
                End If
            Else
                ' For 24Q the same selection is also limited to challans whose own RecordFlag is
                ' 'U' or 'O'.
                If Not (gCurrentFinyear < 2026) Then
                    sStr = " Select * from HeadEntryTaxDepositRevised HTR where HTR.Challanid in (Select ChallanId  from DeducteeTransactionsRevised DT Where "
                    sStr = sStr & " DT.Challanid in (Select  ChallanID from HeadEntryTaxDepositRevised where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                    sStr = sStr + " and finyear=" & (gCurrentFinyear) & " and formcode='" & gCurrentFormCode & "'  and CH_Qtr = " & (RevisedQtr) & " ) and DT.Recordflag<>'D' and DT.PanupdateFlag in ('PU') ) and HTR.RecordFlag in ('U','O') and finyear=" & (gCurrentFinyear) & " and formcode='" & gCurrentFormCode & "'  and CH_Qtr = " & (RevisedQtr) & "  ORDER BY [FVu_ch_sequenceno] "
                Else
                    sStr = " Select * from HeadEntryTaxDepositRevised HTR where HTR.Challanid in (Select ChallanId  from DeducteeTransactionsRevised DT Where "
                    sStr = sStr & " DT.Challanid in (Select  ChallanID from HeadEntryTaxDepositRevised where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                    sStr = sStr + " and finyear=" & (gCurrentFinyear) & " and formcode='" & gCurrentFormCode & "'  and CH_Qtr = " & (RevisedQtr) & " ) and DT.Recordflag<>'D' and DT.PanupdateFlag in ('PU') ) and HTR.RecordFlag in ('U','O') and finyear=" & (gCurrentFinyear) & " and formcode='" & gCurrentFormCode & "'  and CH_Qtr = " & (RevisedQtr) & "  ORDER BY [rowno] "
                End If
                dtChaallan = ClsDLDataManager.ReturnDT(sStr)
                ' For 24Q, C5_Count follows the opposite rule: 0 when challans exist and 1 when
                ' none do. In quarter 4 it is set again from the salary result.
                If dtChaallan.Rows.Count > 0 Then
                    ChallanCount = dtChaallan.Rows.Count
                    C5_Count = 0
                Else
                    ChallanCount = dtChaallan.Rows.Count
                    C5_Count = 1
                End If

                ' Selects salary rows of employees whose salary record (RecordFlag not 'A') and
                ' deductee master record for RevisedQtr are both flagged 'PU'. They are ordered by
                ' sd_Fvu_sdno, which is the order of the SD lines written at the end.
                If gCurrentQuarter = 4 Then
                    sStr = "Select * from EmployeesalaryDetailsRevised t where t.empid in ("
                    sStr = sStr & "  Select Deducteeid from DeducteeMasterRevised  dtm  "
                    sStr = sStr & " where dtm.DeducteeID in (Select empid  from EmployeesalaryDetailsRevised em  "
                    sStr = sStr + " where em.orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                    sStr = sStr + " and em.finyear=" & (gCurrentFinyear) & "  and em.RecordFlag<>'A' and em.PanupdateFlag in ('PU')) and dtm.PanupdateFlag in ('PU') AND dtm.Quarter=" & (RevisedQtr) & " ) and  t.finyear=" & (gCurrentFinyear) & " order by t.sd_Fvu_sdno  "
                    dtsal = ClsDLDataManager.ReturnDT(sStr)
                    If dtsal.Rows.Count > 0 Then
                        SalRecordCount = dtsal.Rows.Count
                        C5_Count = 0
                    Else
                        SalRecordCount = dtsal.Rows.Count
                        C5_Count = 1
                    End If
                Else
                    ' Outside quarter 4 no salary query runs, so dtsal is still the empty table
                    ' created above, giving SalRecordCount 0.
                    If (dtsal.Rows.Count > 0) Then
                        SalRecordCount = dtsal.Rows.Count
                        C5_Count = 0
                        GoTo StartLoop
                    Else
                        SalRecordCount = dtsal.Rows.Count
                        C5_Count = 1
                        GoTo StartLoop
                    End If
                End If

            End If

StartLoop:
            sStr = ""
            Dim gsttin As String = String.Empty
            ' An empty GSTIN in the organisation row becomes an empty field; otherwise it is
            ' trimmed. dtOrg must hold a row, or the indexer throws and the Catch ends the batch
            ' before anything is written.
            If IsDBNull(dtOrg.Rows(0)("Gstinno").ToString()) Or dtOrg.Rows(0)("Gstinno").ToString() = "" Then
                gsttin = ""
            Else
                gsttin = Trim(dtOrg.Rows(0)("Gstinno").ToString())
            End If
            ' The header layout is chosen by VersionRevised. A version in neither Case list leaves
            ' sStr empty, so an empty line is written where the header belongs, even though ilno
            ' has already advanced.
            Select Case VersionRevised
                Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8", "4.4"
                    ' From financial year 2026 the header's form field carries a fixed code chosen
                    ' per form. A form code other than the four listed leaves that field empty.
                    If Not (gCurrentFinyear < 2026) Then
                        Dim uploadingoption As String = ""
                        Select Case gCurrentFormCode
                            Case "24Q"
                                uploadingoption = "138"
                            Case "26Q"
                                uploadingoption = "140"
                            Case "27Q"
                                uploadingoption = "144"
                            Case "27EQ"
                                uploadingoption = "143"
                        End Select
                        ' Fields are separated by carets, and an empty field is two adjacent
                        ' carets. Each field is identified only by its position, so adding or
                        ' dropping a single caret shifts every later field. PadLeft keeps the
                        ' official state code (getstatecode) at two digits, so 9 becomes "09".
                        stbC5.Append(ilno & "^BH^" & iBHno & "^" & ChallanCount & "^" & uploadingoption & "^C5^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^^^^" & (FormatedAssessmentYearRevised()) & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString) & "^^^^^^^" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))).ToString.PadLeft(2, "0") & "^^^^^^" & Trim(orgTypeRev) & "^^^^^^^^^^^^^^^")
                        ' A 24Q header also carries a salary count: SalaryCount when it is
                        ' positive, otherwise SalRecordCount from the query above. Because the
                        ' form is 24Q inside this branch, each IIf here yields SalRecordCount.
                        If gCurrentFormCode = "24Q" Then
                            If Not (gCurrentFinyear < 2026) Then
                                If SalaryCount > 0 Then
                                    ' When SalaryCount is positive, PrPan is not written in this
                                    ' line, and the GSTIN is followed by a closing caret.
                                    stbC5.Append("^^" & SalaryCount & "^^^^^^^^^^^^^" & gsttin & "^")
                                Else
                                    stbC5.Append("^^" & IIf(gCurrentFormCode = "24Q", SalRecordCount, C5_Count) & "^^^^^^^^^^" & Convert.ToString(dtOrg.Rows(0)("PrPan").ToString) & "^^^" & "^^^^^^^" & gsttin)
                                End If

                            Else
                                If SalaryCount > 0 Then
                                    stbC5.Append("^^" & SalaryCount & "^^N^^^^^^^^^^^" & gsttin & "^")
                                Else
                                    stbC5.Append("^^" & IIf(gCurrentFormCode = "24Q", SalRecordCount, C5_Count) & "^^N^^^^^^^^" & Convert.ToString(dtOrg.Rows(0)("PrPan").ToString) & "^^^" & "^^^^^^^" & gsttin)
                                End If
                            End If

                            ' Only quarter 4 returns for years after 2008 carry the 92A/94P count.
                            ' Other 24Q headers leave that field empty. Both forms add two carets,
                            ' so the later fields keep their positions either way.
                            If gCurrentQuarter = 4 And gCurrentFinyear > 2008 Then
                                stbC5.Append("^" & SectionCount & "^")
                            Else
                                stbC5.Append("^^")
                            End If
                        Else
                            ' Headers for forms other than 24Q carry no salary count. In both
                            ' layouts PrPan follows twelve carets; from 2026 the field that holds
                            ' 'N' in earlier years is left empty.
                            If Not (gCurrentFinyear < 2026) Then
                                stbC5.Append("^^^^^^^^^^^^" & Convert.ToString(dtOrg.Rows(0)("PrPan").ToString) & "^^^^^^^^^^" & gsttin)
                                stbC5.Append("^^")
                            Else
                                stbC5.Append("^^^^N^^^^^^^^" & Convert.ToString(dtOrg.Rows(0)("PrPan").ToString) & "^^^^^^^^^^" & gsttin)
                                stbC5.Append("^^")
                            End If
                        End If
                        ' The last caret closes the header, and sStr then holds the whole line for
                        ' the WriteLine below.
                        stbC5.Append("^")
                        sStr = stbC5.ToString

                    Else
                        ' Before financial year 2026 the header's form field carries
                        ' gCurrentFormCode itself instead of the per-form code.
                        stbC5.Append(ilno & "^BH^" & iBHno & "^" & ChallanCount & "^" & gCurrentFormCode & "^C5^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^^^^" & (FormatedAssessmentYearRevised()) & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString) & "^^^^^^^" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))).ToString.PadLeft(2, "0") & "^^^^^^" & Trim(orgTypeRev) & "^^^^^^^^^^^^^^^")
                        If gCurrentFormCode = "24Q" Then
                            If SalaryCount > 0 Then
                                stbC5.Append("^^" & SalaryCount & "^^N^^^^^^^^^^^" & gsttin & "^")
                            Else
                                stbC5.Append("^^" & IIf(gCurrentFormCode = "24Q", SalRecordCount, C5_Count) & "^^N^^^^^^^^" & Convert.ToString(dtOrg.Rows(0)("PrPan").ToString) & "^^^" & "^^^^^^^" & gsttin)
                            End If

                            If gCurrentQuarter = 4 And gCurrentFinyear > 2008 Then
                                stbC5.Append("^" & SectionCount & "^")
                            Else
                                stbC5.Append("^^")
                            End If
                        Else
                            stbC5.Append("^^^^N^^^^^^^^" & Convert.ToString(dtOrg.Rows(0)("PrPan").ToString) & "^^^^^^^^^^" & gsttin)
                            stbC5.Append("^^")
                        End If
                        stbC5.Append("^")
                        sStr = stbC5.ToString
                    End If

                ' In these versions orgTypeRev becomes an employer type: 'A' or 'S' in any case
                ' gives 'C', and anything else gives 'O'. An organisation PAN of 'PANNOTREQD' is
                ' cleared to an empty string.
                Case "2.126", "2.132", "2.133", "2.134"
                    pan = ""
                    EmplrType = ""
                    If Convert.ToString(oPan).ToUpper() = "PANNOTREQD" Then
                        pan = ""
                    Else
                        pan = Convert.ToString(oPan).ToUpper()
                    End If
                    Select Case Convert.ToString(orgTypeRev).ToUpper()
                        Case "A", "S"
                            EmplrType = "C"
                        Case Else
                            EmplrType = "O"
                    End Select
                    ' The state code's leading zero is added with IIf and Len instead of PadLeft.
                    ' A one-character code such as '7' becomes '07', and longer codes pass
                    ' unchanged. getstatecode is called for the same state value in each part of
                    ' the IIf.
                    stbC5.Append(ilno & "^BH^" & iBHno & "^" & ChallanCount & "^" & gCurrentFormCode & "^C5^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^^^^" & (FormatedAssessmentYearRevised()) & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString) & "^^^^^^^" & IIf(Len(stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString())))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))), stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString())))) & "^^^^^^" & EmplrType & "^^^^^^^^^^^^^")
                    ' The 24Q lines here use the same SalaryCount or SalRecordCount choice as the
                    ' other version branch, with PRPan written in both cases.
                    If gCurrentFormCode = "24Q" Then
                        If SalaryCount > 0 Then
                            stbC5.Append("^^" & SalaryCount & "^^N^^^^^^^^" & dtOrg.Rows(0)("PRPan").ToString & "^^^^^^^^^^" & gsttin & "^")
                        Else
                            stbC5.Append("^^" & IIf(gCurrentFormCode = "24Q", SalRecordCount, C5_Count) & "^^N^^" & "^^^^^^" & dtOrg.Rows(0)("PRPan").ToString & "^^^^^^^^^^" & gsttin & "^")
                        End If
                    Else
                        ' Headers for forms other than 24Q end with three carets here, covering
                        ' the closing fields that the other version branch appends separately.
                        stbC5.Append("^^^^N^^^^^^^^" & dtOrg.Rows(0)("PRPan").ToString & "^^^^^^^^^^" & gsttin & "^^^")
                    End If

                    sStr = stbC5.ToString
            End Select
            ' The header is written before any CD, DD or SD line because it needs the counts
            ' gathered above.
            sr.WriteLine(sStr)
            ' CD and DD lines are produced only when GlobalRevisedFunction.DTC5 holds rows.
            ' Otherwise the batch has only the header, plus the SD lines for 24Q in quarter 4.
            If GlobalRevisedFunction.DTC5.Rows.Count > 0 Then
                dtChaallannew = New DataTable
                sStr = ""
                ' Fetches every transaction not marked 'D' and flagged 'PU' under any challan of
                ' this organisation, year, form and RevisedQtr, ordered by challan sequence and
                ' then deductee sequence. A transaction whose challan is not in dtChaallan is
                ' fetched but gets no DD line, because DD lines are written only inside the loop
                ' over dtChaallan.
                sStr = " Select *  from DeducteeTransactionsRevised DT Where "
                sStr = sStr & " DT.Challanid in (Select  ChallanID from HeadEntryTaxDepositRevised where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                sStr = sStr + " and finyear=" & (gCurrentFinyear) & " and formcode='" & gCurrentFormCode & "'  "
                sStr = sStr + " and CH_Qtr = " & (RevisedQtr) & " ) and DT.Recordflag<>'D' "
                sStr = sStr & " and DT.PanupdateFlag='PU'  order by DT.DD_FVU_ch_sequenceno, DT.DD_FVU_dd_sequenceno"
                dtChaallannew = ClsDLDataManager.ReturnDT(sStr)
                ' Both branches write one CD line per challan followed by that challan's DD lines.
                ' They differ in the line layouts used for 24Q and for other forms.
                If gCurrentFormCode <> "24Q" Then
                    Dim lineNoBatch As Integer = 0
                    If dtChaallannew.Rows.Count > 0 Then
                        ' For each challan this total is replaced by the count of that challan's
                        ' own transactions before its CD line is written.
                        Deducteecount = dtChaallannew.Rows.Count
                        If dtChaallan.Rows.Count > 0 Then
                            For d As Integer = 0 To dtChaallan.Rows.Count - 1
                                ilno = ilno + 1
                                Dim challandate As String = ""
                                Dim ActualChallanAMT As String = ""
                                Dim ActualAMT As Int64
                                ' The amount, challan number and deposit date come from
                                ' HeadEntryTaxDeposit for years before 2013 and from
                                ' HeadEntryTaxDeposit2013 otherwise. challandate receives
                                ' ChallanNo, and ActualChallanAMT receives DateDeposit. Val turns
                                ' empty or non-numeric text into 0, and storing the result in
                                ' Int64 keeps a whole number.
                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        ActualAMT = Val(ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit where Challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & ""))
                                        challandate = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                                        ActualChallanAMT = ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                                    Case Else
                                        ActualAMT = Val(ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit2013 where Challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & ""))
                                        challandate = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                                        ActualChallanAMT = ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                                End Select

                                ' An empty deposit date stays empty, and CDate is applied only to
                                ' non-empty text. That text must parse as a date, or the Catch
                                ' ends the batch.
                                If ActualChallanAMT.ToString.Length > 0 Then
                                    ActualChallanAMT = FormatDate_ddmmyyyyRevised(CDate(ActualChallanAMT))
                                End If

                                ' Counts this challan's rows in dtChaallannew with
                                ' DataTable.Select. For example, a challan with three qualifying
                                ' transactions writes 3 in its CD line.
                                Deducteecount = dtChaallannew.Select("Challanid = '" & dtChaallan.Rows(d)("Challanid").ToString() & "'").Length

                                ' A positive stored challan sequence number is reused; otherwise
                                ' numbering continues from the previous challan in this batch.
                                ' Stored values 4, 0, 0 give 4, 5, 6, and values 0, 0 give 1, 2.
                                iChallanLineNo = CInt(dtChaallan.Rows(d)("FVU_CH_Sequenceno"))
                                If iChallanLineNo > 0 Then
                                    lineNoBatch = iChallanLineNo
                                Else
                                    lineNoBatch = lineNoBatch + 1
                                End If

                                ' A challan whose deposited amount is 0 gets the flag 'Y', and any
                                ' other amount gets 'N'. For forms other than 24Q, only the
                                ' pre-2026 layout writes this flag.
                                Dim Nilflag As String = ""
                                If Val(ActualAMT) = 0 Then
                                    Nilflag = "Y"
                                Else
                                    Nilflag = "N"
                                End If
                                ' From 2026 the CD line for forms other than 24Q takes the challan
                                ' number from dtChaallan itself. It writes 'B' when BookEntry is
                                ' 'TRUE' and 'C' otherwise. Versions 3.2, 3.3 and 3.4 also add a
                                ' Y/N book-entry field.
                                If Not (gCurrentFinyear < 2026) Then
                                    Dim ChallanNo As String = dtChaallan.Rows(d)("ChallanNo").ToString
                                    If gCurrentFormCode = "27Q" Then
                                        ' BSRCode is left-padded with zeros to seven characters,
                                        ' so '12345' becomes '0012345'. The amount is written with
                                        ' two decimals, so 1500 becomes '1500.00'.
                                        sr.Write(ilno & "^CD^" & iBHno & "^" & Trim(lineNoBatch) & "^" & Deducteecount & "^" & IIf(VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4", CStr(IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "FALSE", "N", "Y")), "") & "^^^^^^^" & IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "TRUE", "B", "C") & "^" & Trim(dtChaallan.Rows(d)("BSRCode").ToString.PadLeft(7, "0")) & "^^" & ChallanNo & "^^" & ActualChallanAMT & "^^" & Format(Math.Round(ActualAMT, 2), "0.00") & "^^^^^^^^^^")
                                    Else
                                        sr.Write(ilno & "^CD^" & iBHno & "^" & Trim(lineNoBatch) & "^" & Deducteecount & "^" & IIf(VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4", CStr(IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "FALSE", "N", "Y")), "") & "^^^^^^^" & IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "TRUE", "B", "C") & "^" & Trim(dtChaallan.Rows(d)("BSRCode").ToString.PadLeft(7, "0")) & "^^" & ChallanNo & "^^" & ActualChallanAMT & "^^" & Format(Math.Round(ActualAMT, 2), "0.00") & "^^^^^^^^^^")
                                    End If
                                Else
                                    ' Before 2026 the challan number goes into one of two fields
                                    ' according to BookEntry: 'FALSE' fills the first, 'TRUE'
                                    ' fills the second, and any other value leaves both empty.
                                    sr.Write(ilno & "^CD^" & iBHno & "^" & Trim(lineNoBatch) & "^" & Deducteecount & "^" & Nilflag & "^^^^^" & IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "FALSE", Trim(challandate), "") & "^^" & IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "TRUE", Trim(challandate), "") & "^^" & Trim(dtChaallan.Rows(d)("BSRCode").ToString.PadLeft(7, "0")) & "^^" & ActualChallanAMT & "^^^^^^^^^^^" & Format(ActualAMT, "0.00") & "^^^^^^^^" & "^" & IIf(VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4", CStr(IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "FALSE", "N", "Y")), "") & "^^" & "^^")
                                End If
                                ' Write leaves the CD line open, so this WriteLine adds the line
                                ' end before the DD lines.
                                sr.WriteLine("")

                                ' Deductee numbering restarts at 0 for each challan. The inner
                                ' loop scans every fetched transaction and keeps only those whose
                                ' Challanid matches the current challan.
                                Dim Deduteeline As Integer = 0
                                For i = 0 To dtChaallannew.Rows.Count - 1
                                    If Convert.ToString(dtChaallan.Rows(d)("Challanid")) = Convert.ToString(dtChaallannew.Rows(i)("Challanid")) Then
                                        ilno = ilno + 1
                                        Dim Line_No As Integer = 0
                                        ' A positive stored DD sequence number is reused;
                                        ' otherwise the number is one more than the previous
                                        ' deductee line of this challan, in the same way as the
                                        ' challan numbering above.
                                        Line_No = Val(ClsDLDataManager.GetScalarValue("Select DD_FVU_DD_Sequenceno from DeducteeTransactionsRevised where challanid='" & Convert.ToString(dtChaallannew.Rows(i)("Challanid")) & "' and Transactionid='" & Convert.ToString(dtChaallannew.Rows(i)("Transactionid")) & "'"))
                                        If Line_No > 0 Then
                                            Deduteeline = Line_No
                                        Else
                                            Deduteeline = Deduteeline + 1
                                        End If
                                        Dim DeducteePAN As String = ClsDLDataManager.GetScalarValue("Select Pan from DeducteeMasterRevised where deducteeid='" & Convert.ToString(dtChaallannew.Rows(i)("Deducteeid")) & "' ")
                                        ' ChallanStatus is read only from a revised challan row
                                        ' with RecordFlag 'U', and it fills a field of the 2026 DD
                                        ' layout.
                                        Dim TypeofChallan As String = ClsDLDataManager.GetScalarValue("SELECT ChallanStatus FROM HeadEntryTaxDepositRevised WHERE Orgid='" & My.Settings.gCurrentOrgID & "' AND Challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' AND RecordFlag='U'  AND FinYear='" & gCurrentFinyear & "'")
                                        ' The DD line carries PanNoRv from the transaction row,
                                        ' matched on deductee id and transaction id.
                                        DeducteePAN = ClsDLDataManager.GetScalarValue("Select PanNoRv from DeducteeTransactionsRevised where deducteeid='" & Convert.ToString(dtChaallannew.Rows(i)("Deducteeid")) & "' and Transactionid='" & Convert.ToString(dtChaallannew.Rows(i)("Transactionid")) & "' ")
                                        ' From 2026 the DD line puts the deductee line number
                                        ' before the challan line number and writes ActualConsoAmt
                                        ' twice. The over-one-crore and over-twenty-lakh amounts
                                        ' appear only when the section is 4NF and the amount is
                                        ' positive.
                                        If Not (gCurrentFinyear < 2026) Then
                                            sr.WriteLine(ilno & "^DD^" & iBHno & "^" & Convert.ToString(Deduteeline) & "^" & lineNoBatch & "^^^" & DeducteePAN & "^^^^" & TypeofChallan & "^^^^^^^^^^^^^^" & Format(CDbl(dtChaallannew.Rows(i)("ActualConsoAmt")), "0.00") & "^^^^^^^^^^^^^^^^" & Format(CDbl(dtChaallannew.Rows(i)("ActualConsoAmt")), "0.00") & "^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "4NF"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")), ""), "") & "^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedTwentyLakh")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "4NF"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedTwentyLakh")), ""), "") & "^")

                                        Else
                                            ' Before 2026 the challan line number comes first,
                                            ' followed by the deducted and deposited totals.
                                            ' AmtPaidExeedOneCrore is also written with two
                                            ' decimals for section 94N. The 4NF amounts are
                                            ' formatted with an empty pattern instead of '0.00'.
                                            sr.WriteLine(ilno & "^DD^" & iBHno & "^" & lineNoBatch & "^" & Convert.ToString(Deduteeline) & "^^^^^" & DeducteePAN & "^^^^^^^^" & Format(CDbl(dtChaallannew.Rows(i)("TotalTaxDeductedorCollected")), "0.00") & "^^" & Format(CDbl(dtChaallannew.Rows(i)("TotalTaxdeposited")), "0.00") & "^^^^^^^^^^^^^^^^^^^^^^^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "94N"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")), "0.00"), "") & "^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "4NF"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")), ""), "") & "^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedTwentyLakh")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "4NF"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedTwentyLakh")), ""), "") & "^^^" & "^^^^^^")
                                        End If
                                    End If
                                Next
                            Next
                        End If
                    End If
                Else
                    ' For 24Q the same loop runs over challans and their transactions, using 24Q
                    ' layouts from 2026.
                    Dim lineNoBatch As Integer = 0
                    If dtChaallannew.Rows.Count > 0 Then
                        Deducteecount = dtChaallannew.Rows.Count
                        If dtChaallan.Rows.Count > 0 Then
                            For d As Integer = 0 To dtChaallan.Rows.Count - 1
                                ilno = ilno + 1
                                Dim challandate As String = ""
                                Dim ActualChallanAMT As String = ""
                                Dim ActualAMT As Int64
                                Select Case gCurrentFinyear
                                    Case Is < 2013
                                        ActualAMT = Val(ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit where Challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & ""))
                                        challandate = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                                        ActualChallanAMT = ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                                    Case Else
                                        ActualAMT = Val(ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit2013 where Challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & ""))
                                        challandate = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                                        ActualChallanAMT = ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtChaallan.Rows(d)("Challanid").ToString() & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                                End Select

                                If ActualChallanAMT.ToString.Length > 0 Then
                                    ActualChallanAMT = FormatDate_ddmmyyyyRevised(CDate(ActualChallanAMT))
                                End If
                                Deducteecount = dtChaallannew.Select("Challanid = '" & dtChaallan.Rows(d)("Challanid").ToString() & "'").Length

                                iChallanLineNo = CInt(dtChaallan.Rows(d)("FVU_CH_Sequenceno"))
                                If iChallanLineNo > 0 Then
                                    lineNoBatch = iChallanLineNo
                                Else
                                    lineNoBatch = lineNoBatch + 1
                                End If

                                Dim Nilflag As String = ""
                                If Val(ActualAMT) = 0 Then
                                    Nilflag = "Y"
                                Else
                                    Nilflag = "N"
                                End If
                                ' From 2026 a 24Q CD line is written whole with WriteLine. Its
                                ' book-entry field comes from TDSFileBookEntry, and the challan
                                ' number is filled only when BookEntry is 'FALSE'.
                                If Not (gCurrentFinyear < 2026) Then
                                    If gCurrentFormCode = "24Q" Then
                                        sr.WriteLine(ilno & "^CD^" & iBHno & "^" & Trim(lineNoBatch) & "^" & Deducteecount & "^" & Nilflag & "^^^^^^^" & Convert.ToString(dtChaallan.Rows(d)("TDSFileBookEntry")) & "^" & Trim(dtChaallan.Rows(d)("BSRCode").ToString.PadLeft(7, "0")) & "^" & "^" & IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "FALSE", Trim(challandate), "") & "^^" & ActualChallanAMT & "^^" & Format(Math.Round(ActualAMT, 2), "0.00") & "^^^^^^^^^^")
                                    Else
                                        sr.Write(ilno & "^CD^" & iBHno & "^" & Trim(lineNoBatch) & "^" & Deducteecount & "^" & Nilflag & "^^^^^" & IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "FALSE", Trim(challandate), "") & "^^" & IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "TRUE", Trim(challandate), "") & "^^" & Trim(dtChaallan.Rows(d)("BSRCode").ToString.PadLeft(7, "0")) & "^^" & ActualChallanAMT & "^^^^^^^^^^^" & Format(Math.Round(ActualAMT, 2), "0.00") & "^^^^^^^^" & "^" & IIf(VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4", CStr(IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "FALSE", "N", "Y")), "") & "^^" & "^^")
                                        sr.WriteLine("")
                                    End If
                                Else
                                    ' Before 2026, 24Q CD lines use the same layout as other
                                    ' forms, including the choice of field by BookEntry.
                                    sr.Write(ilno & "^CD^" & iBHno & "^" & Trim(lineNoBatch) & "^" & Deducteecount & "^" & Nilflag & "^^^^^" & IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "FALSE", Trim(challandate), "") & "^^" & IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "TRUE", Trim(challandate), "") & "^^" & Trim(dtChaallan.Rows(d)("BSRCode").ToString.PadLeft(7, "0")) & "^^" & ActualChallanAMT & "^^^^^^^^^^^" & Format(Math.Round(ActualAMT, 2), "0.00") & "^^^^^^^^" & "^" & IIf(VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4", CStr(IIf(dtChaallan.Rows(d)("BookEntry").ToString.ToUpper() = "FALSE", "N", "Y")), "") & "^^" & "^^")
                                    sr.WriteLine("")
                                End If


                                Dim Deduteeline As Integer = 0
                                For i = 0 To dtChaallannew.Rows.Count - 1
                                    If Convert.ToString(dtChaallan.Rows(d)("Challanid")) = Convert.ToString(dtChaallannew.Rows(i)("Challanid")) Then
                                        ilno = ilno + 1
                                        Dim Line_No As Integer = 0
                                        Line_No = Val(ClsDLDataManager.GetScalarValue("Select DD_FVU_DD_Sequenceno from DeducteeTransactionsRevised where challanid='" & Convert.ToString(dtChaallannew.Rows(i)("Challanid")) & "' and Transactionid='" & Convert.ToString(dtChaallannew.Rows(i)("Transactionid")) & "'"))
                                        If Line_No > 0 Then
                                            Deduteeline = Line_No
                                        Else
                                            Deduteeline = Deduteeline + 1
                                        End If
                                        ' Only the transaction's PanNoRv is looked up here; the
                                        ' 24Q DD lines have no challan-status field.
                                        Dim DeducteePAN As String = ClsDLDataManager.GetScalarValue("Select PanNoRv from DeducteeTransactionsRevised where deducteeid='" & Convert.ToString(dtChaallannew.Rows(i)("Deducteeid")) & "' and Transactionid='" & Convert.ToString(dtChaallannew.Rows(i)("Transactionid")) & "' ")
                                        If Not (gCurrentFinyear < 2026) Then
                                            ' The 2026 24Q DD line carries the deductee and
                                            ' challan line numbers, the PAN and ActualConsoAmt
                                            ' twice, with no section-based large-amount fields.
                                            If gCurrentFormCode = "24Q" Then
                                                sr.WriteLine(ilno & "^DD^" & iBHno & "^" & Convert.ToString(Deduteeline) & "^" & lineNoBatch & "^^^" & DeducteePAN & "^^^^^^^^^^^^^^^^^^" & Format(CDbl(dtChaallannew.Rows(i)("ActualConsoAmt")), "0.00") & "^^^^^^^^^^^^^^^^" & Format(CDbl(dtChaallannew.Rows(i)("ActualConsoAmt")), "0.00") & "^^^")
                                            Else
                                                sr.WriteLine(ilno & "^DD^" & iBHno & "^" & lineNoBatch & "^" & Convert.ToString(Deduteeline) & "^^^^^" & DeducteePAN & "^^^^^^^^" & Format(CDbl(dtChaallannew.Rows(i)("ActualConsoAmt")), "0.00") & "^^" & Format(CDbl(dtChaallannew.Rows(i)("ActualConsoAmt")), "0.00") & "^^^^^^^^^^^^^^^^^^^^^^^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "94N"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")), "0.00"), "") & "^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "4NF"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")), ""), "") & "^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedTwentyLakh")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "4NF"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedTwentyLakh")), ""), "") & "^^^" & "^^^^^^")
                                            End If
                                        Else
                                            sr.WriteLine(ilno & "^DD^" & iBHno & "^" & lineNoBatch & "^" & Convert.ToString(Deduteeline) & "^^^^^" & DeducteePAN & "^^^^^^^^" & Format(CDbl(dtChaallannew.Rows(i)("TotalTaxDeductedorCollected")), "0.00") & "^^" & Format(CDbl(dtChaallannew.Rows(i)("TotalTaxdeposited")), "0.00") & "^^^^^^^^^^^^^^^^^^^^^^^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "94N"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")), "0.00"), "") & "^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "4NF"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedOneCrore")), ""), "") & "^" & IIf((CDbl(dtChaallannew.Rows(i)("AmtPaidExeedTwentyLakh")) > 0 And dtChaallannew.Rows(i)("SectionCode") = "4NF"), Format(CDbl(dtChaallannew.Rows(i)("AmtPaidExeedTwentyLakh")), ""), "") & "^^^" & "^^^^^^")
                                        End If

                                    End If
                                Next
                            Next
                        End If
                    End If
                End If
            End If
            ' For 24Q in quarter 4, each salary row is compared with every DTC5 row, and each
            ' match on deductee id writes one SD line. An employee listed twice in DTC5 gets two
            ' lines, and one with no match gets none. This runs whether or not CD and DD lines
            ' were written.
            If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 Then
                For salrecord As Integer = 0 To dtsal.Rows.Count - 1
                    For rowcolumn As Integer = 0 To DTC5.Rows.Count - 1
                        If dtsal.Rows(salrecord)("empid").ToString = DTC5.Rows(rowcolumn)("Deducteeid").ToString Then
                            ' sd_fvu_sdno, fld8 and PanNoRv are read by employee, organisation and
                            ' year, and the PAN query also requires PanupdateFlag 'PU'. Val turns
                            ' empty or non-numeric text into 0, so a missing sequence number is
                            ' written as '0' and a missing fld8 as '0.00'.
                            Dim sd_fvu_sdno As String = Val(ClsDLDataManager.GetScalarValue("Select sd_fvu_sdno from EmployeesalaryDetailsRevised where Empid='" & DTC5.Rows(rowcolumn)("Deducteeid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " "))
                            Dim TotalSalary As Double = Val(ClsDLDataManager.GetScalarValue("Select fld8 from EmployeesalaryDetailsRevised where Empid='" & DTC5.Rows(rowcolumn)("Deducteeid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " "))
                            Dim employ_pan As String = ""
                            employ_pan = ClsDLDataManager.GetScalarValue("Select PanNoRv from EmployeesalaryDetailsRevised where Empid='" & DTC5.Rows(rowcolumn)("Deducteeid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and PanupdateFlag='PU' ")
                            ' Each SD line takes the next line number. TotalSalary is written with
                            ' two decimals, so a fld8 of 250000 appears as '250000.00'.
                            ilno = ilno + 1
                            Select Case gCurrentFinyear
                                Case Is < 2018
                                    sr.WriteLine(ilno & "^SD^" & iBHno & "^" & sd_fvu_sdno & "^^^" & employ_pan & "^^^^^^^^^^^^^" & Format(CDbl(CStr(TotalSalary)), "0.00") & "^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^")
                                Case Else
                                    sr.WriteLine(ilno & "^SD^" & iBHno & "^" & sd_fvu_sdno & "^^^" & employ_pan & "^^^^^^^^^^^^^" & Format(CDbl(CStr(TotalSalary)), "0.00") & "^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^")
                            End Select
                        End If
                    Next
                Next

            End If
        Catch ex As Exception
            ' Any exception from the steps above ends the batch here after logging, and ilno keeps
            ' the count of lines already written.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub

End Class
