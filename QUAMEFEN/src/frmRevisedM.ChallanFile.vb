' Writes one batch header (BH) line and one challan detail (CD) line per challan into a
' caret-delimited C2 correction file through the shared writer sr. Header fields come from the
' first row of dtOrg and detail fields from the rows of DTC2, with extra per-challan values read
' back from the deposit tables. The header layout is picked by VersionRevised and the financial
' year; the detail layout is picked by financial year, organisation type and book-entry flag. ilno
' and iBHno are form-level counters that carry over between calls, so sr, dtOrg, DTC2 and the
' related globals must be set before calling. Option Compare Text makes every "=" string test here
' case-insensitive, so "true", "TRUE" and "True" all match.
Option Compare Text

Imports QUAMEFEN.modCommon
Imports System.Security
Imports System.Net.Security
Imports System.Web
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json.Linq
Imports DataAccessLayer
Imports QUAMEFEN.GlobalRevisedFunction

Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

#Region " Generate C2 file "
    ''' <summary>
    ''' Builds the C2 section in a fixed order: line counters first, then the batch total and count,
    ''' then the header, then the detail lines. The header must be written first because its line
    ''' number and batch number are reused by every detail line that follows.
    ''' </summary>
    Private Sub GenrateFile_C2()
        Try


            If ilno > 0 Then
                ilno += 1 : iBHno += 1
            Else
                iBHno = 0
                ilno += 1
                iBHno += 1
            End If

            Dim gstNo As String = String.Empty
            Dim sb As New System.Text.StringBuilder

            ' Resets the per-section challan sequence before the detail loop uses it.
            sStr = "" : iChallanLineNo = 0

            totamount = 0
            ' Sums TaxActuallyDeposited over every challan row into totamount. The header prints
            ' this sum, and the post-2026 detail lines print it too. Val turns text into a number,
            ' and text that is not numeric adds 0. For example, rows of 1000 and 250.5 give
            ' 1250.5, which is later printed as "1250.50".
            For jk As Integer = 0 To DTC2.Rows.Count - 1

                totamount = totamount + Val(DTC2.Rows(jk).Item("TaxActuallyDeposited"))

            Next


            ChallanCount = 0
            ' The header's challan count is simply the number of rows in DTC2, so it matches the
            ' number of CD lines the loop writes.
            ChallanCount = DTC2.Rows.Count

            ' The GSTIN goes at the end of every header layout. It is trimmed when present and
            ' written as an empty field otherwise.
            If IsDBNull(dtOrg.Rows(0)("Gstinno").ToString()) = True Or dtOrg.Rows(0)("Gstinno").ToString() = "" Then

                gstNo = ""

            Else
                gstNo = Trim(dtOrg.Rows(0)("Gstinno").ToString())
            End If

            ' The header layout is chosen by the VersionRevised string. The first set of versions
            ' writes the full header with orgupdate-controlled fields. The second set writes the
            ' older layout, which has no orgupdate control. Any other version writes no header,
            ' but the detail loop below still runs.
            Select Case VersionRevised
                Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8", "4.4"

                    ' The organisation type code decides which government-only fields (state, PAO,
                    ' DDO, ministry, AIN) are filled further down.
                    Dim sOrgType As String = Trim(dtOrg.Rows(0)("OrgType").ToString())
                    Dim sAltStdCode As String = String.Empty
                    Dim sAltPhno As String = String.Empty
                    Dim sAltEmail As String = String.Empty
                    Dim sTanReg As String = String.Empty
                    Dim sPRAltStdCode As String = String.Empty
                    Dim sPRAltPhone As String = String.Empty
                    Dim sPRAltEmail As String = String.Empty
                    Dim sAinCode As String = String.Empty

                    ' Alternate contacts, the TAN registration and the AIN code are only read from
                    ' 2013 onward. For earlier years they stay empty, and the header expressions
                    ' also blank them on their own for years before 2013.
                    If gCurrentFinyear >= 2013 Then

                        ' Treats "0" the same as empty for STD codes and phone numbers, so a
                        ' stored zero is written as an empty field instead of the digit.
                        If IsDBNull(dtOrg.Rows(0)("Altstdcode").ToString()) Or dtOrg.Rows(0)("Altstdcode").ToString() = "0" Or dtOrg.Rows(0)("Altstdcode").ToString() = "" Then
                            sAltStdCode = ""
                        Else
                            sAltStdCode = Trim(dtOrg.Rows(0)("Altstdcode").ToString())
                        End If

                        If IsDBNull(dtOrg.Rows(0)("AltPhno").ToString()) Or dtOrg.Rows(0)("AltPhno").ToString() = "0" Or dtOrg.Rows(0)("AltPhno").ToString() = "" Then
                            sAltPhno = ""
                        Else
                            sAltPhno = Trim(dtOrg.Rows(0)("AltPhno").ToString())
                        End If

                        If IsDBNull(dtOrg.Rows(0)("AltEmailId").ToString()) Or dtOrg.Rows(0)("AltEmailId").ToString() = "" Then
                            sAltEmail = ""
                        Else
                            sAltEmail = Trim(dtOrg.Rows(0)("AltEmailId").ToString())
                        End If

                        If IsDBNull(dtOrg.Rows(0)("PRAltStdCode").ToString()) Or dtOrg.Rows(0)("PRAltStdCode").ToString() = "0" Or dtOrg.Rows(0)("PRAltStdCode").ToString() = "" Then
                            sPRAltStdCode = ""
                        Else
                            sPRAltStdCode = Trim(dtOrg.Rows(0)("PRAltStdCode").ToString())
                        End If

                        If IsDBNull(dtOrg.Rows(0)("PRAltPhone").ToString()) Or dtOrg.Rows(0)("PRAltPhone").ToString() = "0" Or dtOrg.Rows(0)("PRAltPhone").ToString() = "" Then
                            sPRAltPhone = ""
                        Else
                            sPRAltPhone = Trim(dtOrg.Rows(0)("PRAltPhone").ToString())
                        End If

                        If IsDBNull(dtOrg.Rows(0)("PRAltEmail").ToString()) Or dtOrg.Rows(0)("PRAltEmail").ToString() = "" Then
                            sPRAltEmail = ""
                        Else
                            sPRAltEmail = Trim(dtOrg.Rows(0)("PRAltEmail").ToString())
                        End If

                        If IsDBNull(dtOrg.Rows(0)("TANReg").ToString()) Or dtOrg.Rows(0)("TANReg").ToString() = "" Then
                            sTanReg = ""
                        Else
                            sTanReg = Trim(dtOrg.Rows(0)("TANReg").ToString())
                        End If

                        ' The AIN code is kept only for the listed organisation types. The header
                        ' then writes it only for forms 24Q and 26Q, and only when orgupdate is
                        ' nonzero.
                        Select Case sOrgType
                            Case "A", "S", "D", "E", "G", "H", "L", "N"
                                If IsDBNull(dtOrg.Rows(0)("AINCode").ToString()) Or dtOrg.Rows(0)("AINCode").ToString() = "" Then
                                    sAinCode = ""
                                Else
                                    sAinCode = Trim(dtOrg.Rows(0)("AINCode").ToString())
                                End If
                            Case Else
                                sAinCode = ""
                        End Select

                    End If

                    ' The responsible person's mobile number is only picked up for versions 3.2 to
                    ' 3.6. Every other version in this branch writes an empty mobile field.
                    mobilienumb = ""
                    If VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4" Or VersionRevised = "3.5" Or VersionRevised = "3.6" Then
                        mobilienumb = Trim(dtOrg.Rows(0)("prmobileno").ToString())
                    Else
                        mobilienumb = ""
                    End If

                    ' From 2026 the header carries a numeric form identifier mapped from
                    ' gCurrentFormCode, not the form code itself. A form code outside the four
                    ' listed leaves sFormNo empty, so that field is written blank.
                    If gCurrentFinyear >= 2026 Then

                        Dim sFormNo As String = ""
                        Select Case gCurrentFormCode
                            Case "24Q"
                                sFormNo = "138"
                            Case "26Q"
                                sFormNo = "140"
                            Case "27Q"
                                sFormNo = "144"
                            Case "27EQ"
                                sFormNo = "143"
                        End Select

                        ' Builds the 2026+ header as one "^"-joined line; consecutive carets are
                        ' empty fields. Address, contact and responsible-person fields are filled
                        ' only when orgupdate is nonzero. Name, country, state code, OrgType,
                        ' PRCountryName, PRPan and GSTIN are always written. State codes come from
                        ' stt.getstatecode and are padded to two digits, so "7" becomes "07". A
                        ' null or empty STD code is written as "0". IIf evaluates all of its
                        ' arguments, so each dtOrg column is read even when orgupdate is 0. The
                        ' alternate contacts prepared above are not part of this layout.
                        sr.WriteLine(ilno & "^BH^" & iBHno & "^" & ChallanCount & "^" & sFormNo & "^C2^" & orgupdate & "^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^^" &
                            IIf(orgupdate <> 0, Convert.ToString(dtOrg.Rows(0)("Pan").ToString()), "") & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" &
                            Convert.ToString(dtOrg.Rows(0)("OrgName").ToString()) & "^" & Convert.ToString(dtOrg.Rows(0)("CountryName").ToString()) & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("FlatNo").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("Premises").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("PostOffice").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("Area").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("City").ToString())), "") & "^" &
                            stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))).ToString.PadLeft(2, "0") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("Pincode").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("EmailId").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(IIf(IsDBNull(dtOrg.Rows(0)("Ostdcode")) OrElse dtOrg.Rows(0)("Ostdcode") = "", "0", dtOrg.Rows(0)("Ostdcode").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("OPhno").ToString()), "") & "^" & "^" &
                            Trim(dtOrg.Rows(0)("OrgType").ToString()) & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("ResponPerson").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRDesignation").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRFlatNo").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRPremises").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRRoad").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRArea").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRCity").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString()))).ToString.PadLeft(2, "0"), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRPin").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PREmail").ToString()), "") & "^" &
                            Convert.ToString(dtOrg.Rows(0)("PRCountryName").ToString()) & "^" &
                            IIf(orgupdate <> 0, Trim(IIf(IsDBNull(dtOrg.Rows(0)("PRStdCOde")) OrElse dtOrg.Rows(0)("PRStdCOde") = "", "0", dtOrg.Rows(0)("PRStdCOde").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(mobilienumb), "") & "^^" &
                            Format(Val(totamount), "0.00") & "^^^^^^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("OrgType").ToString()), "") & "^" &
                            CStr(IIf(UCase(sOrgType) = "E" Or UCase(sOrgType) = "S" Or UCase(sOrgType) = "H" Or UCase(sOrgType) = "N", IIf(orgupdate <> 0, stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))).ToString.PadLeft(2, "0"), ""), "")) & "^" &
                            CStr(IIf(UCase(sOrgType) = "A" Or UCase(sOrgType) = "S" Or UCase(sOrgType) = "D" Or UCase(sOrgType) = "E" Or UCase(sOrgType) = "G" Or UCase(sOrgType) = "H" Or UCase(sOrgType) = "L" Or UCase(sOrgType) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PAOCode").ToString()), ""), "")) & "^" &
                            CStr(IIf(UCase(sOrgType) = "A" Or UCase(sOrgType) = "S" Or UCase(sOrgType) = "D" Or UCase(sOrgType) = "E" Or UCase(sOrgType) = "G" Or UCase(sOrgType) = "H" Or UCase(sOrgType) = "L" Or UCase(sOrgType) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("DDOCode").ToString()), ""), "")) & "^" &
                            CStr(IIf(UCase(sOrgType) = "A" Or UCase(sOrgType) = "D" Or UCase(sOrgType) = "G" Or UCase(sOrgType) = "E" Or UCase(sOrgType) = "H" Or UCase(sOrgType) = "L" Or UCase(sOrgType) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("MinistryName").ToString()), ""), "")) & "^" &
                            CStr(IIf(Trim(dtOrg.Rows(0)("MinistryName").ToString()) = "99", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("MinistryNameOther").ToString()), ""), "")) & "^" &
                            dtOrg.Rows(0)("PRPan").ToString() & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" &
                            IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, IIf(gCurrentFormCode = "24Q" Or gCurrentFormCode = "26Q", sAinCode, ""), "")) & "^" &
                            gstNo & "^^^")

                    Else

                        ' Builds the pre-2026 header, which uses gCurrentFormCode directly. The
                        ' organisation name appears twice; the second copy is written only when
                        ' orgupdate is nonzero. ChangedAddLastRet and ChanAddResPerson become "Y"
                        ' when their text is "true" and "N" otherwise. A fixed "N" follows the
                        ' total. PAORegistrationNo "0" is written as empty. The seven
                        ' alternate-contact and AIN fields are blank before 2013 or when orgupdate
                        ' is 0. The rules for state, PAO, DDO and ministry by organisation type
                        ' match the 2026 layout: ministry is not filled for type S, and
                        ' MinistryNameOther is filled only when the ministry code is "99".
                        sr.WriteLine(ilno & "^BH^" & iBHno & "^" & ChallanCount & "^" & gCurrentFormCode & "^C2^" & orgupdate & "^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^^" &
                            IIf(orgupdate <> 0, Convert.ToString(dtOrg.Rows(0)("Pan").ToString()), "") & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" &
                            Convert.ToString(dtOrg.Rows(0)("OrgName").ToString()) & "^" &
                            IIf(orgupdate <> 0, Convert.ToString(dtOrg.Rows(0)("OrgName").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("FlatNo").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("Premises").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("PostOffice").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("Area").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("City").ToString())), "") & "^" &
                            stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))).ToString.PadLeft(2, "0") & "^" &
                            IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0)("Pincode").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("EmailId").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(IIf(IsDBNull(dtOrg.Rows(0)("Ostdcode")) OrElse dtOrg.Rows(0)("Ostdcode") = "", "0", dtOrg.Rows(0)("Ostdcode").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("OPhno").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, CStr(IIf(Trim(dtOrg.Rows(0)("ChangedAddLastRet").ToString()).ToUpper = "TRUE", "Y", "N")), "") & "^" &
                            Trim(dtOrg.Rows(0)("OrgType").ToString()) & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("ResponPerson").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRDesignation").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRFlatNo").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRPremises").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRRoad").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRArea").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRCity").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString()))).ToString.PadLeft(2, "0"), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRPin").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PREmail").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, Trim(mobilienumb), "") & "^" &
                            IIf(orgupdate <> 0, Trim(IIf(IsDBNull(dtOrg.Rows(0)("PRStdCOde")) OrElse dtOrg.Rows(0)("PRStdCOde") = "", "0", dtOrg.Rows(0)("PRStdCOde").ToString())), "") & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PRPhone").ToString()), "") & "^" &
                            IIf(orgupdate <> 0, CStr(IIf(Trim(dtOrg.Rows(0)("ChanAddResPerson").ToString()).ToUpper = "TRUE", "Y", "N")), "") & "^" &
                            Format(Val(totamount), "0.00") & "^^^^N^^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("OrgType").ToString()), "") & "^" &
                            CStr(IIf(UCase(sOrgType) = "E" Or UCase(sOrgType) = "S" Or UCase(sOrgType) = "H" Or UCase(sOrgType) = "N", IIf(orgupdate <> 0, stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))).ToString.PadLeft(2, "0"), ""), "")) & "^" &
                            CStr(IIf(UCase(sOrgType) = "A" Or UCase(sOrgType) = "S" Or UCase(sOrgType) = "D" Or UCase(sOrgType) = "E" Or UCase(sOrgType) = "G" Or UCase(sOrgType) = "H" Or UCase(sOrgType) = "L" Or UCase(sOrgType) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PAOCode").ToString()), ""), "")) & "^" &
                            CStr(IIf(UCase(sOrgType) = "A" Or UCase(sOrgType) = "S" Or UCase(sOrgType) = "D" Or UCase(sOrgType) = "E" Or UCase(sOrgType) = "G" Or UCase(sOrgType) = "H" Or UCase(sOrgType) = "L" Or UCase(sOrgType) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("DDOCode").ToString()), ""), "")) & "^" &
                            CStr(IIf(UCase(sOrgType) = "A" Or UCase(sOrgType) = "D" Or UCase(sOrgType) = "G" Or UCase(sOrgType) = "E" Or UCase(sOrgType) = "H" Or UCase(sOrgType) = "L" Or UCase(sOrgType) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("MinistryName").ToString()), ""), "")) & "^" &
                            CStr(IIf(Trim(dtOrg.Rows(0)("MinistryName").ToString()) = "99", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("MinistryNameOther").ToString()), ""), "")) & "^" &
                            dtOrg.Rows(0)("PRPan").ToString() & "^" &
                            CStr(IIf(Trim(dtOrg.Rows(0)("PAORegistrationNo").ToString()) = "0", "", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("PAORegistrationNo").ToString()), ""))) & "^" &
                            IIf(orgupdate <> 0, Trim(dtOrg.Rows(0)("DDORegistrationNo").ToString()), "") & "^" &
                            IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, sAltStdCode, "")) & "^" &
                            IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, sAltPhno, "")) & "^" &
                            IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, sAltEmail, "")) & "^" &
                            IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, sPRAltStdCode, "")) & "^" &
                            IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, sPRAltPhone, "")) & "^" &
                            IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, sPRAltEmail, "")) & "^" &
                            IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, sAinCode, "")) & "^" &
                            gstNo & "^^^")

                    End If

                ' In the older version set, every organisation field is written unconditionally,
                ' because nothing is gated on orgupdate. The PAN and employer-type fields are
                ' worked out just below.
                Case "2.126", "2.132", "2.133", "2.134", "2.135", "2.136", "2.137", "2.138", "2.139", "2.140"

                    pan = "" : EmplrType = ""

                    ' A stored PAN of "PANNOTREQD" in any case is written as an empty PAN. Any
                    ' other value is written in upper case.
                    If Convert.ToString(dtOrg.Rows(0)("Pan").ToString()).ToUpper = "PANNOTREQD" Then
                        pan = ""
                    Else
                        pan = Convert.ToString(dtOrg.Rows(0)("Pan").ToString()).ToUpper
                    End If

                    Dim orType As String = Convert.ToString(dtOrg.Rows(0)("OrgType").ToString()).ToUpper
                    ' Types A and S are written as employer type "C", and every other type as "O".
                    ' For example, OrgType "s" gives "C" because the comparison is
                    ' case-insensitive.
                    If orType = "A" OrElse orType = "S" Then
                        EmplrType = "C"
                    Else
                        EmplrType = "O"
                    End If


                    ' Writes the older header in a single line. Two empty fields follow the
                    ' organisation name, and a run of empty fields precedes PRPan, where the newer
                    ' layouts put government fields. The total and GSTIN are formatted the same
                    ' way as in the newer layouts.
                    sr.WriteLine(ilno & "^BH^" & iBHno & "^" & ChallanCount & "^" & gCurrentFormCode & "^C2^" & orgupdate & "^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^^" & pan & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0)("OrgName").ToString()) & "^^^" & Trim(Convert.ToString(dtOrg.Rows(0)("FlatNo").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("Premises").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("PostOffice").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("Area").ToString())) & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("City").ToString())) & "^" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))).ToString.PadLeft(2, "0") & "^" & Trim(Convert.ToString(dtOrg.Rows(0)("Pincode").ToString())) & "^" & Trim(dtOrg.Rows(0)("EmailId").ToString()) & "^" & Trim(IIf(IsDBNull(dtOrg.Rows(0)("Ostdcode")) OrElse dtOrg.Rows(0)("Ostdcode") = "", "0", dtOrg.Rows(0)("Ostdcode").ToString())) & "^" & Trim(dtOrg.Rows(0)("OPhno").ToString()) & "^" & IIf(Trim(dtOrg.Rows(0)("ChangedAddLastRet").ToString()).ToUpper = "TRUE", "Y", "N") & "^" & EmplrType & "^" & Trim(dtOrg.Rows(0)("ResponPerson").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRDesignation").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRFlatNo").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRPremises").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRRoad").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRArea").ToString()) & "^" & Trim(dtOrg.Rows(0)("PRCity").ToString()) & "^" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("PRState").ToString()))).ToString.PadLeft(2, "0") & "^" & Trim(dtOrg.Rows(0)("PRPin").ToString()) & "^" & Trim(dtOrg.Rows(0)("PREmail").ToString()) & "^" & Trim(IIf(IsDBNull(dtOrg.Rows(0)("PRStdCOde")) OrElse dtOrg.Rows(0)("PRStdCOde") = "", "0", dtOrg.Rows(0)("PRStdCOde").ToString())) & "^" & Trim(dtOrg.Rows(0)("PRPhone").ToString()) & "^" & IIf(Trim(dtOrg.Rows(0)("ChanAddResPerson").ToString()).ToUpper = "TRUE", "Y", "N") & "^" & Format(Val(totamount), "0.00") & "^^^^N^^^^^^^^" & dtOrg.Rows(0)("PRPan").ToString() & "^^^^^^^^^^" & gstNo & "^^^")
                Case Else
            End Select

            ' One detail line is written per DTC2 row, in row order. Each line continues the file
            ' line numbering from the header and carries the same batch number iBHno.
            For i As Integer = 0 To DTC2.Rows.Count - 1

                ilno = ilno + 1 : iChallanLineNo = iChallanLineNo + 1

                Dim newchln As String = "" : Dim newdt As String = "" : Dim bsdat As String = "" : Dim CBRCODE As String = ""
                Dim cbdt As Long

                ' Re-reads the stored deposit date, challan number, deposited amount and BSR code
                ' for this challan. The rows are matched on organisation, challan id, financial
                ' year, form code and RevisedQtr. From 2013 these come from
                ' HeadEntryTaxDeposit2013, and before that from HeadEntryTaxDeposit. These stored
                ' values sit beside the current DTC2 values in each detail line.
                If gCurrentFinyear >= 2013 Then
                    newdt = FormatDate_ddmmyyyyRevised(CDate(ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")))
                    newchln = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                    ' cbdt is a Long, so CLng drops the paise using banker's rounding. For
                    ' example, 1500.5 becomes 1500 and 1501.5 becomes 1502. It is later formatted
                    ' as "1500.00".
                    cbdt = CLng(ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit2013 where Challanid='" & DTC2.Rows(i).Item("Challanid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & ""))
                    CBRCODE = ClsDLDataManager.GetScalarValue("Select BSRCODE from HeadEntryTaxDeposit2013 where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                Else
                    newdt = FormatDate_ddmmyyyyRevised(CDate(ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")))
                    newchln = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")
                    cbdt = CLng(ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit where Challanid='" & DTC2.Rows(i).Item("Challanid").ToString & "' and Orgid='" & My.Settings.gCurrentOrgID & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & ""))
                    CBRCODE = ClsDLDataManager.GetScalarValue("Select BSRCODE from HeadEntryTaxDeposit where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & "")

                    ' Only before 2013, for organisation types A and S, a book-entry challan has
                    ' its stored BSR code and challan number blanked. Non-book-entry challans keep
                    ' both.
                    If Convert.ToString(dtOrg.Rows(0)("OrgType").ToString()).ToUpper = "A" Or Convert.ToString(dtOrg.Rows(0)("OrgType").ToString()).ToUpper = "S" Then
                        CBRCODE = IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "FALSE", CBRCODE, "")
                        newchln = IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "FALSE", newchln, "")
                    End If

                End If


                ' bsdat is the deposit date from the current DTC2 row, formatted like newdt. An
                ' empty date gives an empty field, and CDate is only called when text is present.
                If Len(DTC2.Rows(i).Item("DateDeposit").ToString()) > 0 Then
                    bsdat = FormatDate_ddmmyyyyRevised(CDate(DTC2.Rows(i).Item("DateDeposit")))
                Else
                    bsdat = ""
                End If

                ' The challan sequence number actually written is the FVU_CH_Sequenceno stored in
                ' HeadEntryTaxDepositRevised for this challan, not a running count. Val turns a
                ' missing or non-numeric result into 0.
                iChallanLineNo = Val(ClsDLDataManager.GetScalarValue("Select FVU_CH_Sequenceno from HeadEntryTaxDepositRevised where Orgid='" & My.Settings.gCurrentOrgID & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString & "' and  finyear=" & gCurrentFinyear & " and formcode='" & gCurrentFormCode & "' and CH_Qtr = " & RevisedQtr & ""))


                ' Education cess and SHE cess are written as one combined amount. Assigning to a
                ' Long rounds away any fraction. For example, 40 + 20 gives 60, and 10.5 + 0 gives
                ' 10 by banker's rounding.
                Dim totEduSHEcess As Long = Val(DTC2.Rows(i).Item("EducationCess")) + Val(DTC2.Rows(i).Item("Shec"))


                Dim wi As String = ""
                ' wi marks a nil challan: "Y" when every listed amount is zero, otherwise "N".
                ' From 2012 the fee (FeeDep) must also be zero.
                Select Case gCurrentFinyear
                    Case Is >= 2012

                        ' For example, if all amounts are zero except FeeDep 200, a 2012+ year
                        ' gives "N" while an earlier year gives "Y".
                        If Val(DTC2.Rows(i).Item("IncomeTax")) = 0 And Val(DTC2.Rows(i).Item("Surcharge")) = 0 And Val(totEduSHEcess) = 0 And Val(DTC2.Rows(i).Item("Interest")) = 0 And Val(DTC2.Rows(i).Item("Others")) = 0 And Val(DTC2.Rows(i).Item("TaxActuallyDeposited")) = 0 And Val(DTC2.Rows(i).Item("FeeDep")) = 0 Then
                            wi = "Y"
                        Else
                            wi = "N"
                        End If

                    Case Else

                        If Val(DTC2.Rows(i).Item("IncomeTax")) = 0 And Val(DTC2.Rows(i).Item("Surcharge")) = 0 And Val(totEduSHEcess) = 0 And Val(DTC2.Rows(i).Item("Interest")) = 0 And Val(DTC2.Rows(i).Item("Others")) = 0 And Val(DTC2.Rows(i).Item("TaxActuallyDeposited")) = 0 Then
                            wi = "Y"
                        Else
                            wi = "N"
                        End If
                End Select

                ' From 2026 each detail line is written whole with WriteLine. The batch total
                ' totamount is repeated on every line, and both the stored and current challan
                ' numbers, dates and BSR codes sit side by side. Current BSR codes are padded to
                ' seven digits, so "51234" becomes "0051234".
                If gCurrentFinyear >= 2026 Then
                    Select Case Convert.ToString(dtOrg.Rows(0)("OrgType").ToString()).ToUpper
                        ' For types A and S, the sequence field is the row position i + 1 and the
                        ' stored BSR code is written trimmed but not padded. Both book-entry
                        ' outcomes produce the same text.
                        Case "A", "S"
                            If DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "TRUE" Then
                                sr.WriteLine(ilno & "^CD^" & iBHno & "^" & i + 1 & "^^" & wi & "^^" & Format(Val(DTC2.Rows(i).Item("IncomeTax")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Interest")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Penalty")), "0.00") & "^" & Format(totamount, "0.00") & "^" & DTC2.Rows(i).Item("TDSFileBookEntry").ToString & "^" & Trim(CBRCODE) & "^" & DTC2.Rows(i).Item("BSRCODE").ToString.PadLeft(7, "0") & "^" & newchln & "^" & DTC2.Rows(i).Item("Challanno").ToString & "^" & newdt & "^" & bsdat & "^" & Format(Val(DTC2.Rows(i).Item("TotalAmount")), "0.00") & "^^^" & Val(DTC2.Rows(i).Item("MinorHead")) & "^" & Format(Val(DTC2.Rows(i).Item("Interest1")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others1")), "0.00") & "^^^^^")
                            Else
                                sr.WriteLine(ilno & "^CD^" & iBHno & "^" & i + 1 & "^^" & wi & "^^" & Format(Val(DTC2.Rows(i).Item("IncomeTax")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Interest")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Penalty")), "0.00") & "^" & Format(totamount, "0.00") & "^" & DTC2.Rows(i).Item("TDSFileBookEntry").ToString & "^" & Trim(CBRCODE) & "^" & DTC2.Rows(i).Item("BSRCODE").ToString.PadLeft(7, "0") & "^" & newchln & "^" & DTC2.Rows(i).Item("Challanno").ToString & "^" & newdt & "^" & bsdat & "^" & Format(Val(DTC2.Rows(i).Item("TotalAmount")), "0.00") & "^^^" & Val(DTC2.Rows(i).Item("MinorHead")) & "^" & Format(Val(DTC2.Rows(i).Item("Interest1")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others1")), "0.00") & "^^^^^")
                            End If
                        Case Else
                            ' For other organisation types, the sequence field is the stored FVU
                            ' sequence number, and the stored BSR code is padded to seven digits
                            ' like the current one.
                            sr.WriteLine(ilno & "^CD^" & iBHno & "^" & iChallanLineNo & "^^" & wi & "^^" & Format(Val(DTC2.Rows(i).Item("IncomeTax")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Interest")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Penalty")), "0.00") & "^" & Format(totamount, "0.00") & "^" & DTC2.Rows(i).Item("TDSFileBookEntry").ToString & "^" & Convert.ToString(CBRCODE).ToString.PadLeft(7, "0") & "^" & DTC2.Rows(i).Item("BSRCODE").ToString.PadLeft(7, "0") & "^" & newchln & "^" & DTC2.Rows(i).Item("Challanno").ToString & "^" & newdt & "^" & bsdat & "^" & Format(Val(DTC2.Rows(i).Item("TotalAmount")), "0.00") & "^^^" & Val(DTC2.Rows(i).Item("MinorHead")) & "^" & Format(Val(DTC2.Rows(i).Item("Interest1")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others1")), "0.00") & "^^^^^")

                    End Select
                Else
                    ' Before 2026 each detail line is built in three writes: the body here with
                    ' Write, then the cheque field, then the closing fields with WriteLine. All
                    ' three must run in this order to form one complete line. Before 2013 the
                    ' section code is included, with "94LA" written as "94L"; from 2013 that field
                    ' is empty.
                    Select Case Convert.ToString(dtOrg.Rows(0)("OrgType").ToString()).ToUpper
                        Case "A", "S"
                            If DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "TRUE" Then
                                sr.Write(ilno & "^CD^" & iBHno & "^" & iChallanLineNo & "^^" & wi & "^^^^^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "FALSE", newchln, "") & IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "FALSE", newchln, "") & "^^^" & "^" & Trim(CBRCODE) & "^" & Trim(DTC2.Rows(i).Item("BSRCODE").ToString.PadLeft(7, "0")) & "^" & newdt & "^" & bsdat & "^^^" & IIf(gCurrentFinyear < 2013, IIf(CStr(DTC2.Rows(i).Item("SectionCode")) = "94LA", "94L", CStr(DTC2.Rows(i).Item("SectionCode"))), "") & "^" & Format(Val(DTC2.Rows(i).Item("IncomeTax")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Surcharge")), "0.00") & "^" & Format(Val(totEduSHEcess), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Interest")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("TaxActuallyDeposited")), "0.00") & "^" & Format(Val(cbdt), "0.00") & "^^^^^" & "^" & Format(Val(DTC2.Rows(i).Item("Interest1")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others1")), "0.00"))


                            Else
                                ' For a non-book-entry challan of type A or S, the stored challan
                                ' number is followed by the current challan number. The two
                                ' book-entry-only fields are empty, because the "TRUE" tests fail
                                ' on this branch.
                                sr.Write(ilno & "^CD^" & iBHno & "^" & iChallanLineNo & "^^" & wi & "^^^^^" & newchln & "^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "FALSE", DTC2.Rows(i).Item("Challanno").ToString, "") & "^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "TRUE", newchln, "") & "^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "TRUE", DTC2.Rows(i).Item("Challanno").ToString, "") & "^" & Trim(CBRCODE) & "^" & Trim(DTC2.Rows(i).Item("BSRCODE").ToString.PadLeft(7, "0")) & "^" & newdt & "^" & bsdat & "^^^" & IIf(gCurrentFinyear < 2013, IIf(CStr(DTC2.Rows(i).Item("SectionCode")) = "94LA", "94L", CStr(DTC2.Rows(i).Item("SectionCode"))), "") & "^" & Format(Val(DTC2.Rows(i).Item("IncomeTax")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Surcharge")), "0.00") & "^" & Format(Val(totEduSHEcess), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Interest")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("TaxActuallyDeposited")), "0.00") & "^" & Format(Val(cbdt), "0.00") & "^^^^^" & "^" & Format(Val(DTC2.Rows(i).Item("Interest1")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others1")), "0.00"))
                            End If
                        Case Else
                            ' For other types, stored and current challan numbers go in the first
                            ' pair of fields when the challan is not a book entry, and in the
                            ' second pair when it is. The other pair is left empty.
                            sr.Write(ilno & "^CD^" & iBHno & "^" & iChallanLineNo & "^^" & wi & "^^^^^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "FALSE", newchln, "") & "^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "FALSE", DTC2.Rows(i).Item("Challanno").ToString, "") & "^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "TRUE", newchln, "") & "^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "TRUE", DTC2.Rows(i).Item("Challanno").ToString, "") & "^" & Trim(CBRCODE) & "^" & Trim(DTC2.Rows(i).Item("BSRCODE").ToString.PadLeft(7, "0")) & "^" & newdt & "^" & bsdat & "^^^" & IIf(gCurrentFinyear < 2013, IIf(CStr(DTC2.Rows(i).Item("SectionCode")) = "94LA", "94L", CStr(DTC2.Rows(i).Item("SectionCode"))), "") & "^" & Format(Val(DTC2.Rows(i).Item("IncomeTax")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Surcharge")), "0.00") & "^" & Format(Val(totEduSHEcess), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Interest")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("TaxActuallyDeposited")), "0.00") & "^" & Format(Val(cbdt), "0.00") & "^^^^^" & "^" & Format(Val(DTC2.Rows(i).Item("Interest1")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others1")), "0.00"))
                    End Select
                    ' The cheque field is empty after 2012. For 2012 and earlier, a cheque number
                    ' shorter than two characters is written as "0" for non-book-entry challans.
                    ' Nil challans and book entries get an empty field either way.
                    Select Case gCurrentFinyear
                        Case Is > 2012
                            sr.Write("^")
                        Case Else
                            If Len(DTC2.Rows(i).Item("Chequeno").ToString) < 2 Then
                                sr.Write("^" & IIf(wi = "Y", "", IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "FALSE", "0", "")))
                            Else
                                sr.Write("^" & IIf(wi = "Y", "", IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "FALSE", DTC2.Rows(i).Item("Chequeno"), "")))
                            End If
                    End Select

                    ' Closes the line. The book-entry flag is "N" for a normal challan and "Y" for
                    ' a book entry. The fee is written only from 2012. The minor head is written
                    ' unless the challan is a book entry or the minor head is "0". When wi is "Y",
                    ' all three of these fields are empty.
                    sr.WriteLine("^" & IIf(wi = "Y", "", IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "FALSE", "N", "Y")) & "^^" & IIf(wi = "Y", "", IIf(gCurrentFinyear >= 2012, Format(Val(DTC2.Rows(i).Item("FeeDep")), "0.00"), "")) & "^" & IIf(wi = "Y", "", IIf(DTC2.Rows(i).Item("BookEntry").ToString().ToUpper = "TRUE", "", IIf(Convert.ToString(DTC2.Rows(i).Item("MinorHead")) = "0", "", Convert.ToString(DTC2.Rows(i).Item("MinorHead"))))) & "^")

                End If

            Next


        Catch ex As Exception
            ' Any exception is logged and shown to the user but not rethrown. Lines already
            ' written stay in sr, ilno and iBHno keep their advanced values, and the caller gets
            ' no failure signal.
            clsloggerDAL.getErrorMsg(ex)
            ShowMessage("Error in C2 file generation ...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
#End Region


End Class
