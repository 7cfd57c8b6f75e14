' Writes the C3 correction section of a revised statement file as caret-separated text records.
' The section opens with a BH header holding the organisation details and the challan total. Then
' each row of DTC3 gets one CD challan record, followed by one DD record for each added, updated
' or deleted deductee transaction of that challan. WriteC3 passes in the writer, the organisation
' table and the running counters through form fields, runs GenrateFile_C3, and copies the counters
' back so the caller can keep numbering. Option Compare Text makes every string comparison here
' case-insensitive, including the Select Case tests on flags and codes.
Option Compare Text

Imports Telerik.WinControls.UI
Imports System.Math
Imports System.Data.OleDb
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports iTextSharp.text.xml
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports iTextSharp.text.html
Imports Newtonsoft.Json

Partial Public Class frmRevisedMaster
    Inherits RadForm
#Region "Form C3"
    ' frmRevisedM writes its C3 part through this routine, handing over its own writer and counters.
    Friend Sub WriteC3(ByVal writer As StreamWriter, ByVal org As DataTable, ByVal orgUpdated As String, ByRef lineNo As Integer, ByRef batchNo As Integer, ByRef challanLineNo As Integer, ByRef challans As Integer, ByRef total As Long)
        ' GenrateFile_C3 takes no parameters and reads sr, dtOrg, orgupdate, ilno and iBHno from
        ' the form's fields. These assignments must therefore run before the call.
        sr = writer : dtOrg = org : orgupdate = orgUpdated
        ilno = lineNo : iBHno = batchNo
        GenrateFile_C3()
        ' Hands the counters back as GenrateFile_C3 left them, so the caller's next section
        ' continues the record and batch numbering. This copy runs even after an error, because
        ' GenrateFile_C3 catches its own exceptions and returns normally.
        lineNo = ilno : batchNo = iBHno : challanLineNo = iChallanLineNo : challans = ChallanCount : total = totamount
    End Sub

    ''' <summary>
    ''' Writes the header record first, then a CD record and its DD records for each challan. Totals
    ''' and sequence numbers come from DTC3 and from a set of revised deductee rows loaded once.
    ''' Original values are fetched one scalar query at a time. On any exception the routine logs
    ''' it, shows a message and returns, and the records already written stay in the writer.
    ''' </summary>
    Private Sub GenrateFile_C3()
        Try

            ' Both branches add one to the record number. Only the batch number differs. If the
            ' caller has already written records, the batch number continues: ilno 5 and iBHno 1
            ' become 6 and 2. Otherwise the batch restarts: ilno 0 becomes 1 and iBHno becomes 1.
            If ilno > 0 Then
                ilno += 1
                iBHno += 1
            Else
                iBHno = 0
                ilno += 1
                iBHno += 1

            End If
            iChallanLineNo = 0
            totamount = 0

            ' Sums TaxActuallyDeposited over every challan row. Val turns a non-numeric text into
            ' 0. For example, challans of 1500.50 and 2000 give 3500.5, which the header prints as
            ' 3500.50.
            For JJ = 0 To DTC3.Rows.Count - 1
                totamount += Val(DTC3.Rows(JJ).Item("TaxActuallyDeposited"))
            Next

            ChallanCount = 0
            ' The challan count in the header is simply the number of DTC3 rows. It matches the
            ' number of CD records the loop below writes.
            ChallanCount = DTC3.Rows.Count


            ' Picks the header layout by VersionRevised. There is no Case Else, so an unlisted
            ' version writes no BH record, but the CD and DD records below are still written.
            Select Case VersionRevised


                ' In this layout most organisation and responsible-person fields are filled only
                ' when orgupdate is non-zero. The TAN, years, quarter, first name field, OrgType
                ' and total are written regardless.
                Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8"


                    ' Each variable holds one column as its name stands: inOtherStCd holds
                    ' Altstdcode, inTDphone holds AltPhno, inTDemail holds AltEmailId, and
                    ' inrespPersonStdCode holds PRAltStdCode. In the same way,
                    ' inrespPersonAreaCode holds PRAltPhone, IntlBranch holds PRAltEmail, inTANNo
                    ' holds TANReg and newline holds AINCode.
                    Dim instdcode, inOtherStCd, inTDphone, inTDemail, inrespPersonStdCode, inrespPersonAreaCode, IntlBranch, newline, inTANNo As String

                    ' The OrgType code decides below which government-related fields (state, PAO,
                    ' DDO, ministry, AIN) are written.
                    instdcode = Trim(dtOrg.Rows(0)("OrgType").ToString)

                    ' Starting empty means that for years before 2013 these fields stay blank. The
                    ' header also blanks them for those years on its own.
                    inOtherStCd = String.Empty
                    inTDphone = String.Empty
                    inTDemail = String.Empty
                    inTANNo = String.Empty
                    inrespPersonStdCode = String.Empty
                    inrespPersonAreaCode = String.Empty
                    IntlBranch = String.Empty
                    newline = String.Empty

                    ' The alternate contacts, TAN registration and AIN are read only for financial
                    ' years 2013 and later.
                    If gCurrentFinyear >= 2013 Then
                        ' A DBNull column becomes an empty string through ToString, so the
                        ' empty-string test is what catches a missing value. A stored "0" is also
                        ' treated as absent.
                        If IsDBNull(dtOrg.Rows(0)("Altstdcode").ToString) Or dtOrg.Rows(0)("Altstdcode").ToString = "0" Or dtOrg.Rows(0)("Altstdcode").ToString = "" Then
                            inOtherStCd = ""
                        Else
                            inOtherStCd = Trim(dtOrg.Rows(0)("Altstdcode").ToString)
                        End If
                        ' Same rule as the alternate STD code: "0" or empty gives a blank phone
                        ' number.
                        If IsDBNull(dtOrg.Rows(0)("AltPhno").ToString) Or dtOrg.Rows(0)("AltPhno").ToString = "0" Or dtOrg.Rows(0)("AltPhno").ToString = "" Then
                            inTDphone = ""
                        Else
                            inTDphone = Trim(dtOrg.Rows(0)("AltPhno").ToString)
                        End If
                        ' Unlike the phone fields, an email of "0" is written as it stands. Only
                        ' an empty value becomes blank.
                        If IsDBNull(dtOrg.Rows(0)("AltEmailId").ToString) Or dtOrg.Rows(0)("AltEmailId").ToString = "" Then
                            inTDemail = ""
                        Else
                            inTDemail = Trim(dtOrg.Rows(0)("AltEmailId").ToString)
                        End If
                        ' The responsible person's alternate STD code follows the same
                        ' "0"-or-empty rule.
                        If IsDBNull(dtOrg.Rows(0)("PRAltStdCode").ToString) Or dtOrg.Rows(0)("PRAltStdCode").ToString = "0" Or dtOrg.Rows(0)("PRAltStdCode").ToString = "" Then
                            inrespPersonStdCode = ""
                        Else
                            inrespPersonStdCode = Trim(dtOrg.Rows(0)("PRAltStdCode").ToString)
                        End If
                        ' The responsible person's alternate phone is blanked when it is "0" or
                        ' empty.
                        If IsDBNull(dtOrg.Rows(0)("PRAltPhone").ToString) Or dtOrg.Rows(0)("PRAltPhone").ToString = "0" Or dtOrg.Rows(0)("PRAltPhone").ToString = "" Then
                            inrespPersonAreaCode = ""
                        Else
                            inrespPersonAreaCode = Trim(dtOrg.Rows(0)("PRAltPhone").ToString)
                        End If
                        ' PRAltEmail has no "0" check, like the organisation's alternate email.
                        If IsDBNull(dtOrg.Rows(0)("PRAltEmail").ToString) Or dtOrg.Rows(0)("PRAltEmail").ToString = "" Then
                            IntlBranch = ""
                        Else
                            IntlBranch = Trim(dtOrg.Rows(0)("PRAltEmail").ToString)
                        End If
                        ' TANReg is trimmed when present and otherwise left blank.
                        If IsDBNull(dtOrg.Rows(0)("TANReg").ToString) Or dtOrg.Rows(0)("TANReg").ToString = "" Then
                            inTANNo = ""
                        Else
                            inTANNo = Trim(dtOrg.Rows(0)("TANReg").ToString)
                        End If

                        ' Only the listed OrgType codes carry an AIN code. Any other type writes
                        ' an empty AIN field, even if the column holds a value.
                        Select Case instdcode
                            Case "A", "S", "D", "E", "G", "H", "L", "N"
                                If IsDBNull(dtOrg.Rows(0)("AINCode").ToString) Or dtOrg.Rows(0)("AINCode").ToString = "" Then
                                    newline = ""
                                Else
                                    newline = Trim(dtOrg.Rows(0)("AINCode").ToString)
                                End If
                            Case Else
                                newline = ""
                        End Select

                    End If

                    ' prmobileno is filled only for versions 3.2 through 3.6. Other versions in
                    ' this layout, such as 3.71 or 3.8, write an empty mobile field.
                    Dim prmobileno As String
                    If VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4" Or VersionRevised = "3.5" Or VersionRevised = "3.6" Then
                        prmobileno = Trim(dtOrg.Rows(0)("prmobileno").ToString)
                    Else
                        prmobileno = ""
                    End If

                    ' Builds the header record. State codes are padded to two characters, so a
                    ' code of 7 is written as 07. An empty STD code is written as 0. A TRUE
                    ' changed-address flag gives Y and anything else gives N. The total is printed
                    ' with two decimals. IIf evaluates both branches, so every dtOrg column named
                    ' here is read even when orgupdate is zero, and a missing column raises an
                    ' error either way. The "other ministry" text is written only when
                    ' MinistryName is "99". A PAORegistrationNo of "0" is written as blank.
                    sr.WriteLine(ilno & "^" & "BH" & "^" & iBHno & "^" & ChallanCount & "^" & gCurrentFormCode & "^" & "C3" & "^" & orgupdate & "^" & RegularAckNo & "^" & PreviousAckNo & "^" & "" & "^" & "" & "^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^" & "" & "^" &
                        IIf(orgupdate <> 0, Convert.ToString(dtOrg.Rows(0)("Pan").ToString), "") & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString) & "^" &
                        IIf(orgupdate <> 0, Convert.ToString(dtOrg.Rows(0)("OrgName").ToString), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("FlatNo").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("Premises").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("PostOffice").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("Area").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("City").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, IIf(Len(CStr(stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString))))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString))), stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString)))), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("Pincode").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("EmailId").ToString), "") & "^" &
                        IIf(orgupdate <> 0, Trim(IIf(IsDBNull(dtOrg.Rows(0)("Ostdcode")) = True OrElse dtOrg.Rows(0)("Ostdcode") = "", "0", dtOrg.Rows(0)("Ostdcode").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("OPhno").ToString), "") & "^" &
                        IIf(orgupdate <> 0, IIf(Trim(dtOrg.Rows(0)("ChangedAddLastRet").ToString).ToUpper() = "TRUE", "Y", "N"), "") & "^" &
                        Trim(dtOrg.Rows(0)("OrgType").ToString) & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("ResponPerson").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("PRDesignation").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("PRFlatNo").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("PRPremises").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("PRRoad").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("PRArea").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("PRCity").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, IIf(Len(CStr(stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString))))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString))), stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString)))), "") & "^" &
                        IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRPin").ToString), "") & "^" &
                        IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PREmail").ToString), "") & "^" &
                        IIf(orgupdate <> 0, Trim(prmobileno), "") & "^" &
                        IIf(orgupdate <> 0, Trim(IIf(IsDBNull(dtOrg.Rows(0)("PRStdCOde")) = True OrElse dtOrg.Rows(0)("PRStdCOde") = "", "0", dtOrg.Rows(0)("PRStdCOde").ToString)), "") & "^" &
                        IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRPhone").ToString), "") & "^" &
                        IIf(orgupdate <> 0, IIf(Trim(dtOrg.Rows(0)("ChanAddResPerson").ToString).ToUpper() = "TRUE", "Y", "N"), "") & "^" &
                        Format(Val(totamount), "0.00") & "^^^^N" & "^^" &
                        IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("OrgType").ToString), "") & "^" &
                        IIf(UCase(instdcode) = "E" Or UCase(instdcode) = "S" Or UCase(instdcode) = "H" Or UCase(instdcode) = "N", IIf(orgupdate <> 0, IIf(Len(CStr(stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString))))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString))), stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString)))), ""), "") & "^" &
                        IIf(UCase(instdcode) = "A" Or UCase(instdcode) = "S" Or UCase(instdcode) = "D" Or UCase(instdcode) = "E" Or UCase(instdcode) = "G" Or UCase(instdcode) = "H" Or UCase(instdcode) = "L" Or UCase(instdcode) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PAOCode").ToString), ""), "") & "^" &
                        IIf(UCase(instdcode) = "A" Or UCase(instdcode) = "S" Or UCase(instdcode) = "D" Or UCase(instdcode) = "E" Or UCase(instdcode) = "G" Or UCase(instdcode) = "H" Or UCase(instdcode) = "L" Or UCase(instdcode) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("DDOCode").ToString), ""), "") & "^" &
                        IIf(UCase(instdcode) = "A" Or UCase(instdcode) = "D" Or UCase(instdcode) = "G" Or UCase(instdcode) = "E" Or UCase(instdcode) = "H" Or UCase(instdcode) = "L" Or UCase(instdcode) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("MinistryName").ToString), ""), "") & "^" &
                        IIf(Trim(dtOrg.Rows(0)("MinistryName").ToString) = "99", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("MinistryNameOther").ToString), ""), "") & "^" &
                        IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, inTANNo, "")) & "^" &
                        IIf(Trim(dtOrg.Rows(0)("PAORegistrationNo").ToString) = "0", "", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PAORegistrationNo").ToString), "")) & "^" &
                        IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("DDORegistrationNo").ToString), "") & "^" &
                        IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, inOtherStCd, "")) & "^" &
                        IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, inTDphone, "")) & "^" &
                        IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, inTDemail, "")) & "^" &
                        IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, inrespPersonStdCode, "")) & "^" &
                        IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, inrespPersonAreaCode, "")) & "^" &
                        IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, IntlBranch, "")) & "^" &
                        IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, newline, "")) & "^")

                ' This older layout writes the PAN and an employer-type code in place of the
                ' orgupdate checks.
                Case "2.126", "2.132", "2.133", "2.134"

                    pan = ""
                    EmplrType = ""

                    ' A PAN stored as PANNOTREQD is sent as an empty field. Any other PAN is sent
                    ' uppercased.
                    If Convert.ToString(dtOrg.Rows(0)("Pan").ToString).ToUpper = "PANNOTREQD" Then
                        pan = ""
                    Else
                        pan = Convert.ToString(dtOrg.Rows(0)("Pan").ToString).ToUpper
                    End If

                    ' OrgType A or S maps to C, and every other type maps to O. For example, D
                    ' gives O.
                    Select Case Convert.ToString(dtOrg.Rows(0)("OrgType").ToString).ToUpper
                        Case "A", "S"
                            EmplrType = "C"
                        Case Else
                            EmplrType = "O"
                    End Select

                    ' This layout always sends the full address and responsible-person details,
                    ' whatever orgupdate holds. It writes the batch number as it is
                    ' and leaves the second name field empty.
                    sr.WriteLine(ilno & "^" & "BH" & "^" & iBHno & "^" & ChallanCount & "^" & gCurrentFormCode & "^" & "C3" & "^" & orgupdate & "^" & RegularAckNo & "^" & PreviousAckNo & "^" & "" & "^" & "" & "^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^" & "" & "^" &
                        pan & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString) & "^" & "" & "^" &
                        Trim(Convert.ToString(dtOrg.Rows(0)("FlatNo").ToString)) & "^" &
                        Trim(Convert.ToString(dtOrg.Rows(0)("Premises").ToString)) & "^" &
                        Trim(Convert.ToString(dtOrg.Rows(0)("PostOffice").ToString)) & "^" &
                        Trim(Convert.ToString(dtOrg.Rows(0)("Area").ToString)) & "^" &
                        Trim(Convert.ToString(dtOrg.Rows(0)("City").ToString)) & "^" &
                        IIf(Len(CStr(stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString))))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString))), stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString)))) & "^" &
                        Trim(Convert.ToString(dtOrg.Rows(0)("Pincode").ToString)) & "^" &
                        Trim(dtOrg.Rows(0)("EmailId").ToString) & "^" &
                        Trim(IIf(IsDBNull(dtOrg.Rows(0)("Ostdcode")) = True OrElse dtOrg.Rows(0)("Ostdcode") = "", "0", dtOrg.Rows(0)("Ostdcode").ToString)) & "^" &
                        Trim(dtOrg.Rows(0)("OPhno").ToString) & "^" &
                        IIf(Trim(dtOrg.Rows(0)("ChangedAddLastRet").ToString).ToUpper() = "TRUE", "Y", "N") & "^" &
                        EmplrType & "^" &
                        Trim(dtOrg.Rows(0)("ResponPerson").ToString) & "^" &
                        Trim(dtOrg.Rows(0)("PRDesignation").ToString) & "^" &
                        Trim(dtOrg.Rows(0)("PRFlatNo").ToString) & "^" &
                        Trim(dtOrg.Rows(0)("PRPremises").ToString) & "^" &
                        Trim(dtOrg.Rows(0)("PRRoad").ToString) & "^" &
                        Trim(dtOrg.Rows(0)("PRArea").ToString) & "^" &
                        Trim(dtOrg.Rows(0)("PRCity").ToString) & "^" &
                        IIf(Len(CStr(stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString))))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString))), stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString)))) & "^" &
                        Trim(dtOrg.Rows(0)("PRPin").ToString) & "^" &
                        Trim(dtOrg.Rows(0)("PREmail").ToString) & "^" &
                        Trim(IIf(IsDBNull(dtOrg.Rows(0)("PRStdCOde")) = True OrElse dtOrg.Rows(0)("PRStdCOde") = "", "0", dtOrg.Rows(0)("PRStdCOde").ToString)) & "^" &
                        Trim(dtOrg.Rows(0)("PRPhone").ToString) & "^" &
                        IIf(Trim(dtOrg.Rows(0)("ChanAddResPerson").ToString).ToUpper() = "TRUE", "Y", "N") & "^" &
                        Format(Val(totamount), "0.00") & "^^^^N^^")

            End Select

            ' Countdt later receives the challan's FVU sequence number, which each CD and DD
            ' record for that challan carries.
            Dim Countdt As Integer = 0
            Dim dtg As New DataTable
            sStr = ""

            sStr = " Select * from ( "
            ' Ord1 ranks the flags by row year: before 2009 the order is U, D, A, and from 2009 it
            ' is D, U, A. The rows come from revised transactions flagged U, D or A. Their challan
            ' must belong to the current organisation, year, form and quarter months, with a
            ' challan flag of O or U. That challan must also have at least one revised transaction
            ' whose amount or PAN flag is empty, null, TU or PU.
            sStr = sStr & " Select iif(finyear<2009,iif(RecordFlag = 'U', 1 , IIF(RecordFlag = 'D' ,2 , IIF(RecordFlag = 'A' ,3,''))),iif(RecordFlag = 'D', 1 , IIF(RecordFlag = 'U' ,2 , IIF(RecordFlag = 'A' ,3,'')))) AS [Ord1] ,  *   from DeducteeTransactionsRevised where challanid in ( "
            sStr = sStr & " Select challanid from HeadEntryTaxDepositRevised "
            sStr = sStr & " where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' and  RecordFlag in ('O','U') "
            sStr = sStr & " and finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "'  and ChallanMonth in " & GetQtrMonth(RevisedQtr) & " "
            sStr = sStr & " and Challanid in (Select Challanid from DeducteeTransactionsRevised  where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
            sStr = sStr & " and  RecordFlag in ('A','U','D') and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "'  and (DTAmtflag IN ('','TU') or DTAmtflag is null  Or PanUpdateFlag IN ('','PU') or PanUpdateFlag is null )) "
            sStr = sStr & " ) and Recordflag in ('U','D','A') "
            ' Rows are sorted by challan sequence and then deductee sequence. The DD records are
            ' written in exactly this order.
            sStr = sStr & " ) Z order by  DD_FVU_ch_sequenceno , DD_FVU_dd_sequenceno"

            ' dtg is loaded once and filtered in memory for each challan by comparing Challanid,
            ' both to build the totals and to write the DD records.
            dtg = ClsDLDataManager.ReturnDT(sStr)
            ' Lets the form process pending window messages between the database work and the long
            ' loop.
            System.Windows.Forms.Application.DoEvents()

            ' The tot prefix collects added rows and CU collects the current values of updated
            ' rows. Old collects the originals of those updated rows, and D collects deleted rows.
            ' The Net values combine them for the CD record.
            Dim totDeposited, totTaxDeposited, totInterest, totSurcharge, totEduCess, neiValue As Double
            Dim AddTaxDedColCU As Double

            Dim CUPaidDeposited, CUTaxDeposited, CUInterest, CUSurcharge, CUEduCess As Double

            Dim DPaidDeposited, DTaxDeposited, DInterest, DSurcharge, DEduCess, netDdiffvalue As Double
            Dim OldPaidDeposited, OldTaxDeposited, OldSurcharge, OldEduCess, OldInterest, OldTaxDedCol As Double
            Dim NETTAXPAYABLE, NetTaxDeposited, NetSurcharge, NetCESS, NetTotalIntDTAA, NetInterestPayable As Double
            Dim dd_totalinctax As Double
            Dim BsrCode As String
            Dim ChallanNo, ChallanDate, QuarterDate As String


            Dim CountCH As Integer


            ' Each DTC3 row produces one CD record, followed by the DD records of its matching dtg
            ' rows.
            For z = 0 To DTC3.Rows.Count - 1

                ' Every accumulator is cleared so one challan's sums never carry into the next.
                totDeposited = 0
                totTaxDeposited = 0
                totSurcharge = 0
                totEduCess = 0
                totInterest = 0
                CUPaidDeposited = 0
                CUTaxDeposited = 0
                CUSurcharge = 0
                CUEduCess = 0
                CUInterest = 0
                DPaidDeposited = 0
                DTaxDeposited = 0
                DSurcharge = 0
                DEduCess = 0
                DInterest = 0
                OldPaidDeposited = 0
                OldTaxDeposited = 0
                OldSurcharge = 0
                OldEduCess = 0
                OldInterest = 0
                NETTAXPAYABLE = 0
                NetTaxDeposited = 0
                NetSurcharge = 0
                NetCESS = 0
                NetTotalIntDTAA = 0
                dd_totalinctax = 0
                NetInterestPayable = 0
                neiValue = 0
                AddTaxDedColCU = 0
                netDdiffvalue = 0
                OldTaxDedCol = 0

                ' The CD record takes this number, and its DD records take the following ones.
                ilno += 1


                ' The first pass over dtg only accumulates amounts for the current challan.
                ' Nothing is written here.
                For j = 0 To dtg.Rows.Count - 1

                    ' Challan IDs are compared as strings, so the DTC3 and dtg column types need
                    ' not match.
                    If DTC3.Rows(z).Item("Challanid").ToString = dtg.Rows(j).Item("Challanid").ToString Then
                        Dim rflag As String = dtg.Rows(j).Item("RecordFlag").ToString.ToUpper

                        Select Case rflag
                            ' Added rows count in full toward the new totals.
                            Case "A"
                                totDeposited += Val(dtg.Rows(j).Item("TotalTaxDeposited"))
                                neiValue += dtg.Rows(j).Item("TotalTaxDeductedorcollected")
                                totTaxDeposited += Val(dtg.Rows(j).Item("TDSAmtuser"))
                                totSurcharge += Val(dtg.Rows(j).Item("SurchargeAmtUser"))
                                ' The cess total combines EC and SHEC. For example, 30 and 15 add
                                ' 45.
                                totEduCess = totEduCess + Val(dtg.Rows(j).Item("ECAmtUser")) + Val(dtg.Rows(j).Item("ShecAmtUser"))

                                Dim Interestadd As Double

                                Interestadd = 0

                                ' A null or missing interest value counts as 0.
                                If dtg.Rows(j).Item("Interest") Is Nothing Or IsDBNull(dtg.Rows(j).Item("Interest")) = True Then
                                    Interestadd = 0
                                Else
                                    Interestadd = Val(dtg.Rows(j).Item("Interest"))
                                End If

                                totInterest += Val(Interestadd)

                            ' Updated rows add their current amounts here. The original amounts
                            ' for the same transaction are fetched below, so only the difference
                            ' affects the net.
                            Case "U"
                                CUPaidDeposited += Val(dtg.Rows(j).Item("TotalTaxDeposited"))
                                AddTaxDedColCU += dtg.Rows(j).Item("TotalTaxDeductedorcollected")
                                CUTaxDeposited += Val(dtg.Rows(j).Item("TDSAmtuser"))
                                CUSurcharge += Val(dtg.Rows(j).Item("SurchargeAmtUser"))
                                CUEduCess = CUEduCess + Val(dtg.Rows(j).Item("ECAmtUser")) + Val(dtg.Rows(j).Item("ShecAmtUser"))
                                Dim Interestadd As Double

                                Interestadd = 0

                                If dtg.Rows(j).Item("Interest") Is Nothing Or IsDBNull(dtg.Rows(j).Item("Interest")) = True Then
                                    Interestadd = 0
                                Else
                                    Interestadd = Val(dtg.Rows(j).Item("Interest"))
                                End If

                                CUInterest += Val(Interestadd)


                                ' Original amounts come from DeducteeTransactions2013 for 2013
                                ' onward, and from DeducteeTransactions otherwise. Each lookup
                                ' matches on both the challan ID and the transaction ID, with one
                                ' query per column per updated row.
                                Select Case gCurrentFinyear
                                    Case Is >= 2013
                                        OldPaidDeposited += Val(ClsDLDataManager.GetScalarValue("Select TotalTaxdeposited from DeducteeTransactions2013 where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))
                                        OldTaxDeposited += Val(ClsDLDataManager.GetScalarValue("Select TDSAmtuser from DeducteeTransactions2013 where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))
                                        OldSurcharge += Val(ClsDLDataManager.GetScalarValue("Select SurchargeAmtUser from DeducteeTransactions2013 where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))
                                        ' The original cess is summed inside the query, so it
                                        ' lines up with the EC plus SHEC total kept for current
                                        ' values.
                                        OldEduCess += Val(ClsDLDataManager.GetScalarValue("Select (ECAmtUser+ShecAmtUser) as ECAmtUser from DeducteeTransactions2013 where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))
                                        OldInterest += Val(ClsDLDataManager.GetScalarValue("Select Interest from DeducteeTransactions2013 where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))
                                        OldTaxDedCol += Val(ClsDLDataManager.GetScalarValue("Select TotalTaxDeductedorcollected from DeducteeTransactions2013 where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))

                                    Case Else
                                        OldPaidDeposited += Val(ClsDLDataManager.GetScalarValue("Select TotalTaxdeposited from DeducteeTransactions where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))
                                        OldTaxDeposited += Val(ClsDLDataManager.GetScalarValue("Select TDSAmtuser from DeducteeTransactions where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))
                                        OldSurcharge += Val(ClsDLDataManager.GetScalarValue("Select SurchargeAmtUser from DeducteeTransactions where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))
                                        OldEduCess += Val(ClsDLDataManager.GetScalarValue("Select (ECAmtUser+ShecAmtUser) as ECAmtUser from DeducteeTransactions where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))
                                        OldInterest += Val(ClsDLDataManager.GetScalarValue("Select Interest from DeducteeTransactions where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))
                                        OldTaxDedCol += Val(ClsDLDataManager.GetScalarValue("Select TotalTaxDeductedorcollected from DeducteeTransactions where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(j).Item("Transactionid")) & "' "))

                                End Select

                            ' Deleted rows are collected so their amounts can be subtracted in
                            ' full from the net.
                            Case "D"
                                DPaidDeposited += Val(dtg.Rows(j).Item("TotalTaxDeposited"))
                                netDdiffvalue += dtg.Rows(j).Item("TotalTaxDeductedorcollected")
                                DTaxDeposited += Val(dtg.Rows(j).Item("TDSAmtuser"))
                                DSurcharge += Val(dtg.Rows(j).Item("SurchargeAmtUser"))
                                DEduCess += Val(dtg.Rows(j).Item("ECAmtUser")) + Val(dtg.Rows(j).Item("ShecAmtUser"))
                                Dim Interestadd As Double

                                Interestadd = 0

                                If dtg.Rows(j).Item("Interest") Is Nothing Or IsDBNull(dtg.Rows(j).Item("Interest")) = True Then
                                    Interestadd = 0
                                Else
                                    Interestadd = Val(dtg.Rows(j).Item("Interest"))
                                End If

                                DInterest += Val(Interestadd)
                        End Select

                        ' The nets are recomputed after every matching row, so their values after
                        ' the last one are what the CD record uses. For example, added 100,
                        ' updated from 300 to 250 and deleted 50 give 100 + (250 - 300) - 50 = 0.
                        ' A challan with no matching rows keeps the zeros set above.
                        NETTAXPAYABLE = totDeposited + (CUPaidDeposited - OldPaidDeposited) - DPaidDeposited
                        ' This net is built the same way from TotalTaxDeductedorcollected. Besides
                        ' being printed, it decides the NilAtma flag.
                        NetInterestPayable = neiValue + (AddTaxDedColCU - OldTaxDedCol) - netDdiffvalue
                        NetTaxDeposited = totTaxDeposited + (CUTaxDeposited - OldTaxDeposited) - DTaxDeposited
                        NetSurcharge = totSurcharge + (CUSurcharge - OldSurcharge) - DSurcharge
                        NetCESS = totEduCess + (CUEduCess - OldEduCess) - DEduCess
                        NetTotalIntDTAA = totInterest + (CUInterest - OldInterest) - DInterest

                    End If
                Next

                System.Windows.Forms.Application.DoEvents()

                Dim disp2 As Double

                ' The component sums are cleared once the nets are computed. Only the Net values
                ' are carried into the CD record.
                totDeposited = 0
                totTaxDeposited = 0
                totSurcharge = 0
                totEduCess = 0
                totInterest = 0
                neiValue = 0

                CUPaidDeposited = 0
                CUTaxDeposited = 0
                CUSurcharge = 0
                CUEduCess = 0
                CUInterest = 0
                AddTaxDedColCU = 0

                OldPaidDeposited = 0
                OldTaxDeposited = 0
                OldSurcharge = 0
                OldEduCess = 0
                OldInterest = 0
                OldTaxDedCol = 0

                DPaidDeposited = 0
                DTaxDeposited = 0
                DSurcharge = 0
                DEduCess = 0
                DInterest = 0
                netDdiffvalue = 0

                ' The challan number and deposit date below come from the original deposit table,
                ' chosen by year. They are filtered by organisation, challan, year, form and
                ' quarter months.
                ChallanNo = ""
                QuarterDate = ""
                ChallanDate = ""

                Select Case gCurrentFinyear
                    Case Is >= 2013
                        ChallanNo = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC3.Rows(z).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                        ' QuarterDate is the original deposit date in day-month-year form, and it
                        ' is written before the revised date.
                        QuarterDate = FormatDate_ddmmyyyyRevised(ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC3.Rows(z).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & ""))
                    Case Else
                        ChallanNo = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC3.Rows(z).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                        QuarterDate = FormatDate_ddmmyyyyRevised(ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC3.Rows(z).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & ""))
                End Select

                ' The revised deposit date comes from the DTC3 row itself. An empty date gives an
                ' empty field.
                If Len(DTC3.Rows(z).Item("DateDeposit").ToString) > 0 Then
                    ChallanDate = FormatDate_ddmmyyyyRevised(DTC3.Rows(z).Item("DateDeposit"))
                Else
                    ChallanDate = ""
                End If

                ' Val turns a missing sequence number into 0, which is then written as the challan
                ' sequence.
                Countdt = Val(ClsDLDataManager.GetScalarValue("Select FVU_CH_Sequenceno from HeadEntryTaxDepositRevised where Challanid='" & DTC3.Rows(z).Item("Challanid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "'  and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & ""))

                ' disp2 is the revised challan's deposited amount, printed ahead of the original
                ' amount.
                disp2 = ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDepositRevised where Challanid='" & DTC3.Rows(z).Item("Challanid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")

                CountCH = 0

                If dtg.Rows.Count > 0 Then
                    ' The DataTable.Select filter counts dtg rows for this challan. Three matching
                    ' transactions give a count of 3, which the CD record reports.
                    CountCH = dtg.Select("Challanid = '" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' ").Length
                Else
                    CountCH = 0
                End If

                Dim dtRevised As New DataTable
                Dim chgrouping As String
                Dim SecCFlag, CFchalNo As String
                Dim ITdiff, SchargeDiff, CessDiff, IntDiff, OtherDiff, Totdiff, FeeDiff As Double

                chgrouping = ""
                CFchalNo = ""
                SecCFlag = ""

                ITdiff = 0
                SchargeDiff = 0
                CessDiff = 0
                IntDiff = 0
                OtherDiff = 0
                Totdiff = 0
                FeeDiff = 0

                sStr = ""
                sStr += "Select * from ( "
                sStr += " Select * from HeadEntryTaxDepositRevised "
                ' A match here means the challan's own amounts were updated: record flag U
                ' together with amount flag CU.
                sStr = sStr & " where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' and RecordFlag in ('U') and CHAmtFlag in ('CU') "
                sStr = sStr & " and finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "'  and ChallanMonth in " & GetQtrMonth(RevisedQtr) & " "
                sStr = sStr & " and Challanid in (Select Challanid from DeducteeTransactionsRevised  where orgid= '" & My.Settings.gCurrentOrgID.ToString & "' "
                sStr = sStr & " and  RecordFlag in ('U','D','A') and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "'  and (DTAmtflag IN ('TU','') or DTAmtflag is null Or PanUpdateFlag IN ('PU','') or PanUpdateFlag is null ))  "
                sStr = sStr & " ) z where z.Challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' "
                dtRevised = ClsDLDataManager.ReturnDT(sStr)

                ' When a match exists, chgrouping is "1" and the challan amounts, cheque number
                ' and section come from that revised header row.
                If dtRevised.Rows.Count > 0 Then
                    chgrouping = "1"
                    CFchalNo = Convert.ToString(dtRevised.Rows(0).Item("ChequeNo"))
                    SecCFlag = Convert.ToString(dtRevised.Rows(0).Item("SectionCode"))
                    ITdiff = Val(Convert.ToString(dtRevised.Rows(0).Item("IncomeTax")))
                    SchargeDiff = Val(Convert.ToString(dtRevised.Rows(0).Item("Surcharge")))
                    CessDiff = Val(Convert.ToString(dtRevised.Rows(0).Item("EducationCess"))) + Val(Convert.ToString(dtRevised.Rows(0).Item("Shec")))
                    OtherDiff = Val(Convert.ToString(dtRevised.Rows(0).Item("Others")))
                    IntDiff = Val(Convert.ToString(dtRevised.Rows(0).Item("Interest")))
                Else
                    ' With no challan-level update, chgrouping is "0" and the amounts come from
                    ' the DTC3 row. The CD record prints these amount fields only when chgrouping
                    ' is "1", but they still decide NilAtma.
                    chgrouping = "0"
                    SecCFlag = ""
                    ITdiff = 0
                    SchargeDiff = 0
                    CessDiff = 0
                    IntDiff = 0
                    OtherDiff = 0
                    Totdiff = 0
                    FeeDiff = 0
                    CFchalNo = ""
                    SecCFlag = Convert.ToString(DTC3.Rows(z).Item("SectionCode"))
                    ITdiff = Val(Convert.ToString(DTC3.Rows(z).Item("IncomeTax")))
                    SchargeDiff = Val(Convert.ToString(DTC3.Rows(z).Item("Surcharge")))
                    CessDiff = Val(Convert.ToString(DTC3.Rows(z).Item("EducationCess"))) + Val(Convert.ToString(DTC3.Rows(z).Item("Shec")))
                    OtherDiff = Val(Convert.ToString(DTC3.Rows(z).Item("Others")))
                    IntDiff = Val(Convert.ToString(DTC3.Rows(z).Item("Interest")))

                End If

                Application.DoEvents()

                Dim OrgTaxDeposited As Double

                ' The original deposited amount and BSR code are read from the table for the year.
                ' They are written next to the revised values.
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        OrgTaxDeposited = ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit2013 where Challanid='" & DTC3.Rows(z).Item("Challanid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                        BsrCode = ClsDLDataManager.GetScalarValue("Select BSRCODE from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC3.Rows(z).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                    Case Else
                        OrgTaxDeposited = ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit where Challanid='" & DTC3.Rows(z).Item("Challanid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                        BsrCode = ClsDLDataManager.GetScalarValue("Select BSRCODE from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC3.Rows(z).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                End Select

                Dim NilAtma As String = ""

                ' NilAtma is Y only when every challan component and NetInterestPayable is zero.
                ' For example, IncomeTax 0 with NetInterestPayable 0 gives Y, while any non-zero
                ' value gives N.
                If ITdiff = 0 And SchargeDiff = 0 And CessDiff = 0 And IntDiff = 0 And OtherDiff = 0 And NetInterestPayable = 0 Then
                    NilAtma = "Y"
                Else
                    NilAtma = "N"
                End If

                ' Writes the first part of the CD record without ending the line; the next
                ' statement completes it. A non-book-entry challan puts the original and revised
                ' numbers in the first pair of fields, and a book-entry challan puts them in the
                ' second pair. The section field is blank after 2012. From 2010 to 2012 it is
                ' written whenever present, with 94LA sent as 94L. For earlier years it is written
                ' only when chgrouping is "1". The last field carries the cheque number only
                ' before 2013 and only for a non-book-entry challan.
                sr.Write(ilno & "^" & "CD" & "^" & iBHno & "^" & Countdt & "^" & CountCH & "^" & NilAtma & "^" & chgrouping & "^^^^" &
                    IIf(DTC3.Rows(z).Item("BookEntry").ToString.ToUpper = "FALSE", ChallanNo, "") & "^" &
                    IIf(DTC3.Rows(z).Item("BookEntry").ToString.ToUpper = "FALSE", DTC3.Rows(z).Item("Challanno").ToString, "") & "^" &
                    IIf(DTC3.Rows(z).Item("BookEntry").ToString.ToUpper = "TRUE", ChallanNo, "") & "^" &
                    IIf(DTC3.Rows(z).Item("BookEntry").ToString.ToUpper = "TRUE", DTC3.Rows(z).Item("Challanno").ToString, "") & "^" &
                    Trim(BsrCode) & "^" & Trim(DTC3.Rows(z).Item("BSRCODE").ToString) & "^" & QuarterDate & "^" & ChallanDate & "^^^" &
                    IIf(gCurrentFinyear > 2012, "", IIf(gCurrentFinyear > 2009, IIf(Convert.ToString(DTC3.Rows(z).Item("SectionCode")) = "94LA", "94L", Convert.ToString(DTC3.Rows(z).Item("SectionCode"))), IIf(chgrouping = "0", "", IIf(Convert.ToString(DTC3.Rows(z).Item("SectionCode")) = "94LA", "94L", Convert.ToString(DTC3.Rows(z).Item("SectionCode")))))) & "^" &
                    IIf(chgrouping = "0", "", Format(CDbl(ITdiff), "0.00")) & "^" &
                    IIf(chgrouping = "0", "", Format(CDbl(SchargeDiff), "0.00")) & "^" &
                    IIf(chgrouping = "0", "", Format(CDbl(CessDiff), "0.00")) & "^" &
                    IIf(chgrouping = "0", "", Format(CDbl(IntDiff), "0.00")) & "^" &
                    IIf(chgrouping = "0", "", Format(CDbl(OtherDiff), "0.00")) & "^" &
                    Format(CDbl(disp2), "0.00") & "^" &
                    Format(CDbl(OrgTaxDeposited), "0.00") & "^" &
                    Format(CDbl(NETTAXPAYABLE), "0.00") & "^" &
                    Format(CDbl(NetTaxDeposited), "0.00") & "^" &
                    Format(CDbl(NetSurcharge), "0.00") & "^" &
                    Format(CDbl(NetCESS), "0.00") & "^" &
                    Format(CDbl(NetInterestPayable), "0.00") & "^" &
                    Format(CDbl(DTC3.Rows(z).Item("Interest1")), "0.00") & "^" &
                    Format(CDbl(DTC3.Rows(z).Item("others1")), "0.00") & "^" &
                    IIf(gCurrentFinyear < 2013, IIf(DTC3.Rows(z).Item("BookEntry").ToString.ToUpper = "TRUE", "", CFchalNo), ""))

                ' Ends the CD record. An empty TDSFileBookEntry is written as empty. Otherwise
                ' BookEntry decides the value: FALSE gives N and anything else gives Y. The fee
                ' field is written for 2012 onward whatever chgrouping holds. The minor head is
                ' written only after 2012, for a non-book-entry challan with chgrouping "1".
                sr.WriteLine("" & "^" & IIf(DTC3.Rows(z).Item("TDSFileBookEntry").ToString = "", DTC3.Rows(z).Item("TDSFileBookEntry").ToString, IIf(DTC3.Rows(z).Item("BookEntry").ToString.ToUpper = "FALSE", "N", "Y")) & "^" & "" & "^" & IIf(chgrouping = "0", IIf(gCurrentFinyear >= 2012, Format(Val(DTC3.Rows(z).Item("FeeDep")), "0.00"), ""), IIf(gCurrentFinyear >= 2012, Format(Val(DTC3.Rows(z).Item("FeeDep")), "0.00"), "")) & "^" & IIf(DTC3.Rows(z).Item("BookEntry").ToString.ToUpper = "TRUE", "", IIf(gCurrentFinyear > 2012, IIf(chgrouping = "0", "", Convert.ToString(DTC3.Rows(z).Item("MinorHead"))), "")) & "^")

                ' DecCHTaxDeposited starts at the highest deductee sequence number in the original
                ' transactions of this challan.
                Dim DecCHTaxDeposited As Long = 0
                Dim DecChMaxSeqno As Long = 0

                ' If the lookup fails, for example because no rows give a maximum, the counter
                ' falls back to 0.
                Try


                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            DecChMaxSeqno = Val(ClsDLDataManager.GetScalarValue("Select Max(DD_FVU_dd_sequenceno) from DeducteeTransactions2013 where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' "))
                        Case Else
                            DecChMaxSeqno = Val(ClsDLDataManager.GetScalarValue("Select Max(DD_FVU_dd_sequenceno) from DeducteeTransactions where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' "))
                    End Select

                    DecCHTaxDeposited = DecChMaxSeqno

                Catch ex As Exception
                    DecCHTaxDeposited = 0
                End Try


                ' The second pass over dtg writes one DD record per matching transaction, in the
                ' query's sequence order.
                For i = 0 To dtg.Rows.Count - 1

                    If Convert.ToString(DTC3.Rows(z).Item("Challanid")) = Convert.ToString(dtg.Rows(i).Item("Challanid")) Then
                        ' Each DD record takes the next record number after the CD record or the
                        ' previous DD record.
                        ilno += 1

                        Dim DeducteeType_Cur As String
                        ' The deductee type comes from the master record and is mapped by
                        ' GetrecpttypeRevised. If the mapping throws, the revised type stays
                        ' empty.
                        DeducteeType_Cur = ClsDLDataManager.GetScalarValue("Select RecptType AS [DeducteeType] from DeducteeMaster where deducteeid='" & Convert.ToString(dtg.Rows(i).Item("Deducteeid")) & "' ")


                        Dim DeducteeType_revised As String = String.Empty
                        Try
                            DeducteeType_revised = GetrecpttypeRevised(DeducteeType_Cur)
                        Catch ex As Exception

                        End Try

                        Dim drpan As String

                        ' drpan is the PAN on the revised deductee master.
                        drpan = ClsDLDataManager.GetScalarValue("Select Pan from DeducteeMasterRevised where deducteeid='" & Convert.ToString(dtg.Rows(i).Item("Deducteeid")) & "' ")

                        Dim DPNo As String

                        ' DPNo is the PAN stored on the revised transaction itself. Deleted rows
                        ' use drpan and all other rows use DPNo.
                        DPNo = ClsDLDataManager.GetScalarValue("Select PanNoRv from DeducteeTransactionsRevised where deducteeid='" & Convert.ToString(dtg.Rows(i).Item("Deducteeid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(i).Item("Transactionid")) & "'  ")

                        ' The PAN reference number is taken for the current quarter only.
                        Dim drpanRef As String = ClsDLDataManager.GetScalarValue("Select PanRefNumber from DeducteeMasterRevised where deducteeid='" & Convert.ToString(dtg.Rows(i).Item("Deducteeid")) & "' and quarter=" & gCurrentQuarter & " ")

                        ' The name written comes from the revised transaction, matched on
                        ' deductee, challan and transaction.
                        Dim DDName As String = ClsDLDataManager.GetScalarValue("Select DDNameT from DeducteeTransactionsRevised where deducteeid='" & Convert.ToString(dtg.Rows(i).Item("Deducteeid")) & "' and challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(i).Item("Transactionid")) & "' ")

                        Dim dd_totaltaxdeducted As Double

                        dd_totalinctax = 0
                        dd_totaltaxdeducted = 0

                        ' These original amounts feed the TotalTaxDep choice and the
                        ' original-deposited field of the DD record.
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                dd_totalinctax = Val(ClsDLDataManager.GetScalarValue("Select TotalTaxdeposited from DeducteeTransactions2013 where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(i).Item("Transactionid")) & "' "))
                                dd_totaltaxdeducted = Val(ClsDLDataManager.GetScalarValue("Select TotalTaxDeductedorCollected from DeducteeTransactions2013 where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(i).Item("Transactionid")) & "' "))
                            Case Else
                                dd_totalinctax = Val(ClsDLDataManager.GetScalarValue("Select TotalTaxdeposited from DeducteeTransactions where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(i).Item("Transactionid")) & "' "))
                                dd_totaltaxdeducted = Val(ClsDLDataManager.GetScalarValue("Select TotalTaxDeductedorCollected from DeducteeTransactions where challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and Transactionid = '" & Convert.ToString(dtg.Rows(i).Item("Transactionid")) & "' "))
                        End Select

                        ' For an added row, the counter moves one past the original maximum, or
                        ' starts at 1 when the challan had no original rows.
                        If Convert.ToString(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper) = "A" Then
                            If DecChMaxSeqno > 0 Then
                                DecCHTaxDeposited += 1
                            Else
                                DecCHTaxDeposited = 1
                            End If
                        End If

                        Dim redneicurr As Double

                        ' The current cess combines EC and SHEC, and is also added into the DD
                        ' record's total tax.
                        redneicurr = Val(dtg.Rows(i).Item("ECAmtUser")) + Val(dtg.Rows(i).Item("ShecAmtUser"))

                        Dim sdBonus As Integer: sdBonus = 0
                        ' sdBonus is the revised deductee sequence number, looked up by
                        ' transaction ID alone. Val makes a missing value 0.
                        sdBonus = Val(ClsDLDataManager.GetScalarValue("Select DD_FVU_dd_sequenceno from DeducteeTransactionsRevised where Transactionid = '" & Convert.ToString(dtg.Rows(i).Item("Transactionid")) & "'"))


                        Dim RDate_DateAmountPaid, Rdate_DateTaxDeducted, CFlagdrpan, DateTDSDeposite, Altpan As String
                        RDate_DateAmountPaid = ""
                        Rdate_DateTaxDeducted = ""
                        CFlagdrpan = ""
                        Altpan = ""


                        ' Dates are formatted only when present. An empty date value gives an
                        ' empty field.
                        If Len(dtg.Rows(i).Item("DateAmountPaid").ToString) > 0 Then
                            RDate_DateAmountPaid = FormatDate_ddmmyyyyRevised(dtg.Rows(i).Item("DateAmountPaid"))
                        Else
                            RDate_DateAmountPaid = ""
                        End If
                        If Len(dtg.Rows(i).Item("DateTaxDeducted").ToString) > 0 Then
                            Rdate_DateTaxDeducted = FormatDate_ddmmyyyyRevised(dtg.Rows(i).Item("DateTaxDeducted"))
                        Else
                            Rdate_DateTaxDeducted = ""
                        End If

                        DateTDSDeposite = ""

                        ' The revised deposit date is sent only for 24Q; a challan with no deposit date leaves it blank.
                        Dim depValue As Object = ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDepositRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & Convert.ToString(DTC3.Rows(z).Item("Challanid")) & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                        ' Only a non-empty result is formatted, so a null deposit date leaves the
                        ' field blank.
                        If Len(Convert.ToString(depValue)) > 0 Then DateTDSDeposite = FormatDate_ddmmyyyyRevised(depValue)

                        CFlagdrpan = ""
                        Altpan = ""

                        ' For version 3.2, deleted rows send the PAN reference only in the first
                        ' field. Updated rows send it in both fields, and added rows send neither.
                        If VersionRevised = "3.2" Then

                            If dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D" Then
                                If chgrouping = "1" Then
                                    CFlagdrpan = drpanRef
                                    Altpan = ""
                                Else
                                    CFlagdrpan = drpanRef
                                    Altpan = ""
                                End If

                            ElseIf dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "U" Then
                                If chgrouping = "1" Then
                                    CFlagdrpan = drpanRef
                                    Altpan = drpanRef
                                Else
                                    CFlagdrpan = drpanRef
                                    Altpan = drpanRef
                                End If
                            ElseIf dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "A" Then
                                CFlagdrpan = ""
                                Altpan = ""
                            End If

                        Else
                            ' In other versions, the reference is written for any flag other than
                            ' D or A.
                            CFlagdrpan = IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D" Or dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "A", "", drpanRef)

                        End If

                        If VersionRevised <> "3.2" Then
                            ' The second PAN-reference field follows the same rule as the first
                            ' outside version 3.2.
                            Altpan = IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D" Or dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "A", "", drpanRef)
                        End If

                        Dim TotalTaxDep As Double = 0

                        ' If the original row had tax deducted but nothing deposited, deleted rows
                        ' use the deducted amount and other rows use the current deposited amount.
                        ' Otherwise the original deducted amount is used. For example, deducted
                        ' 500, deposited 0, flag U and current deposit 450 give 450. Format rounds
                        ' to two decimals before the text is converted back into the Double.
                        If dd_totaltaxdeducted > 0 And dd_totalinctax = 0 Then
                            If Convert.ToString(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper) = "D" Then
                                TotalTaxDep = IIf(dd_totalinctax = 0, Format(CDbl(dd_totaltaxdeducted), "0.00"), Format(dd_totalinctax, "0.00"))
                            Else
                                TotalTaxDep = IIf(dd_totalinctax = 0, Format(CDbl(dtg.Rows(i).Item("TotalTaxDeposited")), "0.00"), Format(dd_totalinctax, "0.00"))
                            End If
                        Else
                            TotalTaxDep = Format(CDbl(dd_totaltaxdeducted), "0.00")
                        End If

                        ' An added row's deductee sequence is replaced by its revised sequence
                        ' number, sdBonus. This is the value the DD record writes for it.
                        If dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "A" Then
                            DecCHTaxDeposited = 0
                            DecCHTaxDeposited = sdBonus
                        End If


                        Dim ocoscode_Dedecamendment, posting_paymenttds_postingTdsSequence As String


                        ocoscode_Dedecamendment = ""
                        posting_paymenttds_postingTdsSequence = ""

                        ' For 2013 onward, 94LA becomes 94L. For 94I, Option1 "6" gives 4IA and
                        ' "7" gives 4IB, and any other Option1 leaves the code empty. All other
                        ' sections are sent uppercased, and earlier years send an empty code.
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                If dtg.Rows(i).Item("SectionCode").ToString.ToUpper = "94LA" Then
                                    ocoscode_Dedecamendment = "94L"
                                Else
                                    If dtg.Rows(i).Item("SectionCode").ToString.ToUpper = "94I" Then
                                        Dim Section94I = dtg.Rows(i).Item("Option1").ToString
                                        Select Case Section94I
                                            Case "6"
                                                ocoscode_Dedecamendment = "4IA"
                                            Case "7"
                                                ocoscode_Dedecamendment = "4IB"
                                        End Select
                                    Else
                                        ocoscode_Dedecamendment = dtg.Rows(i).Item("SectionCode").ToString.ToUpper
                                    End If
                                End If
                                ' The book-entry flag is blank for 24Q and for deleted rows.
                                ' Otherwise it is Y only when BookEntry is true and blank when it
                                ' is FALSE.
                                posting_paymenttds_postingTdsSequence = IIf(gCurrentFormCode = "24Q", "", IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "", IIf(dtg.Rows(i).Item("BookEntry").ToString.ToUpper = "FALSE", "", "Y")))

                            Case Else
                                ocoscode_Dedecamendment = ""
                                ' Before 2013, forms other than 24Q get N when BookEntry is FALSE
                                ' and Y otherwise.
                                posting_paymenttds_postingTdsSequence = IIf(gCurrentFormCode = "24Q", "", IIf(dtg.Rows(i).Item("BookEntry").ToString.ToUpper = "FALSE", "N", "Y"))
                        End Select


                        Dim Occosde_DedecamendmentCUCode As String
                        Occosde_DedecamendmentCUCode = ""

                        ' The deductee type code is the transaction's DDTypeT, unless it is "0" or
                        ' empty. In that case the mapped revised type is used.
                        Occosde_DedecamendmentCUCode = IIf(dtg.Rows(i).Item("DDTypeT").ToString = "0" Or dtg.Rows(i).Item("DDTypeT").ToString = "",
                                                                                  DeducteeType_revised, dtg.Rows(i).Item("DDTypeT").ToString)

                        'Code for 27EQ 
                        Dim panptin, IsDeduc As String
                        panptin = String.Empty
                        IsDeduc = String.Empty

                        ' For 27EQ, the resident and permanent-establishment values end up taken
                        ' from the transaction row.
                        If gCurrentFormCode = "27EQ" Then

                            panptin = ClsDLDataManager.GetScalarValue("Select IsDeducteeResident from DeducteeMasterRevised where deducteeid='" & Convert.ToString(dtg.Rows(i).Item("Deducteeid")) & "' ")
                            IsDeduc = ClsDLDataManager.GetScalarValue("Select PermanentEstablishment from DeducteeMasterRevised where deducteeid='" & Convert.ToString(dtg.Rows(i).Item("Deducteeid")) & "' ")

                            ' Before 2017 the resident flag is empty. From 2017 it comes from the
                            ' transaction.
                            panptin = IIf(gCurrentFinyear < 2017, "", Trim(dtg.Rows(i).Item("IsDeducteeResident").ToString))

                            ' The permanent-establishment value is kept only when the deductee is
                            ' resident (Y) and the year is 2017 or later. Otherwise it is blank.
                            If panptin = "Y" And gCurrentFinyear >= 2017 Then
                                IsDeduc = IIf(gCurrentFinyear < 2017, "", Trim(dtg.Rows(i).Item("PermanentEstablishment").ToString))
                            Else
                                IsDeduc = ""
                            End If
                        End If


                        ' Writes the DD record. A D flag is sent as U, with zero amounts and blank
                        ' dates or rate. Added rows leave the original-PAN and original-amount
                        ' fields empty. The total tax is TDS plus surcharge plus cess: 100, 10 and
                        ' 4 give 114.00. The rate is written to four decimals for forms other than
                        ' 24Q. Resident and establishment flags are written from 2017 onward, and
                        ' section and certificate from 2013 onward. The last four fields are
                        ' filled for 27Q in any year and for any form after 2012.
                        sr.WriteLine(ilno & "^" & "DD" & "^" & iBHno & "^" & Countdt & "^" &
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "A", DecCHTaxDeposited, sdBonus) & "^" &
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "U", dtg.Rows(i).Item("RecordFlag").ToString.ToUpper) & "^" & _
                            IIf(gCurrentFormCode = "24Q", IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "", _
                                                              IIf(dtg.Rows(i).Item("DDTypeT").ToString = "0" Or dtg.Rows(i).Item("DDTypeT").ToString = "",
                                                                  DeducteeType_revised, dtg.Rows(i).Item("DDTypeT").ToString)), "") & "^" & _
                            IIf(gCurrentFormCode <> "24Q", IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", Occosde_DedecamendmentCUCode, Occosde_DedecamendmentCUCode), "") & "^" & _
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "A", "", IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", drpan, DPNo)) & "^" & _
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", drpan, DPNo) & "^" & _
                            IIf(CInt(dtg.Rows(i).Item("Finyear").ToString) < 2009, "", CFlagdrpan) & "^" & _
                            IIf(CInt(dtg.Rows(i).Item("Finyear").ToString) < 2009, "", Altpan) & "^" & _
                            DDName & "^" & _
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "0.00", Format(CDbl(dtg.Rows(i).Item("TDSAmtUser")), "0.00")) & "^" & _
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "0.00", Format(CDbl(dtg.Rows(i).Item("SurchargeAmtUser")), "0.00")) & "^" & _
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "0.00", Format(CDbl(redneicurr), "0.00")) & "^" & _
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "0.00", Format(CDbl(dtg.Rows(i).Item("TDSAmtUser")) + CDbl(dtg.Rows(i).Item("SurchargeAmtUser")) + redneicurr, "0.00")) & "^" & _
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "A", "", Format(CDbl(TotalTaxDep), "0.00")) & "^" & _
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "0.00", Format(CDbl(dtg.Rows(i).Item("TotalTaxDeposited")), "0.00")) & "^" & _
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "A", "", Format(CDbl(dd_totalinctax), "0.00")) & "^" & _
                            IIf(gCurrentFormCode = "27EQ", IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper <> "D", Format(CDbl(dtg.Rows(i).Item("Totalvalueofpurchase")), "0.00"), ""), "") & "^" & _
                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "0.00", Format(CDbl(dtg.Rows(i).Item("PaymentAmount")), "0.00")) & "^" & _
                            RDate_DateAmountPaid & "^" & _
                            IIf(gCurrentFormCode = "24Q", _
                                    IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "",
                                        Rdate_DateTaxDeducted), _
                                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D" Or dtg.Rows(i).Item("ReasonforNonDeduction").ToString.ToUpper = "T" Or dtg.Rows(i).Item("ReasonforNonDeduction").ToString.ToUpper = "B", "", Rdate_DateTaxDeducted)) & "^" & _
                            IIf(gCurrentFormCode = "24Q", _
                                        IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", _
                                                    DateTDSDeposite, DateTDSDeposite), "") & "^" & _
                            IIf(gCurrentFormCode = "24Q", _
                                            "", _
                                            IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", _
                                            "0.0000", Format(CDbl(dtg.Rows(i).Item("TOrgRate")), "0.0000"))) & _
                             "^^" & posting_paymenttds_postingTdsSequence & _
                            "^^" & IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "", dtg.Rows(i).Item("ReasonforNonDeduction").ToString.ToUpper) & _
                            "^" & IIf(gCurrentFinyear >= 2017, dtg.Rows(i).Item("IsDeducteeResident").ToString.ToUpper, "") & _
                            "^" & IIf(gCurrentFinyear >= 2017, dtg.Rows(i).Item("PermanentEstablishment").ToString.ToUpper, "") & _
                            "^" & IIf(gCurrentFinyear >= 2013, IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", ocoscode_Dedecamendment, ocoscode_Dedecamendment), "") & _
                            "^" & IIf(gCurrentFinyear >= 2013, IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", "", IIf(IsDBNull(dtg.Rows(i).Item("CertificateNo").ToString.ToUpper), "", dtg.Rows(i).Item("CertificateNo").ToString.ToUpper)), "") & _
                            "^" & IIf(gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012, "", IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", Convert.ToString(dtg.Rows(i).Item("TDSDTAARate")), Convert.ToString(dtg.Rows(i).Item("TDSDTAARate")))) & _
                            "^" & IIf(gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012, "", IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", Convert.ToString(dtg.Rows(i).Item("Natureofremittance")), Convert.ToString(dtg.Rows(i).Item("Natureofremittance")))) & _
                            "^" & IIf(gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012, "", IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", Convert.ToString(dtg.Rows(i).Item("UNIACKNO")), Convert.ToString(dtg.Rows(i).Item("UNIACKNO")))) & _
                            "^" & IIf(gCurrentFormCode <> "27Q" And gCurrentFinyear <= 2012, "", IIf(dtg.Rows(i).Item("RecordFlag").ToString.ToUpper = "D", Convert.ToString(dtg.Rows(i).Item("CountryMade")), Convert.ToString(dtg.Rows(i).Item("CountryMade")))) & _
                            "^")

                    End If
                Next
            Next
        Catch ex As Exception
            ' Any exception stops the whole section. Records already sent to the writer stay
            ' there, and the caller still receives the counters as they stood at that point.
            clsloggerDAL.getErrorMsg(ex)
            ShowMessage("Error in C3 file generation ...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End Try


    End Sub
#End Region

End Class
