' Writes the single C1 batch-header record of a caret-separated deductor statement file. Every
' value comes from the first row of DTC1, and the result is appended as one line to the open
' writer sr. VersionRevised chooses the layout, and within the newer versions gCurrentFinyear adds
' alternate contacts from 2013 and switches to a changed header and address layout from 2026. The
' line and batch counters ilno and iBHno are class-level state and are advanced before the record
' is built. Under Option Compare Text, every string = and Select Case test here ignores case, so
' an OrgType of "a" matches "A".
Option Compare Text
Imports QUAMEFEN.modCommon
Imports DataAccessLayer
Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Needs sr open and DTC1 holding at least one row. With no row, the first Rows(0) access
    ''' throws, the Catch logs it, and nothing is written. Fields are joined with "^", so an empty
    ''' value still keeps its slot and the field count of each layout stays fixed.
    ''' </summary>
    Private Sub GenrateFile_C1()
        Try
            ' Batch File Declaration at single company level
            Dim Gstno As String
            ' Both counters advance before the version check, so they move even when a version
            ' reaches Case Else and writes nothing. ilno becomes the first field of the line and
            ' iBHno the third.
            ilno = ilno + 1
            iBHno = iBHno + 1
            ' A blank GSTIN column stays empty; otherwise the value is trimmed. It is written just
            ' before the three trailing empty fields in every layout.
            Gstno = String.Empty
            If IsDBNull(DTC1.Rows(0).Item("Gstinno").ToString) Or DTC1.Rows(0).Item("Gstinno").ToString = "" Then
                Gstno = ""
            Else
                Gstno = Trim(DTC1.Rows(0).Item("Gstinno").ToString)
            End If

            ' Versions are matched as strings, in order. "2.132" is listed in both groups, so it
            ' always takes the first branch, and a version in neither list writes no line.
            Select Case VersionRevised

                Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8", "3.9", "4.0", "4.1", "4.2", "4.3", "4.4"
                    Dim oT As String = Trim(DTC1.Rows(0).Item("OrgType").ToString)
                    Dim alstStd As String = String.Empty
                    Dim altPh As String = String.Empty
                    Dim altEm As String = String.Empty
                    Dim PRaltStd As String = String.Empty
                    Dim PRaltPh As String = String.Empty
                    Dim tanregno As String = String.Empty
                    Dim PRaltE As String = String.Empty
                    Dim Ain As String = String.Empty
                    ' Alternate contact fields and the AIN are read only from financial year 2013.
                    ' Before that the locals stay empty, and the write also forces their slots to
                    ' "" through its gCurrentFinyear < 2013 checks.
                    If gCurrentFinyear >= 2013 Then
                        ' A stored "0" is treated like a missing value for the STD codes and phone
                        ' numbers, so a column holding 0 produces an empty field rather than "0".
                        ' The e-mail and TAN registration columns only check for empty.
                        If IsDBNull(DTC1.Rows(0).Item("Altstdcode").ToString) Or DTC1.Rows(0).Item("Altstdcode").ToString = "0" Or DTC1.Rows(0).Item("Altstdcode").ToString = "" Then
                            alstStd = ""
                        Else
                            alstStd = Trim(DTC1.Rows(0).Item("Altstdcode").ToString)
                        End If
                        If IsDBNull(DTC1.Rows(0).Item("AltPhno").ToString) Or DTC1.Rows(0).Item("AltPhno").ToString = "0" Or DTC1.Rows(0).Item("AltPhno").ToString = "" Then
                            altPh = ""
                        Else
                            altPh = Trim(DTC1.Rows(0).Item("AltPhno").ToString)
                        End If
                        If IsDBNull(DTC1.Rows(0).Item("AltEmailId").ToString) Or DTC1.Rows(0).Item("AltEmailId").ToString = "" Then
                            altEm = ""
                        Else
                            altEm = Trim(DTC1.Rows(0).Item("AltEmailId").ToString)
                        End If
                        If IsDBNull(DTC1.Rows(0).Item("PRAltStdCode").ToString) Or DTC1.Rows(0).Item("PRAltStdCode").ToString = "0" Or DTC1.Rows(0).Item("PRAltStdCode").ToString = "" Then
                            PRaltStd = ""
                        Else
                            PRaltStd = Trim(DTC1.Rows(0).Item("PRAltStdCode").ToString)
                        End If
                        If IsDBNull(DTC1.Rows(0).Item("PRAltPhone").ToString) Or DTC1.Rows(0).Item("PRAltPhone").ToString = "0" Or DTC1.Rows(0).Item("PRAltPhone").ToString = "" Then
                            PRaltPh = ""
                        Else
                            PRaltPh = Trim(DTC1.Rows(0).Item("PRAltPhone").ToString)
                        End If
                        If IsDBNull(DTC1.Rows(0).Item("PRAltEmail").ToString) Or DTC1.Rows(0).Item("PRAltEmail").ToString = "" Then
                            PRaltE = ""
                        Else
                            PRaltE = Trim(DTC1.Rows(0).Item("PRAltEmail").ToString)
                        End If
                        If IsDBNull(DTC1.Rows(0).Item("TANReg").ToString) Or DTC1.Rows(0).Item("TANReg").ToString = "" Then
                            tanregno = ""
                        Else
                            tanregno = Trim(DTC1.Rows(0).Item("TANReg").ToString)
                        End If
                        ' The AIN is read only for OrgType codes A, S, D, E, G, H, L and N. Any
                        ' other type, such as "K", leaves it empty even when the column has a
                        ' value.
                        Select Case oT
                            Case "A", "S", "D", "E", "G", "H", "L", "N"
                                If IsDBNull(DTC1.Rows(0).Item("AINCode").ToString) Or DTC1.Rows(0).Item("AINCode").ToString = "" Then
                                    Ain = ""
                                Else
                                    Ain = Trim(DTC1.Rows(0).Item("AINCode").ToString)
                                End If
                            Case Else
                                Ain = ""
                        End Select
                    End If
                    Dim ForigCtry As String = ""
                    ' From 2026, a numeric code picked by gCurrentFormCode goes in the fifth
                    ' field, where older years write the form code itself. A form code not listed
                    ' here leaves that field empty.
                    If gCurrentFinyear >= 2026 Then
                        Select Case gCurrentFormCode
                            Case "24Q"
                                ForigCtry = "138"
                            Case "26Q"
                                ForigCtry = "140"
                            Case "27Q"
                                ForigCtry = "144"
                            Case "27EQ"
                                ForigCtry = "143"
                        End Select
                    End If
                    Dim iPRmobile As String = String.Empty
                    ' Only versions from 3.2 upward carry the responsible person's mobile; earlier
                    ' versions in this branch write an empty slot there. The 2026 layout does not
                    ' use this value.
                    Select Case VersionRevised
                        Case "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8", "3.9", "4.0", "4.1", "4.2", "4.3", "4.4"
                            iPRmobile = Trim(DTC1.Rows(0).Item("prmobileno").ToString)
                        Case Else
                            iPRmobile = ""
                    End Select

                    Dim lTokno As String
                    Dim lForCntCode As String
                    Dim iForCnt As Object
                    If gCurrentFinyear >= 2026 Then
                        lTokno = ClsDLDataManager.GetScalarValue("Select SelFlag from PreviousTokenNo where Orgid='" & My.Settings.gCurrentOrgID & "' and FormCode='" & gCurrentFormCode & "' and Finyear=" & gCurrentFinyear & "  and Quarter='Q" & gCurrentQuarter & "' ")
                        lForCntCode = "INDIA"
                        ' The second name slot holds "INDIA" unless City equals "FOREIGN COUNTRY"
                        ' in any letter case, in which case the City text is written as stored.
                        ' For example, a City of "Pune" gives "INDIA", while "Foreign Country" is
                        ' written unchanged.
                        lForCntCode = IIf(DTC1.Rows(0).Item("City").ToString <> "FOREIGN COUNTRY", "INDIA", DTC1.Rows(0).Item("City").ToString)
                        If lTokno.Trim = "" Then lTokno = "N"
                        iForCnt = ClsDLDataManager.GetScalarValue("Select TokenNo from PreviousTokenNo where Orgid='" & My.Settings.gCurrentOrgID & "' and FormCode='" & gCurrentFormCode & "' and Finyear=" & gCurrentFinyear & "  and Quarter='Q" & gCurrentQuarter & "' ")
                        ' Has the same field count as the older layout, but the content differs.
                        ' The fifth field holds ForigCtry and the second name slot holds
                        ' lForCntCode. The address-changed slot after the office phone is empty,
                        ' and CountryName takes the responsible person's mobile slot. The seven
                        ' slots after PRPhone are all empty, instead of the Y/N flag and the fixed
                        ' "N". The office STD code becomes "0" only for DBNull; an empty string
                        ' stays empty and is not trimmed.
                        sr.WriteLine(ilno & "^BH^" & iBHno & "^^" & ForigCtry & "^C1^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & OrgTanrrr & "^" & OrgTanrrr & "^^" & DTC1.Rows(0).Item("Pan").ToString & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & DTC1.Rows(0).Item("OrgName").ToString & "^" & lForCntCode & "^" &
                                    Trim(DTC1.Rows(0).Item("FlatNo").ToString) & "^" & Trim(DTC1.Rows(0).Item("Premises").ToString) & "^" & Trim(DTC1.Rows(0).Item("PostOffice").ToString) & "^" & Trim(DTC1.Rows(0).Item("Area").ToString) & "^" & Trim(DTC1.Rows(0).Item("City").ToString) & "^" & stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString))) & "^" & Trim(DTC1.Rows(0).Item("Pincode").ToString) & "^" & Trim(DTC1.Rows(0).Item("EmailId").ToString) & "^" & IIf(IsDBNull(DTC1.Rows(0).Item("Ostdcode")), "0", Convert.ToString(DTC1.Rows(0).Item("Ostdcode"))) & "^" & Trim(DTC1.Rows(0).Item("OPhno").ToString) & "^" & "^" & Trim(DTC1.Rows(0).Item("OrgType").ToString) & "^" & Trim(DTC1.Rows(0).Item("ResponPerson").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRDesignation").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRFlatNo").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRPremises").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRRoad").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRArea").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRCity").ToString) & "^" & stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("PRState").ToString))) & "^" & Trim(DTC1.Rows(0).Item("PRPin").ToString) & "^" & Trim(DTC1.Rows(0).Item("PREmail").ToString) & "^" & Trim(DTC1.Rows(0).Item("CountryName").ToString) & "^" & Trim(IIf(IsDBNull(DTC1.Rows(0).Item("PRStdCOde")) = True OrElse DTC1.Rows(0).Item("PRStdCOde") = "", "0", DTC1.Rows(0).Item("PRStdCOde").ToString)) & "^" & Trim(DTC1.Rows(0).Item("PRPhone").ToString) & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & Trim(DTC1.Rows(0).Item("OrgType").ToString) & "^" & IIf(UCase(oT) = "E" Or UCase(oT) = "S" Or UCase(oT) = "H" Or UCase(oT) = "N", stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString))), "") & "^" & IIf(UCase(oT) = "A" Or UCase(oT) = "S" Or UCase(oT) = "D" Or UCase(oT) = "E" Or UCase(oT) = "G" Or UCase(oT) = "H" Or UCase(oT) = "L" Or UCase(oT) = "N", Trim(DTC1.Rows(0).Item("PAOCode").ToString), "") & "^" & IIf(UCase(oT) = "A" Or UCase(oT) = "S" Or UCase(oT) = "D" Or UCase(oT) = "E" Or UCase(oT) = "G" Or UCase(oT) = "H" Or UCase(oT) = "L" Or UCase(oT) = "N", Trim(DTC1.Rows(0).Item("DDOCode").ToString), "") & "^" & IIf(UCase(oT) = "A" Or UCase(oT) = "D" Or UCase(oT) = "G" Or UCase(oT) = "E" Or UCase(oT) = "H" Or UCase(oT) = "L" Or UCase(oT) = "N", Trim(DTC1.Rows(0).Item("MinistryName").ToString), "") & "^" & IIf(Trim(DTC1.Rows(0).Item("MinistryName").ToString()) = "99", Trim(DTC1.Rows(0).Item("MinistryNameOther").ToString), "") & "^" & DTC1.Rows(0).Item("PRPan").ToString & "^" & IIf(Trim(DTC1.Rows(0).Item("PAORegistrationNo").ToString()) = "0", "", Trim(DTC1.Rows(0).Item("PAORegistrationNo").ToString())) & "^" & Trim(DTC1.Rows(0).Item("DDORegistrationNo").ToString) & "^" & IIf(gCurrentFinyear < 2013, "", alstStd) & "^" & IIf(gCurrentFinyear < 2013, "", altPh) & "^" & IIf(gCurrentFinyear < 2013, "", altEm) & "^" & IIf(gCurrentFinyear < 2013, "", PRaltStd) & "^" & IIf(gCurrentFinyear < 2013, "", PRaltPh) & "^" & IIf(gCurrentFinyear < 2013, "", PRaltE) & "^" & IIf(gCurrentFinyear < 2013, "", Ain) & "^" & Gstno & "^" & "^" & "^")
                    Else
                        ' The State and PRState columns pass through Val, so an empty or
                        ' non-numeric value reaches stt.getstatecode as 0. The office and
                        ' responsible-person STD codes become "0" when DBNull or empty. The two
                        ' address-change flags are "Y" only when their column text is "TRUE",
                        ' otherwise "N".
                        sr.WriteLine(ilno & "^BH^" & iBHno & "^^" & gCurrentFormCode & "^C1^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & OrgTanrrr & "^" & OrgTanrrr & "^^" & DTC1.Rows(0).Item("Pan").ToString & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & DTC1.Rows(0).Item("OrgName").ToString & "^" & DTC1.Rows(0).Item("OrgName").ToString & "^" & Trim(DTC1.Rows(0).Item("FlatNo").ToString) & "^" & Trim(DTC1.Rows(0).Item("Premises").ToString) & "^" & Trim(DTC1.Rows(0).Item("PostOffice").ToString) & "^" & Trim(DTC1.Rows(0).Item("Area").ToString) & "^" & Trim(DTC1.Rows(0).Item("City").ToString) & "^" & stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString))) & "^" & Trim(DTC1.Rows(0).Item("Pincode").ToString) & "^" & Trim(DTC1.Rows(0).Item("EmailId").ToString) & "^" & Trim(IIf(IsDBNull(DTC1.Rows(0).Item("Ostdcode")) = True OrElse DTC1.Rows(0).Item("Ostdcode") = "", "0", DTC1.Rows(0).Item("Ostdcode").ToString)) & "^" & Trim(DTC1.Rows(0).Item("OPhno").ToString) & "^" & IIf(Trim(DTC1.Rows(0).Item("ChangedAddLastRet").ToString).ToUpper = "TRUE", "Y", "N") & "^" & Trim(DTC1.Rows(0).Item("OrgType").ToString) & "^" & Trim(DTC1.Rows(0).Item("ResponPerson").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRDesignation").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRFlatNo").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRPremises").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRRoad").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRArea").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRCity").ToString) & "^" & stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("PRState").ToString))) & "^" & Trim(DTC1.Rows(0).Item("PRPin").ToString) & "^" & Trim(DTC1.Rows(0).Item("PREmail").ToString) & "^" & Trim(iPRmobile) & "^" & Trim(IIf(IsDBNull(DTC1.Rows(0).Item("PRStdCOde")) = True OrElse DTC1.Rows(0).Item("PRStdCOde") = "", "0", DTC1.Rows(0).Item("PRStdCOde").ToString)) & "^" & Trim(DTC1.Rows(0).Item("PRPhone").ToString) & "^" & IIf(Trim(DTC1.Rows(0).Item("ChanAddResPerson").ToString).ToUpper = "TRUE", "Y", "N") & "^^^^^N^^" & Trim(DTC1.Rows(0).Item("OrgType").ToString) & "^" & IIf(UCase(oT) = "E" Or UCase(oT) = "S" Or UCase(oT) = "H" Or UCase(oT) = "N", stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString))), "") & "^" & IIf(UCase(oT) = "A" Or UCase(oT) = "S" Or UCase(oT) = "D" Or UCase(oT) = "E" Or UCase(oT) = "G" Or UCase(oT) = "H" Or UCase(oT) = "L" Or UCase(oT) = "N", Trim(DTC1.Rows(0).Item("PAOCode").ToString), "") & "^" & IIf(UCase(oT) = "A" Or UCase(oT) = "S" Or UCase(oT) = "D" Or UCase(oT) = "E" Or UCase(oT) = "G" Or UCase(oT) = "H" Or UCase(oT) = "L" Or UCase(oT) = "N", Trim(DTC1.Rows(0).Item("DDOCode").ToString), "") & "^" & IIf(UCase(oT) = "A" Or UCase(oT) = "D" Or UCase(oT) = "G" Or UCase(oT) = "E" Or UCase(oT) = "H" Or UCase(oT) = "L" Or UCase(oT) = "N", Trim(DTC1.Rows(0).Item("MinistryName").ToString), "") & "^" & IIf(Trim(DTC1.Rows(0).Item("MinistryName").ToString()) = "99", Trim(DTC1.Rows(0).Item("MinistryNameOther").ToString), "") & "^" & DTC1.Rows(0).Item("PRPan").ToString & "^" & IIf(Trim(DTC1.Rows(0).Item("PAORegistrationNo").ToString()) = "0", "", Trim(DTC1.Rows(0).Item("PAORegistrationNo").ToString())) & "^" & Trim(DTC1.Rows(0).Item("DDORegistrationNo").ToString) & "^" & IIf(gCurrentFinyear < 2013, "", alstStd) & "^" & IIf(gCurrentFinyear < 2013, "", altPh) & "^" & IIf(gCurrentFinyear < 2013, "", altEm) & "^" & IIf(gCurrentFinyear < 2013, "", PRaltStd) & "^" & IIf(gCurrentFinyear < 2013, "", PRaltPh) & "^" & IIf(gCurrentFinyear < 2013, "", PRaltE) & "^" & IIf(gCurrentFinyear < 2013, "", Ain) & "^" & Gstno & "^" & "^" & "^")
                    End If
                ' This older layout writes no alternate contacts, AIN, ministry, or PAO and DDO
                ' data. pan and EmplrType are not local, so they are reset here before being set
                ' from the row.
                Case "2.126", "2.132", "2.133", "2.134", "2.135", "2.136", "2.137", "2.138", "2.139", "2.140"
                    pan = ""
                    EmplrType = ""
                    ' The PANNOTREQD marker becomes an empty PAN field; any other value is written
                    ' upper-cased in place of the raw Pan column.
                    If Convert.ToString(DTC1.Rows(0).Item("Pan").ToString()).ToUpper = "PANNOTREQD" Then
                        pan = ""
                    Else
                        pan = Convert.ToString(DTC1.Rows(0).Item("Pan").ToString()).ToUpper
                    End If

                    ' In this layout the deductor-type field holds EmplrType instead of OrgType.
                    ' It is "C" for A or S and "O" for every other value, including an empty
                    ' OrgType.
                    Select Case Convert.ToString(DTC1.Rows(0).Item("OrgType").ToString()).ToUpper
                        Case "A", "S"
                            EmplrType = "C"

                        Case Else

                            EmplrType = "O"
                    End Select
                    ' The responsible person's PAN and the GSTIN are the only values after the fixed
                    ' "N" flag.
                    sr.WriteLine(ilno & "^BH^" & iBHno & "^^" & gCurrentFormCode & "^C1^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & OrgTanrrr & "^" & OrgTanrrr & "^^" & pan & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & DTC1.Rows(0).Item("OrgName").ToString & "^" & DTC1.Rows(0).Item("OrgName").ToString & "^" & Trim(DTC1.Rows(0).Item("FlatNo").ToString) & "^" & Trim(DTC1.Rows(0).Item("Premises").ToString) & "^" & Trim(DTC1.Rows(0).Item("PostOffice").ToString) & "^" & Trim(DTC1.Rows(0).Item("Area").ToString) & "^" & Trim(DTC1.Rows(0).Item("City").ToString) & "^" & stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("State").ToString))) & "^" & Trim(DTC1.Rows(0).Item("Pincode").ToString) & "^" & Trim(DTC1.Rows(0).Item("EmailId").ToString) & "^" & Trim(IIf(IsDBNull(DTC1.Rows(0).Item("Ostdcode")) = True OrElse DTC1.Rows(0).Item("Ostdcode") = "", "0", DTC1.Rows(0).Item("Ostdcode").ToString)) & "^" & Trim(DTC1.Rows(0).Item("OPhno").ToString) & "^" & IIf(Trim(DTC1.Rows(0).Item("ChangedAddLastRet").ToString).ToUpper = "TRUE", "Y", "N") & "^" & EmplrType & "^" & Trim(DTC1.Rows(0).Item("ResponPerson").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRDesignation").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRFlatNo").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRPremises").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRRoad").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRArea").ToString) & "^" & Trim(DTC1.Rows(0).Item("PRCity").ToString) & "^" & stt.getstatecode(Val(Trim(DTC1.Rows(0).Item("PRState").ToString))) & "^" & Trim(DTC1.Rows(0).Item("PRPin").ToString) & "^" & Trim(DTC1.Rows(0).Item("PREmail").ToString) & "^" & Trim(IIf(IsDBNull(DTC1.Rows(0).Item("PRStdCOde")) = True OrElse DTC1.Rows(0).Item("PRStdCOde") = "", "0", DTC1.Rows(0).Item("PRStdCOde").ToString)) & "^" & Trim(DTC1.Rows(0).Item("PRPhone").ToString) & "^" & IIf(Trim(DTC1.Rows(0).Item("ChanAddResPerson").ToString).ToUpper = "TRUE", "Y", "N") & "^^^^^N^^^^^^^^" & DTC1.Rows(0).Item("PRPan").ToString & "^^^^^^^^^^" & Gstno & "^^^")
                ' No record is written for other versions, although ilno and iBHno have already
                ' advanced.
                Case Else

            End Select
        Catch ex As Exception
            ' Any exception, such as a missing column or an empty DTC1, is logged and not
            ' rethrown, so the caller carries on with no sign of failure. Every field is built in
            ' one expression before WriteLine is called, so a failure while reading a value writes
            ' nothing for this record.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub
End Class
