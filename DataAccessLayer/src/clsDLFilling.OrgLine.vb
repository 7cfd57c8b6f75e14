' Builds the caret-separated batch header line of a return file, the record that begins "2^BH^1".
' It draws on the organization and responsible-person data in FillingOrganizationObject and on the
' caller's acknowledgement numbers, form code, file type and quarter. GetOrgLine picks a field
' layout from Version: 2.128, 2.129, 2.130, 3.0 and 3.2 produce 62 fields, 2.126 produces 53, and
' any other version returns an empty string. Within a version it branches on whether ChallanCount
' is zero and on OrgBatchIndicator; only "U" fills the address and responsible-person fields, and
' the other batches leave them empty while keeping every field position.
' FillingOrganizationObject, stt, TotalChallanAmount and the year formatters are class-level state
' read here, so they must be ready before the call.
Imports GenricClass


Partial Public Class ClsDLFilling


    ''' <summary>
    ''' Returns one string whose fields are joined by "^", with no trailing caret; an empty field
    ''' appears as two adjacent carets. prindex selects the responsible person in the PR arrays of
    ''' FillingOrganizationObject. It is read in every "U" layout, and for the mobile number
    ''' whenever Version is "3.2", so it must be valid for those arrays in those cases. challanYesNo
    ''' decides whether the challan count and amount fields are filled. forCancelFile only matters
    ''' when ChallanCount is zero and the batch is not "U".
    ''' </summary>
    Public Function GetOrgLine(ByVal challanYesNo As Boolean, SalaryYesNo As Boolean, ByVal Filetype As String, ByVal prindex As Integer, RegularAckNo As String, PreviousAckNo As String, ByVal gCurrentFormCode1 As String, ByVal gCurrentQuarter As String, Orgflag As String, OrgBatchIndicator As String, Optional ChallanCount As Integer = 0, Optional totamount As Double = 0.0, Optional forCancelFile As Boolean = False, Optional Version As String = "3.2") As String
        ' Stays empty unless a branch finishes its whole line, so an unrecognised Version or an
        ' exception while building yields an empty string.
        Dim temp As String = ""

        ' Used only by the "U" layouts of the first version group, at field 43 between the
        ' responsible person's e-mail and fax fields.
        Dim PRtele As String

        ' The match is exact, so "3.20" or " 3.2" misses this group and the 2.126 test and returns
        ' an empty string. VB's Or evaluates every comparison, which is harmless for plain string
        ' compares.
        If Version = "2.128" Or Version = "2.129" Or Version = "3.0" Or Version = "3.2" Or Version = "2.130" Then


            ' Only 3.2 reads prmobileno for the person at prindex; 2.128, 2.129, 2.130 and 3.0
            ' write an empty field at that position.
            If Version = "3.2" Then
                ' This read sits outside the Try blocks below, so anything thrown while reading
                ' prmobileno(prindex) is not caught or logged by this method.
                PRtele = Trim(FillingOrganizationObject.prmobileno(prindex))
            Else
                PRtele = ""
            End If
            ' A zero ChallanCount, including the default when the argument is omitted, selects
            ' layouts that take the amount from the class-level TotalChallanAmount, except on the
            ' cancel path. A non-zero count selects layouts that always take it from totamount.
            If ChallanCount = 0 Then
                temp = ""
                ' An exception from the object's properties or from stt.getstatecode is logged and
                ' not rethrown. temp was cleared just before, so the caller receives an empty
                ' string rather than a partial line.
                Try
                    ' The comparison is case-sensitive. Only an upper-case "U" gets the full
                    ' layout with PAN, addresses, contacts and responsible person; "u" or any
                    ' other value takes the mostly empty layout below.
                    If OrgBatchIndicator = "U" Then

                        Dim tempEmpType As String = Trim(Convert.ToString(FillingOrganizationObject.OType))

                        ' Counting from 1: field 4 is the challan count, which is "0" whatever
                        ' challanYesNo says because ChallanCount is zero, and field 7 is the
                        ' constant "1". Field 15 is the PAN, fields 21 to 30 are the organization
                        ' address and contact, and fields 33 to 46 are the responsible person at
                        ' prindex. Field 47 is TotalChallanAmount with two decimals when
                        ' challanYesNo is set, so 15250.5 becomes "15250.50"; otherwise it is
                        ' empty. The TRUE checks trim and upper-case, so " true " gives "Y" and
                        ' "Yes" gives "N".
                        temp = "2" & "^" &
                               "BH" & "^" &
                               "1" & "^" &
                               IIf(challanYesNo = True, Format(ChallanCount, "0"), 0) & "^" &
                               gCurrentFormCode1 & "^" &
                               Filetype & "^" &
                               "1" & "^" &
                               RegularAckNo & "^" &
                               PreviousAckNo & "^" &
                               "" & "^" &
                               "" & "^" &
                               Convert.ToString(FillingOrganizationObject.OTan) & "^" &
                               Convert.ToString(FillingOrganizationObject.OTan) & "^" &
                               "" & "^" &
                               Convert.ToString(FillingOrganizationObject.OPan) & "^" &
                               FormatedAssessmentYear() & "^" &
                               FormatedFinancialYear() & "^" &
                               "Q" & gCurrentQuarter & "^" &
                                Convert.ToString(FillingOrganizationObject.Oname) & "^" &
                               Convert.ToString(FillingOrganizationObject.Oname) & "^" &
                                Trim(Convert.ToString(FillingOrganizationObject.OFlatNo)) & "^" &
                               Trim(Convert.ToString(FillingOrganizationObject.OPremises)) & "^" &
                               Trim(Convert.ToString(FillingOrganizationObject.OPostOffice)) & "^" &
                               Trim(Convert.ToString(FillingOrganizationObject.OArea)) & "^" &
                               Trim(Convert.ToString(FillingOrganizationObject.OCity)) & "^" &
                               stt.getstatecode(Val(Trim(FillingOrganizationObject.OStateID))) & "^" &
                               Trim(Convert.ToString(FillingOrganizationObject.OPinCode)) & "^" &
                               Trim(FillingOrganizationObject.OEmailId) & "^" &
                               Trim(FillingOrganizationObject.Ostdcode) & "^" &
                               Trim(FillingOrganizationObject.OPhno) & "^" &
                               IIf(UCase(Trim(FillingOrganizationObject.OChangedAddLastReturn)) = "TRUE", "Y", "N") & "^" &
                               Trim(FillingOrganizationObject.GetEmployeeType) & "^" &
                               Trim(FillingOrganizationObject.ResponPerson(prindex)) & "^" &
                               Trim(FillingOrganizationObject.PRDesignation(prindex)) & "^" &
                               Trim(FillingOrganizationObject.PRFlatNo(prindex)) & "^" &
                               Trim(FillingOrganizationObject.PRPremises(prindex)) & "^" &
                               Trim(FillingOrganizationObject.PRRoad(prindex)) & "^" &
                               Trim(FillingOrganizationObject.PRArea(prindex)) & "^" &
                               Trim(FillingOrganizationObject.PRCity(prindex)) & "^" &
                               stt.getstatecode(Val(Trim(FillingOrganizationObject.PRState(prindex)))) & "^" &
                               Trim(FillingOrganizationObject.PRPin(prindex)) & "^" &
                               Trim(FillingOrganizationObject.PREmail(prindex)) & "^" &
                               Trim(PRtele) & "^" &
                               Trim(FillingOrganizationObject.PRFax(prindex)) & "^" &
                               Trim(FillingOrganizationObject.PRPhone(prindex)) & "^" &
                               IIf(UCase(Trim(FillingOrganizationObject.OChangedPerson)) = "TRUE", "Y", "N") & "^" &
                               IIf(challanYesNo = True, Format(TotalChallanAmount, "0.00"), "") & "^" &
                               "" & "^" &
                               "" & "^" &
                               "" & "^" &
                               "N" & "^" &
                               "" & "^" &
                              FillingOrganizationObject.GetEmployeeType() & "^" &
                               "" & "^" &
                               "" & "^" &
                               "" & "^" &
                               "" & "^" &
                               "" & "^" &
                               "" & "^" &
                               "" & "^" &
                               "" & "^" &
                                ""



                    Else

                        ' The non-"U" header keeps the same 62 positions as the "U" layout. The
                        ' PAN, the second name, the addresses, the contact fields and the
                        ' responsible person are left empty, so only identity, period, employee
                        ' type and totals are filled.
                        Dim NewLine As New System.Text.StringBuilder

                        NewLine.Append("2" & "^")
                        NewLine.Append("BH" & "^")
                        NewLine.Append("1" & "^")
                        ' The normal and cancel paths write identical fields except the amount at
                        ' position 47. It comes from TotalChallanAmount here and from the
                        ' totamount argument on the cancel path.
                        If Not forCancelFile Then
                            ' With challanYesNo set, this writes the count, which is "0" here.
                            ' Otherwise it writes 0, unless Filetype is "Y", which gets an empty
                            ' field. Example: challanYesNo False with Filetype "C3" gives "0^",
                            ' while Filetype "Y" gives "^".
                            NewLine.Append(IIf(challanYesNo = True, Format(ChallanCount, "0"), IIf(Filetype <> "Y", 0, "")) & "^")
                            ' Form code and file type are copied exactly as passed, without
                            ' trimming.
                            NewLine.Append(gCurrentFormCode1 & "^")
                            NewLine.Append(Filetype & "^")
                            ' Field 7 is "0" only for the file types "C2" and "C3" and is empty
                            ' for every other type, unlike the constant "1" in the "U" layouts.
                            NewLine.Append(IIf(Filetype = "C2" Or Filetype = "C3", "0", "") & "^")
                            NewLine.Append(RegularAckNo & "^")
                            NewLine.Append(PreviousAckNo & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            ' The TAN fills two consecutive fields, 12 and 13, in every layout of
                            ' this method.
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                            NewLine.Append("" & "^")
                            ' Field 15, which holds the PAN in the "U" layouts, stays empty in
                            ' this layout.
                            NewLine.Append("" & "^")
                            ' Fields 16 and 17 come from class members, so their text format is
                            ' decided outside this method.
                            NewLine.Append(FormatedAssessmentYear() & "^")
                            NewLine.Append(FormatedFinancialYear() & "^")
                            ' gCurrentQuarter is expected without the letter, so "3" becomes "Q3";
                            ' passing "Q3" would produce "QQ3".
                            NewLine.Append("Q" & gCurrentQuarter & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.Oname) & "^")
                            ' Twelve empty fields, 20 through 31, stand where the "U" layout
                            ' writes the second name, address, contact and address-changed flag.
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            ' Field 32 is the trimmed employee type. The fourteen fields after it,
                            ' 33 to 46, are the responsible-person and changed-person slots, all
                            ' empty here.
                            NewLine.Append(Trim(FillingOrganizationObject.GetEmployeeType) & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            ' Field 47 is TotalChallanAmount with two decimals when challanYesNo
                            ' is set, so 980 becomes "980.00", and empty otherwise. The totamount
                            ' argument is not read on this path.
                            NewLine.Append(IIf(challanYesNo = True, Format(TotalChallanAmount, "0.00"), "") & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            ' Field 51 is the constant "N" in every layout of this method.
                            NewLine.Append("N" & "^")
                            ' Ten empty fields, 52 to 61, stand where the "U" layouts write the
                            ' repeated employee type and, when challans are present, the state,
                            ' PAO, DDO and ministry details.
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            ' The last field is appended without a caret, giving 62 fields and 61
                            ' separators. Appending "^" here would create a 63rd, empty field.
                            NewLine.Append("")
                            temp = NewLine.ToString
                        Else
                            ' This cancel-file header matches the normal path above field for
                            ' field until the amount.
                            NewLine.Append(IIf(challanYesNo = True, Format(ChallanCount, "0"), IIf(Filetype <> "Y", 0, "")) & "^")
                            NewLine.Append(gCurrentFormCode1 & "^")
                            NewLine.Append(Filetype & "^")
                            NewLine.Append(IIf(Filetype = "C2" Or Filetype = "C3", "0", "") & "^")
                            NewLine.Append(RegularAckNo & "^")
                            NewLine.Append(PreviousAckNo & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append(FormatedAssessmentYear() & "^")
                            NewLine.Append(FormatedFinancialYear() & "^")
                            NewLine.Append("Q" & gCurrentQuarter & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.Oname) & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append(Trim(FillingOrganizationObject.GetEmployeeType) & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            ' This is the only difference from the normal path: the amount comes
                            ' from the caller's totamount instead of TotalChallanAmount. For
                            ' example, totamount 0 with challanYesNo True writes "0.00".
                            NewLine.Append(IIf(challanYesNo = True, Format(totamount, "0.00"), "") & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("N" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("")
                            temp = NewLine.ToString
                        End If
                    End If


                Catch ex As Exception
                    ' After clsloggerDAL.getErrorMsg receives the exception, execution reaches the
                    ' Return with temp still empty, because temp is assigned only after the whole
                    ' line is built.
                    clsloggerDAL.getErrorMsg(ex)
                End Try


            Else

                ' With a non-zero ChallanCount, every layout from here reads the amount from
                ' totamount, and none checks forCancelFile.
                temp = ""

                Try

                    If OrgBatchIndicator = "U" Then

                        ' The employee type is taken as returned and not trimmed. It is
                        ' upper-cased in each test below, so "s" matches "S", but " S" matches
                        ' none of the letter sets and leaves fields 54 to 57 empty. For example,
                        ' "S" fills the state, PAO and DDO fields but leaves the ministry name
                        ' empty.
                        Dim dataItem As String = FillingOrganizationObject.GetEmployeeType()

                        ' ChallanCount is written raw through implicit conversion, so 4 gives "4"
                        ' regardless of challanYesNo. Fields 1 to 53 match the zero-challan "U"
                        ' layout except the amount, which comes from totamount. Field 54 is the
                        ' organization state code for E, S, H or N. Fields 55 and 56 are the PAO
                        ' and DDO codes for A, S, D, E, G, H, L or N, and field 57 is the ministry
                        ' name for that set without S. Field 58 is filled only when the ministry
                        ' is "99", and field 60 is empty when the PAO registration is "0".
                        temp = "2" & "^" &
                                                         "BH" & "^" &
                                                         "1" & "^" &
                                                         ChallanCount & "^" &
                                                         gCurrentFormCode1 & "^" &
                                                         Filetype & "^" &
                                                         "1" & "^" &
                                                         RegularAckNo & "^" &
                                                         PreviousAckNo & "^" &
                                                         "" & "^" &
                                                         "" & "^" &
                                                         Convert.ToString(FillingOrganizationObject.OTan) & "^" &
                                                         Convert.ToString(FillingOrganizationObject.OTan) & "^" &
                                                         "" & "^" &
                                                         Convert.ToString(FillingOrganizationObject.OPan) & "^" &
                                                         FormatedAssessmentYear() & "^" &
                                                         FormatedFinancialYear() & "^" &
                                                         "Q" & gCurrentQuarter & "^" &
                                                          Convert.ToString(FillingOrganizationObject.Oname) & "^" &
                                                         Convert.ToString(FillingOrganizationObject.Oname) & "^" &
                                                          Trim(Convert.ToString(FillingOrganizationObject.OFlatNo)) & "^" &
                                                         Trim(Convert.ToString(FillingOrganizationObject.OPremises)) & "^" &
                                                         Trim(Convert.ToString(FillingOrganizationObject.OPostOffice)) & "^" &
                                                         Trim(Convert.ToString(FillingOrganizationObject.OArea)) & "^" &
                                                         Trim(Convert.ToString(FillingOrganizationObject.OCity)) & "^" &
                                                         stt.getstatecode(Val(Trim(FillingOrganizationObject.OStateID))) & "^" &
                                                         Trim(Convert.ToString(FillingOrganizationObject.OPinCode)) & "^" &
                                                         Trim(FillingOrganizationObject.OEmailId) & "^" &
                                                         Trim(FillingOrganizationObject.Ostdcode) & "^" &
                                                         Trim(FillingOrganizationObject.OPhno) & "^" &
                                                         IIf(UCase(Trim(FillingOrganizationObject.OChangedAddLastReturn)) = "TRUE", "Y", "N") & "^" &
                                                         Trim(FillingOrganizationObject.GetEmployeeType) & "^" &
                                                         Trim(FillingOrganizationObject.ResponPerson(prindex)) & "^" &
                                                         Trim(FillingOrganizationObject.PRDesignation(prindex)) & "^" &
                                                         Trim(FillingOrganizationObject.PRFlatNo(prindex)) & "^" &
                                                         Trim(FillingOrganizationObject.PRPremises(prindex)) & "^" &
                                                         Trim(FillingOrganizationObject.PRRoad(prindex)) & "^" &
                                                         Trim(FillingOrganizationObject.PRArea(prindex)) & "^" &
                                                         Trim(FillingOrganizationObject.PRCity(prindex)) & "^" &
                                                         stt.getstatecode(Val(Trim(FillingOrganizationObject.PRState(prindex)))) & "^" &
                                                         Trim(FillingOrganizationObject.PRPin(prindex)) & "^" &
                                                         Trim(FillingOrganizationObject.PREmail(prindex)) & "^" &
                                                         Trim(PRtele) & "^" &
                                                         Trim(FillingOrganizationObject.PRFax(prindex)) & "^" &
                                                         Trim(FillingOrganizationObject.PRPhone(prindex)) & "^" &
                                                         IIf(UCase(Trim(FillingOrganizationObject.OChangedPerson)) = "TRUE", "Y", "N") & "^" &
                                                         IIf(challanYesNo = True, Format(totamount, "0.00"), "") & "^" &
                                                         "" & "^" &
                                                         "" & "^" &
                                                         "" & "^" &
                                                         "N" & "^" &
                                                         "" & "^" &
                                                         FillingOrganizationObject.GetEmployeeType() & "^" &
                                                         IIf(UCase(dataItem) = "E" Or UCase(dataItem) = "S" Or UCase(dataItem) = "H" Or UCase(dataItem) = "N", stt.getstatecode(Val(Trim(FillingOrganizationObject.OStateID))), "") & "^" &
                                                         IIf(UCase(dataItem) = "A" Or UCase(dataItem) = "S" Or UCase(dataItem) = "D" Or UCase(dataItem) = "E" Or UCase(dataItem) = "G" Or UCase(dataItem) = "H" Or UCase(dataItem) = "L" Or UCase(dataItem) = "N", Trim(FillingOrganizationObject.OPAOCode), "") & "^" &
                                                         IIf(UCase(dataItem) = "A" Or UCase(dataItem) = "S" Or UCase(dataItem) = "D" Or UCase(dataItem) = "E" Or UCase(dataItem) = "G" Or UCase(dataItem) = "H" Or UCase(dataItem) = "L" Or UCase(dataItem) = "N", Trim(FillingOrganizationObject.ODDOCode), "") & "^" &
                                                         IIf(UCase(dataItem) = "A" Or UCase(dataItem) = "D" Or UCase(dataItem) = "G" Or UCase(dataItem) = "E" Or UCase(dataItem) = "H" Or UCase(dataItem) = "L" Or UCase(dataItem) = "N", Trim(FillingOrganizationObject.MinistryName), "") & "^" &
                                                         IIf(Trim(FillingOrganizationObject.MinistryName) = "99", Trim(FillingOrganizationObject.OMinistryNameOther), "") & "^" &
                                                         "" & "^" &
                                                         IIf(Trim(FillingOrganizationObject.OPAORegistration) = "0", "", Trim(FillingOrganizationObject.OPAORegistration)) & "^" &
                                                         Trim(FillingOrganizationObject.ODDORegistration) & "^" &
                                    ""
                    Else

                        ' The non-"U" header with challans keeps the same 62 positions and empty
                        ' fields as the zero-challan non-"U" layout, with the amount from
                        ' totamount. forCancelFile has no effect here.
                        Dim NewLine As New System.Text.StringBuilder
                        NewLine.Append("2" & "^")
                        NewLine.Append("BH" & "^")
                        NewLine.Append("1" & "^")
                        ' Unlike the "U" layout, the count here depends on challanYesNo. For
                        ' example, ChallanCount 4 with challanYesNo False writes 0, or an empty
                        ' field when Filetype is "Y".
                        NewLine.Append(IIf(challanYesNo = True, Format(ChallanCount, "0"), IIf(Filetype <> "Y", 0, "")) & "^")
                        NewLine.Append(gCurrentFormCode1 & "^")
                        NewLine.Append(Filetype & "^")
                        NewLine.Append(IIf(Filetype = "C2" Or Filetype = "C3", "0", "") & "^")
                        NewLine.Append(RegularAckNo & "^")
                        NewLine.Append(PreviousAckNo & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                        NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append(FormatedAssessmentYear() & "^")
                        NewLine.Append(FormatedFinancialYear() & "^")
                        NewLine.Append("Q" & gCurrentQuarter & "^")
                        NewLine.Append(Convert.ToString(FillingOrganizationObject.Oname) & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append(Trim(FillingOrganizationObject.GetEmployeeType) & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")

                        ' totamount gets two decimals when challanYesNo is set, so 1234.5 becomes
                        ' "1234.50"; otherwise the field is empty.
                        NewLine.Append(IIf(challanYesNo = True, Format(totamount, "0.00"), "") & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("N" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")

                        ' The final field has no trailing caret, which completes 62 fields.
                        NewLine.Append("")
                        temp = NewLine.ToString

                    End If


                Catch ex As Exception
                    clsloggerDAL.getErrorMsg(ex)
                End Try


            End If

        ElseIf Version = "2.126" Then


            ' The 2.126 layout is shorter, 53 fields, and ends after the "N" flag and one empty
            ' field. It has no repeated employee type and no PAO, DDO or ministry fields.
            Dim OPanno As String = ""

            ' Only the exact marker "PANNOTREQD" becomes an empty PAN field; any other value,
            ' including one with different case or surrounding spaces, is written unchanged.
            If Convert.ToString(FillingOrganizationObject.OPan) = "PANNOTREQD" Then
                OPanno = ""
            Else
                OPanno = Convert.ToString(FillingOrganizationObject.OPan)
            End If

            ' 2.126 writes a two-value category instead of the raw employee type. The trimmed type
            ' "A" or "S" gives "C", and every other value, including empty, gives "O"; for
            ' example, "E" gives "O".
            Dim OEmpType As String = ""

            If Trim(FillingOrganizationObject.GetEmployeeType) = "A" Or Trim(FillingOrganizationObject.GetEmployeeType) = "S" Then
                OEmpType = "C"
            Else
                OEmpType = "O"
            End If


            ' Same split as the first version group: zero challans use TotalChallanAmount, or
            ' totamount on the cancel path, while a non-zero count uses totamount.
            If ChallanCount = 0 Then

                temp = ""

                Try


                    If OrgBatchIndicator = "U" Then

                        ' Fields 1 to 42 match the first group's "U" layout, with OPanno and
                        ' OEmpType replacing the raw PAN and type. Field 43 is always empty, field
                        ' 44 is the responsible person's STD code where the first group has the
                        ' fax number, and the line stops at field 53. Val reads only the leading
                        ' number of each state id, so "27" passes 27 to stt.getstatecode and a
                        ' non-numeric id passes 0.
                        temp = "2" & "^" &
                                            "BH" & "^" &
                                            "1" & "^" &
                                            IIf(challanYesNo = True, Format(ChallanCount, "0"), 0) & "^" &
                                            gCurrentFormCode1 & "^" &
                                            Filetype & "^" &
                                            "1" & "^" &
                                            RegularAckNo & "^" &
                                            PreviousAckNo & "^" &
                                            "" & "^" &
                                            "" & "^" &
                                            Convert.ToString(FillingOrganizationObject.OTan) & "^" &
                                            Convert.ToString(FillingOrganizationObject.OTan) & "^" &
                                            "" & "^" &
                                            OPanno & "^" &
                                            FormatedAssessmentYear() & "^" &
                                            FormatedFinancialYear() & "^" &
                                            "Q" & gCurrentQuarter & "^" &
                                             Convert.ToString(FillingOrganizationObject.Oname) & "^" &
                                            Convert.ToString(FillingOrganizationObject.Oname) & "^" &
                                             Trim(Convert.ToString(FillingOrganizationObject.OFlatNo)) & "^" &
                                            Trim(Convert.ToString(FillingOrganizationObject.OPremises)) & "^" &
                                            Trim(Convert.ToString(FillingOrganizationObject.OPostOffice)) & "^" &
                                            Trim(Convert.ToString(FillingOrganizationObject.OArea)) & "^" &
                                            Trim(Convert.ToString(FillingOrganizationObject.OCity)) & "^" &
                                            stt.getstatecode(Val(Trim(FillingOrganizationObject.OStateID))) & "^" &
                                            Trim(Convert.ToString(FillingOrganizationObject.OPinCode)) & "^" &
                                            Trim(FillingOrganizationObject.OEmailId) & "^" &
                                            Trim(FillingOrganizationObject.Ostdcode) & "^" &
                                            Trim(FillingOrganizationObject.OPhno) & "^" &
                                            IIf(UCase(Trim(FillingOrganizationObject.OChangedAddLastReturn)) = "TRUE", "Y", "N") & "^" &
                                            OEmpType & "^" &
                                            Trim(FillingOrganizationObject.ResponPerson(prindex)) & "^" &
                                            Trim(FillingOrganizationObject.PRDesignation(prindex)) & "^" &
                                            Trim(FillingOrganizationObject.PRFlatNo(prindex)) & "^" &
                                            Trim(FillingOrganizationObject.PRPremises(prindex)) & "^" &
                                            Trim(FillingOrganizationObject.PRRoad(prindex)) & "^" &
                                            Trim(FillingOrganizationObject.PRArea(prindex)) & "^" &
                                            Trim(FillingOrganizationObject.PRCity(prindex)) & "^" &
                                            stt.getstatecode(Val(Trim(FillingOrganizationObject.PRState(prindex)))) & "^" &
                                            Trim(FillingOrganizationObject.PRPin(prindex)) & "^" &
                                            Trim(FillingOrganizationObject.PREmail(prindex)) & "^" &
                                            "" & "^" &
                                            Trim(FillingOrganizationObject.PRStdCOde(prindex)) & "^" &
                                            Trim(FillingOrganizationObject.PRPhone(prindex)) & "^" &
                                            IIf(UCase(Trim(FillingOrganizationObject.OChangedPerson)) = "TRUE", "Y", "N") & "^" &
                                            IIf(challanYesNo = True, Format(TotalChallanAmount, "0.00"), "") & "^" &
                                            "" & "^" &
                                            "" & "^" &
                                            "" & "^" &
                                            "N" & "^" &
                                            "" & "^" &
                                            ""
                    Else
                        ' The non-"U" 2.126 header carries identity, period, OEmpType at field 32
                        ' and the amount at field 47, with the other descriptive fields empty. The
                        ' PAN at field 15 stays empty even when OPanno holds a value.
                        Dim NewLine As New System.Text.StringBuilder

                        NewLine.Append("2" & "^")
                        NewLine.Append("BH" & "^")
                        NewLine.Append("1" & "^")
                        ' As in the first group, the normal and cancel paths differ only in where
                        ' the amount comes from.
                        If Not forCancelFile Then
                            NewLine.Append(IIf(challanYesNo = True, Format(ChallanCount, "0"), IIf(Filetype <> "Y", 0, "")) & "^")
                            NewLine.Append(gCurrentFormCode1 & "^")
                            NewLine.Append(Filetype & "^")
                            NewLine.Append(IIf(Filetype = "C2" Or Filetype = "C3", "0", "") & "^")
                            NewLine.Append(RegularAckNo & "^")
                            NewLine.Append(PreviousAckNo & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append(FormatedAssessmentYear() & "^")
                            NewLine.Append(FormatedFinancialYear() & "^")
                            NewLine.Append("Q" & gCurrentQuarter & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.Oname) & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append(OEmpType & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")

                            ' The amount comes from TotalChallanAmount on this normal path;
                            ' totamount is not read.
                            NewLine.Append(IIf(challanYesNo = True, Format(TotalChallanAmount, "0.00"), "") & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("N" & "^")
                            NewLine.Append("" & "^")
                            ' Field 53, the last, has no trailing caret, so the 2.126 line has 52
                            ' separators.
                            NewLine.Append("")
                            temp = NewLine.ToString
                        Else
                            ' On the cancel path, fields 1 to 46 and 48 to 53 are the same as on
                            ' the normal path above.
                            NewLine.Append(IIf(challanYesNo = True, Format(ChallanCount, "0"), IIf(Filetype <> "Y", 0, "")) & "^")
                            NewLine.Append(gCurrentFormCode1 & "^")
                            NewLine.Append(Filetype & "^")
                            NewLine.Append(IIf(Filetype = "C2" Or Filetype = "C3", "0", "") & "^")
                            NewLine.Append(RegularAckNo & "^")
                            NewLine.Append(PreviousAckNo & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append(FormatedAssessmentYear() & "^")
                            NewLine.Append(FormatedFinancialYear() & "^")
                            NewLine.Append("Q" & gCurrentQuarter & "^")
                            NewLine.Append(Convert.ToString(FillingOrganizationObject.Oname) & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append(OEmpType & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")

                            ' totamount supplies field 47 here, so 250 becomes "250.00" when
                            ' challanYesNo is set.
                            NewLine.Append(IIf(challanYesNo = True, Format(totamount, "0.00"), "") & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("N" & "^")
                            NewLine.Append("" & "^")
                            NewLine.Append("")
                            temp = NewLine.ToString
                        End If

                    End If


                Catch ex As Exception
                    clsloggerDAL.getErrorMsg(ex)
                End Try
            Else

                ' For 2.126 with a non-zero ChallanCount, both layouts below read totamount and do
                ' not check forCancelFile.
                temp = ""

                Try


                    If OrgBatchIndicator = "U" Then

                        ' Same as the zero-challan 2.126 "U" line, except that field 4 is the raw
                        ' ChallanCount whatever challanYesNo says, and field 47 comes from
                        ' totamount.
                        temp = "2" & "^" &
                                           "BH" & "^" &
                                           "1" & "^" &
                                           ChallanCount & "^" &
                                           gCurrentFormCode1 & "^" &
                                           Filetype & "^" &
                                           "1" & "^" &
                                           RegularAckNo & "^" &
                                           PreviousAckNo & "^" &
                                           "" & "^" &
                                           "" & "^" &
                                           Convert.ToString(FillingOrganizationObject.OTan) & "^" &
                                           Convert.ToString(FillingOrganizationObject.OTan) & "^" &
                                           "" & "^" &
                                           OPanno & "^" &
                                           FormatedAssessmentYear() & "^" &
                                           FormatedFinancialYear() & "^" &
                                           "Q" & gCurrentQuarter & "^" &
                                            Convert.ToString(FillingOrganizationObject.Oname) & "^" &
                                           Convert.ToString(FillingOrganizationObject.Oname) & "^" &
                                            Trim(Convert.ToString(FillingOrganizationObject.OFlatNo)) & "^" &
                                           Trim(Convert.ToString(FillingOrganizationObject.OPremises)) & "^" &
                                           Trim(Convert.ToString(FillingOrganizationObject.OPostOffice)) & "^" &
                                           Trim(Convert.ToString(FillingOrganizationObject.OArea)) & "^" &
                                           Trim(Convert.ToString(FillingOrganizationObject.OCity)) & "^" &
                                           stt.getstatecode(Val(Trim(FillingOrganizationObject.OStateID))) & "^" &
                                           Trim(Convert.ToString(FillingOrganizationObject.OPinCode)) & "^" &
                                           Trim(FillingOrganizationObject.OEmailId) & "^" &
                                           Trim(FillingOrganizationObject.Ostdcode) & "^" &
                                           Trim(FillingOrganizationObject.OPhno) & "^" &
                                           IIf(UCase(Trim(FillingOrganizationObject.OChangedAddLastReturn)) = "TRUE", "Y", "N") & "^" &
                                           OEmpType & "^" &
                                           Trim(FillingOrganizationObject.ResponPerson(prindex)) & "^" &
                                           Trim(FillingOrganizationObject.PRDesignation(prindex)) & "^" &
                                           Trim(FillingOrganizationObject.PRFlatNo(prindex)) & "^" &
                                           Trim(FillingOrganizationObject.PRPremises(prindex)) & "^" &
                                           Trim(FillingOrganizationObject.PRRoad(prindex)) & "^" &
                                           Trim(FillingOrganizationObject.PRArea(prindex)) & "^" &
                                           Trim(FillingOrganizationObject.PRCity(prindex)) & "^" &
                                           stt.getstatecode(Val(Trim(FillingOrganizationObject.PRState(prindex)))) & "^" &
                                           Trim(FillingOrganizationObject.PRPin(prindex)) & "^" &
                                           Trim(FillingOrganizationObject.PREmail(prindex)) & "^" &
                                           "" & "^" &
                                           Trim(FillingOrganizationObject.PRStdCOde(prindex)) & "^" &
                                           Trim(FillingOrganizationObject.PRPhone(prindex)) & "^" &
                                           IIf(UCase(Trim(FillingOrganizationObject.OChangedPerson)) = "TRUE", "Y", "N") & "^" &
                                           IIf(challanYesNo = True, Format(totamount, "0.00"), "") & "^" &
                                           "" & "^" &
                                           "" & "^" &
                                           "" & "^" &
                                           "N" & "^" &
                                           "" & "^" &
                                           ""
                    Else

                        ' Matches the zero-challan non-"U" 2.126 layout, with the amount taken
                        ' from totamount.
                        Dim NewLine As New System.Text.StringBuilder

                        NewLine.Append("2" & "^")
                        NewLine.Append("BH" & "^")
                        NewLine.Append("1" & "^")
                        ' Example: ChallanCount 2 with challanYesNo True writes "2". With
                        ' challanYesNo False it writes 0, or an empty field when Filetype is "Y".
                        NewLine.Append(IIf(challanYesNo = True, Format(ChallanCount, "0"), IIf(Filetype <> "Y", 0, "")) & "^")
                        NewLine.Append(gCurrentFormCode1 & "^")
                        NewLine.Append(Filetype & "^")
                        NewLine.Append(IIf(Filetype = "C2" Or Filetype = "C3", "0", "") & "^")
                        NewLine.Append(RegularAckNo & "^")
                        NewLine.Append(PreviousAckNo & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                        NewLine.Append(Convert.ToString(FillingOrganizationObject.OTan) & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append(FormatedAssessmentYear() & "^")
                        NewLine.Append(FormatedFinancialYear() & "^")
                        NewLine.Append("Q" & gCurrentQuarter & "^")
                        NewLine.Append(Convert.ToString(FillingOrganizationObject.Oname) & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append(OEmpType & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")

                        NewLine.Append(IIf(challanYesNo = True, Format(totamount, "0.00"), "") & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("" & "^")
                        NewLine.Append("N" & "^")
                        NewLine.Append("" & "^")
                        ' No trailing caret, which keeps the 2.126 header at 53 fields.
                        NewLine.Append("")

                        temp = NewLine.ToString
                    End If


                Catch ex As Exception
                    clsloggerDAL.getErrorMsg(ex)
                End Try
            End If

        End If
        ' An empty result comes either from a Version outside both groups or from a logged
        ' exception; both cases return the same empty string.
        Return temp
    End Function


End Class
