' Writes a PAN-update correction batch (type C5) to the shared writer sr. It writes one BH header
' line, then for each affected challan a CD line followed by one DD line per PAN-updated deductee
' transaction, and, for form 24Q in quarter 4, SD lines for PAN-updated salary records. The
' running line number ilno and batch number iBHno are form-level state shared with the other
' writers in this class, such as the C1 header writer, so these lines continue the numbering
' already in the file. Rows are picked from the revised tables by org, financial year, form code
' and the months of RevisedQtr, keeping only rows flagged PU. Amounts, challan numbers and deposit
' dates come from the original deposit tables, chosen by financial year.
Option Compare Text

Imports DataAccessLayer
Imports GenricClass
Imports TelerikData
Imports System.Data.SqlClient
Imports System.Text
Imports Telerik.WinControls.UI
Partial Public Class frmRevisedMaster
    Inherits Telerik.WinControls.UI.RadForm
#Region "GenrateFile_C5"

    ''' <summary>
    ''' Reads DTC5, VersionRevised, SalaryCount, orgTypeRev, dtOrg and the acknowledgement numbers
    ''' from form state, and advances ilno and iBHno by one for every line it writes.
    ''' </summary>
    Private Sub GenrateFile_C5()
        Try
            ' The challan sequence restarts for each batch, so stored sequence numbers from an
            ' earlier batch do not carry over.
            iChallanLineNo = 0
            ' When a line has already been written, this batch takes the next batch number. When
            ' ilno is zero or less, no earlier batch is assumed, so iBHno restarts and this header
            ' becomes batch 1.
            If ilno > 0 Then
                ilno += 1
                iBHno += 1
            Else
                ' Clearing iBHno before the increment makes the first batch number 1 whatever
                ' value was left over. For example, ilno 0 and iBHno 4 become ilno 1 and iBHno 1.
                iBHno = 0
                ilno += 1
                iBHno += 1
            End If


            Dim sStr2 As New StringBuilder
            sStr = ""
            Dim BScount As Integer = 0
            Dim dtt As New DataTable
            Dim OittDT As New DataTable
            Dim OittCount As Integer = 0

            ' Non-24Q forms take every challan with at least one undeleted PU transaction in the
            ' quarter's months. The 24Q branch below also requires the challan's own RecordFlag to
            ' be U or O.
            If gCurrentFormCode <> "24Q" Then
                sStr = " Select * from HeadEntryTaxDepositRevised HTR where HTR.Challanid in (Select ChallanId  from DeducteeTransactionsRevised DT Where "
                sStr += " DT.Challanid in (Select  ChallanID from HeadEntryTaxDepositRevised where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                sStr += " and finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' " &
                    " and ChallanMonth in " & GetQtrMonth(RevisedQtr) & " ) and DT.Recordflag<>'D' and DT.PanupdateFlag='PU' ) " &
                    " and finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' " &
                    " and ChallanMonth in " & GetQtrMonth(RevisedQtr) & " ORDER BY [rowno]"

                ' ChallanCount is written into the fourth header field, so a quarter with no
                ' matching challans reports 0 there.
                dtt = ClsDLDataManager.ReturnDT(sStr)
                If dtt.Rows.Count > 0 Then
                    ChallanCount = dtt.Rows.Count
                    BScount = 1
                Else
                    ChallanCount = dtt.Rows.Count
                    BScount = 0
                End If
            Else
                sStr = " Select * from HeadEntryTaxDepositRevised HTR where HTR.Challanid in (Select ChallanId  from DeducteeTransactionsRevised DT Where "
                sStr += " DT.Challanid in (Select  ChallanID from HeadEntryTaxDepositRevised where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                sStr += " and finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' " &
                    " and ChallanMonth in " & GetQtrMonth(RevisedQtr) & " ) and DT.Recordflag<>'D' and DT.PanupdateFlag in ('PU') ) and HTR.RecordFlag in ('U','O')" &
                    " and finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' " &
                    " and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "  ORDER BY [rowno] "

                dtt = ClsDLDataManager.ReturnDT(sStr)
                If dtt.Rows.Count > 0 Then
                    ChallanCount = dtt.Rows.Count
                    BScount = 0
                Else
                    ChallanCount = dtt.Rows.Count
                    BScount = 1
                End If

                ' Salary detail (SD) records exist only in the fourth quarter of 24Q. OittDT holds
                ' the employees whose PAN was updated in both the salary details and the deductee
                ' master for RevisedQtr, ordered by their stored SD sequence number.
                If gCurrentQuarter = 4 Then
                    sStr = "Select * from EmployeesalaryDetailsRevised t where t.empid in ("
                    sStr += "  Select Deducteeid from DeducteeMasterRevised  dtm  "
                    sStr += " where dtm.DeducteeID in (Select empid  from EmployeesalaryDetailsRevised em  "
                    sStr += " where em.orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                    sStr += " and em.finyear=" & gCurrentFinyear & "  and em.RecordFlag<>'A' and em.PanupdateFlag in ('PU')) and dtm.PanupdateFlag in ('PU') AND dtm.Quarter=" & RevisedQtr & " )" &
                        " and  t.finyear=" & gCurrentFinyear & " order by t.sd_Fvu_sdno  "
                    OittDT = ClsDLDataManager.ReturnDT(sStr)

                    If OittDT.Rows.Count > 0 Then
                        OittCount = OittDT.Rows.Count
                        BScount = 0
                    Else
                        OittCount = OittDT.Rows.Count
                        BScount = 1
                    End If
                Else
                    ' Outside quarter 4, OittDT is still the empty table created above, so
                    ' OittCount stays 0.
                    If OittDT.Rows.Count > 0 Then
                        OittCount = OittDT.Rows.Count
                        BScount = 0
                    Else
                        OittCount = OittDT.Rows.Count
                        BScount = 1
                    End If
                End If
            End If


            ' If VersionRevised matches neither case list below, sStr stays empty and the header
            ' written is a blank line.
            sStr = ""
            ' Option Compare Text makes these version matches case-insensitive. Select Case takes
            ' the first matching case, so "2.132", listed in both, always uses this first layout.
            Select Case VersionRevised
                Case "3.8", "3.71", "3.6", "3.5", "3.4", "3.3", "3.2", "3.0", "2.132", "2.130", "2.129", "2.128"
                    ' The header carries the TAN once, the org name once and the org type in the
                    ' deductor-type position. The fields in between are empty carets that hold
                    ' their positions.
                    sStr2.Append(ilno & "^" & "BH^" & iBHno & "^" & ChallanCount & "^" & gCurrentFormCode & "^C5^^" & RegularAckNo & "^" & PreviousAckNo &
                        "^^^" & Convert.ToString(OrgTanrrr) & "^^^^" & FormatedAssessmentYearRevised() & "^" &
                        FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString) & "^^^^^^^^^^^^^" & Trim(orgTypeRev) & "^^^^^^^^^^^^^^^")
                    ' For 24Q the count field holds SalaryCount when it is positive. Otherwise it
                    ' holds OittCount, because the IIf condition is always true inside this
                    ' branch. Other forms leave the count field empty.
                    If gCurrentFormCode = "24Q" Then
                        If SalaryCount > 0 Then
                            sStr2.Append("^^" & SalaryCount & "^^N^^^^^^^^^^^")
                        Else
                            ' The extra seven carets give this branch a different trailing field
                            ' count from the SalaryCount branch above.
                            sStr2.Append("^^" & IIf(gCurrentFormCode = "24Q", OittCount, BScount) & "^^N^^^^^^^^^^^" & "^^^^^^^")
                        End If
                    Else
                        sStr2.Append("^^^^N^^^^^^^^^^^^^^^^^^")
                    End If
                    sStr = sStr2.ToString

                ' The older layout replaces the org type with a two-way deductor type and ends the
                ' header after the "N" flag.
                Case "2.134", "2.133", "2.132", "2.126"
                    pan = ""
                    EmplrType = ""
                    If Convert.ToString(oPan).ToUpper = "PANNOTREQD" Then
                        pan = ""
                    Else
                        pan = Convert.ToString(oPan).ToUpper
                    End If

                    Dim dd1 As String = Convert.ToString(orgTypeRev).ToUpper
                    ' A and S become C, and every other org type, including an empty one, becomes
                    ' O.
                    If dd1 = "A" OrElse dd1 = "S" Then
                        EmplrType = "C"
                    Else
                        EmplrType = "O"
                    End If
                    sStr2.Append(ilno & "^" & "BH^" & iBHno & "^" & ChallanCount & "^" & gCurrentFormCode & "^C5^^" & RegularAckNo & "^" & PreviousAckNo &
                        "^^^" & Convert.ToString(OrgTanrrr) & "^^^^" & FormatedAssessmentYearRevised() & "^" &
                        FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString) & "^^^^^^^^^^^^^" & EmplrType & "^^^^^^^^^^^^^^^")
                    ' The 24Q count rules match the newer layout, but only two fields follow the
                    ' "N" flag.
                    If gCurrentFormCode = "24Q" Then
                        If SalaryCount > 0 Then
                            sStr2.Append("^^" & SalaryCount & "^^N^^")
                        Else
                            sStr2.Append("^^" & IIf(gCurrentFormCode = "24Q", OittCount, BScount) & "^^N^^")
                        End If

                    Else
                        sStr2.Append("^^^^N^^")
                    End If
                    sStr = sStr2.ToString

            End Select
            ' The header is written in one call, so the CD and DD lines that follow always come
            ' after it.
            sr.WriteLine(sStr)


            ' Detail lines are written only when DTC5 has rows. With DTC5 empty, only the header
            ' and any quarter-4 SD lines are written.
            If DTC5.Rows.Count > 0 Then
                Dim dtChallan = New DataTable
                sStr = ""
                ' dtChallan holds every undeleted PU transaction for the quarter's challans,
                ' ordered by its stored DD sequence number, and is grouped by challan in the loops
                ' below.
                sStr = " Select *  from DeducteeTransactionsRevised DT Where "

                sStr += " DT.Challanid in (Select  ChallanID from HeadEntryTaxDepositRevised where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                sStr += " and finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "'  "
                sStr += " and ChallanMonth in " & GetQtrMonth(RevisedQtr) & " ) and DT.Recordflag<>'D' "
                sStr += " and DT.PanupdateFlag='PU'  order by DT.DD_FVU_dd_sequenceno"

                dtChallan = ClsDLDataManager.ReturnDT(sStr)
                ' The 24Q and non-24Q branches write the same CD and DD lines. They differ only in
                ' where on1 is declared, and both reset it to 0 for each challan.
                If gCurrentFormCode <> "24Q" Then
                    Dim on1 As Integer
                    Dim iBSCount As Integer = 0
                    If dtChallan.Rows.Count > 0 Then
                        Deducteecount = dtChallan.Rows.Count

                        ' Challans come from dtt in rowno order, and each one's CD line is
                        ' followed directly by its DD lines.
                        If dtt.Rows.Count > 0 Then
                            For i = 0 To dtt.Rows.Count - 1
                                ilno += 1
                                Dim Ch_bookdrft As String = ""
                                Dim cheldt As String = ""
                                Dim amount As Long
                                ' From financial year 2013 the deposited amount, challan or
                                ' book-entry number and deposit date are read from
                                ' HeadEntryTaxDeposit2013, and before that from
                                ' HeadEntryTaxDeposit. The same challan id, org, year, form and
                                ' quarter months filter is used in each case.
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        amount = ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit2013 where Challanid='" & dtt.Rows(i)("Challanid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                                        Ch_bookdrft = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtt.Rows(i)("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                                        cheldt = FormatDate_ddmmyyyyRevised(ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtt.Rows(i)("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & ""))
                                    Case Else
                                        amount = ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit where Challanid='" & dtt.Rows(i)("Challanid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                                        Ch_bookdrft = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtt.Rows(i)("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                                        cheldt = FormatDate_ddmmyyyyRevised(ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtt.Rows(i)("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & ""))
                                End Select

                                ' The CD line's deductee count covers only this challan's PU
                                ' transactions. For example, if dtChallan has five rows and two of
                                ' them belong to this challan, the count is 2.
                                Deducteecount = dtChallan.Select("Challanid = '" & dtt.Rows(i)("Challanid").ToString & "'").Length
                                ' A stored FVU challan sequence number above zero is reused as is.
                                ' Otherwise the number continues from the previous challan, so
                                ' stored numbers 3 then 0 give 3 then 4. CInt throws on a null
                                ' value and stops the file at this point.
                                iChallanLineNo = CInt(dtt.Rows(i)("FVU_CH_Sequenceno"))
                                If iChallanLineNo > 0 Then
                                    iBSCount = iChallanLineNo
                                Else
                                    iBSCount += 1
                                End If

                                Dim ycount As String = ""
                                ' A deposited amount of zero sets the nil-challan flag to Y. Any
                                ' other amount sets it to N.
                                If Val(amount) = 0 Then
                                    ycount = "Y"
                                Else
                                    ycount = "N"
                                End If


                                ' The same number goes into one of two positions, chosen by
                                ' BookEntry: "FALSE" puts it in the challan-number field and
                                ' "TRUE" puts it in the book-entry field. A BookEntry value that
                                ' is neither leaves both empty. Versions 3.2, 3.3 and 3.4 also get
                                ' a Y or N book-entry flag near the end of the line. The amount is
                                ' written with two decimals, so 1500 becomes 1500.00.
                                sr.Write(ilno & "^CD^" & iBHno & "^" & Trim(iBSCount) & "^" & Deducteecount & "^" & ycount & "^^^^^" &
                                     IIf(dtt.Rows(i)("BookEntry").ToString.ToUpper = "FALSE", Trim(Ch_bookdrft), "") & "^^" & IIf(dtt.Rows(i)("BookEntry").ToString.ToUpper = "TRUE", Trim(Ch_bookdrft), "") & "^^" & Trim(dtt.Rows(i)("BSRCode")) & "^^" & cheldt & "^^^^^^^^^^^" &
                                     Format(amount, "0.00") & "^^^^^^^^" & "^" & IIf(VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4", IIf(dtt.Rows(i)("BookEntry").ToString.ToUpper = "FALSE", "N", "Y"), "") & "^^" & "^^")

                                ' sr.Write above leaves the line open, so this call only ends the
                                ' CD line.
                                sr.WriteLine("")
                                ' The deductee sequence restarts for each challan.
                                on1 = 0
                                ' The whole of dtChallan is scanned for each challan, so a
                                ' transaction whose challan is missing from dtt never gets a DD
                                ' line.
                                For j = 0 To dtChallan.Rows.Count - 1
                                    If Convert.ToString(dtt.Rows(i)("Challanid")) = Convert.ToString(dtChallan.Rows(j)("Challanid")) Then
                                        ilno += 1
                                        Dim sd_temp As Integer = 0
                                        ' A stored DD sequence number above zero is used as is.
                                        ' Otherwise the number continues from the previous
                                        ' deductee of this challan, e.g. stored 7 then 0 gives 7
                                        ' then 8.
                                        sd_temp = Val(ClsDLDataManager.GetScalarValue("Select DD_FVU_DD_Sequenceno from DeducteeTransactionsRevised where challanid='" & Convert.ToString(dtChallan.Rows(j)("Challanid")) & "' and Transactionid='" & Convert.ToString(dtChallan.Rows(j)("Transactionid")) & "'"))
                                        If sd_temp > 0 Then
                                            on1 = sd_temp
                                        Else
                                            on1 += 1
                                        End If

                                        ' The DD line carries the revised PAN (PanNoRv) for this
                                        ' deductee and transaction, not the PAN held on the
                                        ' transaction row.
                                        Dim pannewt As String = ClsDLDataManager.GetScalarValue("Select PanNoRv from DeducteeTransactionsRevised where deducteeid='" & Convert.ToString(dtChallan.Rows(j)("Deducteeid")) & "' and Transactionid='" & Convert.ToString(dtChallan.Rows(j)("Transactionid")) & "' ")

                                        ' The deducted and deposited totals are formatted with two
                                        ' decimals. CDbl throws on a null value and stops the file
                                        ' after the lines already written.
                                        sr.WriteLine(ilno & "^DD^" & iBHno & "^" & iBSCount & "^" & Convert.ToString(on1) & "^^^^^" & pannewt & "^^^^^^^^" & Format(CDbl(dtChallan.Rows(j)("TotalTaxDeductedorCollected")), "0.00") & "^^" & Format(CDbl(dtChallan.Rows(j)("TotalTaxdeposited")), "0.00") & "^^^^^^^^^^^^^^^^^^^")

                                    End If
                                Next
                            Next
                        End If
                    End If
                Else
                    ' Same per-challan CD and DD output as the non-24Q branch above.
                    Dim iBSCount As Integer = 0
                    If dtChallan.Rows.Count > 0 Then
                        Deducteecount = dtChallan.Rows.Count

                        If dtt.Rows.Count > 0 Then
                            For i = 0 To dtt.Rows.Count - 1
                                ilno += 1
                                Dim Ch_bookdrft As String = ""
                                Dim cheldt As String = ""
                                Dim amount As Long
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        amount = ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit2013 where Challanid='" & dtt.Rows(i)("Challanid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                                        Ch_bookdrft = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtt.Rows(i)("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                                        cheldt = FormatDate_ddmmyyyyRevised(ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtt.Rows(i)("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & ""))
                                    Case Else
                                        amount = ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit where Challanid='" & dtt.Rows(i)("Challanid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                                        Ch_bookdrft = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtt.Rows(i)("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                                        cheldt = FormatDate_ddmmyyyyRevised(ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & dtt.Rows(i)("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & ""))
                                End Select

                                Deducteecount = dtChallan.Select("Challanid = '" & dtt.Rows(i)("Challanid").ToString & "'").Length
                                iChallanLineNo = CInt(dtt.Rows(i)("FVU_CH_Sequenceno"))
                                If iChallanLineNo > 0 Then
                                    iBSCount = iChallanLineNo
                                Else
                                    iBSCount += 1
                                End If

                                Dim ycount As String = ""
                                If Val(amount) = 0 Then
                                    ycount = "Y"
                                Else
                                    ycount = "N"
                                End If


                                sr.Write(ilno & "^CD^" & iBHno & "^" & Trim(iBSCount) & "^" & Deducteecount & "^" & ycount & "^^^^^" &
                                     IIf(dtt.Rows(i)("BookEntry").ToString.ToUpper = "FALSE", Trim(Ch_bookdrft), "") & "^^" & IIf(dtt.Rows(i)("BookEntry").ToString.ToUpper = "TRUE", Trim(Ch_bookdrft), "") & "^^" & Trim(dtt.Rows(i)("BSRCode")) & "^^" & cheldt & "^^^^^^^^^^^" &
                                     Format(amount, "0.00") & "^^^^^^^^" & "^" & IIf(VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4", IIf(dtt.Rows(i)("BookEntry").ToString.ToUpper = "FALSE", "N", "Y"), "") & "^^" & "^^")

                                sr.WriteLine("")
                                ' Declared inside the challan loop, so each challan's deductee
                                ' numbering starts again from 0.
                                Dim on1 As Integer = 0
                                For j = 0 To dtChallan.Rows.Count - 1
                                    If Convert.ToString(dtt.Rows(i)("Challanid")) = Convert.ToString(dtChallan.Rows(j)("Challanid")) Then
                                        ilno += 1
                                        Dim sd_temp As Integer = 0
                                        sd_temp = Val(ClsDLDataManager.GetScalarValue("Select DD_FVU_DD_Sequenceno from DeducteeTransactionsRevised where challanid='" & Convert.ToString(dtChallan.Rows(j)("Challanid")) & "' and Transactionid='" & Convert.ToString(dtChallan.Rows(j)("Transactionid")) & "'"))
                                        If sd_temp > 0 Then
                                            on1 = sd_temp
                                        Else
                                            on1 += 1
                                        End If

                                        Dim pannewt As String = ClsDLDataManager.GetScalarValue("Select PanNoRv from DeducteeTransactionsRevised where deducteeid='" & Convert.ToString(dtChallan.Rows(j)("Deducteeid")) & "' and Transactionid='" & Convert.ToString(dtChallan.Rows(j)("Transactionid")) & "' ")

                                        sr.WriteLine(ilno & "^DD^" & iBHno & "^" & iBSCount & "^" & Convert.ToString(on1) & "^^^^^" & pannewt & "^^^^^^^^" & Format(CDbl(dtChallan.Rows(j)("TotalTaxDeductedorCollected")), "0.00") & "^^" & Format(CDbl(dtChallan.Rows(j)("TotalTaxdeposited")), "0.00") & "^^^^^^^^^^^^^^^^^^^")

                                    End If
                                Next
                            Next
                        End If
                    End If
                End If
            End If


            ' SD lines follow all the CD and DD lines and are written only for 24Q in quarter 4,
            ' even when DTC5 is empty, in which case the inner loop writes nothing.
            If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 Then
                For jj = 0 To OittDT.Rows.Count - 1
                    For j = 0 To DTC5.Rows.Count - 1
                        ' An employee gets an SD line only when a DTC5 row has the same
                        ' Deducteeid. Repeated ids in either table produce repeated SD lines.
                        If OittDT.Rows(jj)("empid").ToString = DTC5.Rows(j)("Deducteeid").ToString Then
                            ' Val turns the stored SD sequence number into a number before it is
                            ' stored as text, so a missing value is written as 0.
                            Dim sd As String = Val(ClsDLDataManager.GetScalarValue("Select sd_fvu_sdno from EmployeesalaryDetailsRevised where Empid='" & DTC5.Rows(j)("Deducteeid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " "))
                            ' fld8 is written as the employee's total tax deducted in the SD line,
                            ' with two decimals.
                            Dim totaltaxded As Double = Val(ClsDLDataManager.GetScalarValue("Select fld8 from EmployeesalaryDetailsRevised where Empid='" & DTC5.Rows(j)("Deducteeid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " "))
                            Dim panemp As String = ""
                            ' The revised PAN is read only from a salary row still flagged PU. If
                            ' none exists, the PAN field is left empty or null.
                            panemp = ClsDLDataManager.GetScalarValue("Select PanNoRv from EmployeesalaryDetailsRevised where Empid='" & DTC5.Rows(j)("Deducteeid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and PanupdateFlag='PU' ")
                            ilno += 1
                            sr.WriteLine(ilno & "^SD^" & iBHno & "^" & sd & "^^^" & panemp & "^^^^^^^^^^^^^" & Format(totaltaxded, "0.00") & "^^^^^^^^^^^^^^^^^^^")
                        End If

                    Next
                Next
            End If
        Catch ex As Exception
            ' Errors are logged and not rethrown. Any lines already written stay in the file, and
            ' the caller cannot tell that the batch is incomplete.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub

#End Region
End Class
