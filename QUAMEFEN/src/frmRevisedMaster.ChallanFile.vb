' Writes the C2 batch of a revised return file: one caret-delimited batch header (BH) line built
' from the first organisation row, then one challan detail (CD) line per challan row in DTC2, all
' through the shared writer sr. The routine shares the running line number ilno and batch number
' iBHno with the rest of the form, so each line continues the numbering already written to the
' file. Layout is chosen by VersionRevised, and many fields depend on gCurrentFinyear and
' orgupdate. Option Compare Text makes every string comparison here case-insensitive, so "a"
' matches org type "A" and "true" matches "TRUE".
Option Compare Text
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.GenricClassML
Imports System.IO
Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
Imports System.Web.Script.Serialization
Imports DigitalSignature.DigitalS
Imports System.DateTime

Partial Public Class frmRevisedMaster
    Inherits Telerik.WinControls.UI.RadForm

#Region "Genrate C2 file"
    ''' <summary>
    ''' Needs dtOrg to hold at least one row, DTC2 to hold the challans of RevisedQtr, and sr to be
    ''' open. The total and count go into the header before the detail lines are written. Each
    ''' detail line also pulls the stored deposit record for the same challan and writes its values
    ''' beside the DTC2 values.
    ''' </summary>
    Private Sub GenrateFile_C2()
        Try
            If (ilno > 0) Then
                ilno += 1
                iBHno += 1
            Else
                iBHno = 0
                ilno += 1
                iBHno += 1
            End If
            Dim tempdata As New System.Text.StringBuilder
            sStr = ""
            iChallanLineNo = 0

            ' The header total is summed before any line is written. Val turns non-numeric or
            ' empty cells into 0, so rows of 1000 and 250.5 give 1250.5, written later as
            ' "1250.50".
            totamount = 0
            For i As Integer = 0 To DTC2.Rows.Count - 1
                totamount = totamount + Val(DTC2.Rows(i).Item("TaxActuallyDeposited"))
            Next
            ChallanCount = 0
            ' The number of challan rows goes into the header's count field. It is zero when DTC2
            ' is empty, and then the loop below writes no CD lines.
            ChallanCount = DTC2.Rows.Count
            ' The first matching Case wins, so "2.132", listed in both lists, always takes the
            ' first layout. A version in neither list writes no BH line, but the CD loop still
            ' runs.
            Select Case VersionRevised
                Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8"
                    Dim Orgtype, Altstdcode, AltPhno, AltEmailId, pTAN, PRAltStdCode, PRAltPhone, PRAltEmail, aincode As String
                    ' Org type drives the AIN code, the government-only fields and the state-code
                    ' field below.
                    Orgtype = Trim(dtOrg.Rows(0).Item("OrgType").ToString)
                    Altstdcode = String.Empty
                    AltPhno = String.Empty
                    AltEmailId = String.Empty
                    pTAN = String.Empty
                    PRAltStdCode = String.Empty
                    PRAltPhone = String.Empty
                    PRAltEmail = String.Empty
                    aincode = String.Empty
                    ' The alternate contact fields, TAN registration and AIN are filled only from
                    ' 2013 on. For earlier years they stay empty, and the header blanks them
                    ' again.
                    If gCurrentFinyear >= 2013 Then
                        ' A stored "0" or an empty value is written as blank. ToString turns a
                        ' database null into an empty string, so the empty test covers nulls too.
                        If IsDBNull(dtOrg.Rows(0).Item("Altstdcode").ToString) Or dtOrg.Rows(0).Item("Altstdcode").ToString = "0" Or dtOrg.Rows(0).Item("Altstdcode").ToString = "" Then
                            Altstdcode = ""
                        Else
                            Altstdcode = Trim(dtOrg.Rows(0).Item("Altstdcode").ToString)
                        End If

                        If IsDBNull(dtOrg.Rows(0).Item("AltPhno").ToString) Or dtOrg.Rows(0).Item("AltPhno").ToString = "0" Or dtOrg.Rows(0).Item("AltPhno").ToString = "" Then
                            AltPhno = ""
                        Else
                            AltPhno = Trim(dtOrg.Rows(0).Item("AltPhno").ToString)
                        End If

                        ' Email fields only treat an empty value as missing; a "0" here is written
                        ' as is.
                        If IsDBNull(dtOrg.Rows(0).Item("AltEmailId").ToString) Or dtOrg.Rows(0).Item("AltEmailId").ToString = "" Then
                            AltEmailId = ""
                        Else
                            AltEmailId = Trim(dtOrg.Rows(0).Item("AltEmailId").ToString)
                        End If

                        If IsDBNull(dtOrg.Rows(0).Item("PRAltStdCode").ToString) Or dtOrg.Rows(0).Item("PRAltStdCode").ToString = "0" Or dtOrg.Rows(0).Item("PRAltStdCode").ToString = "" Then
                            PRAltStdCode = ""
                        Else
                            PRAltStdCode = Trim(dtOrg.Rows(0).Item("PRAltStdCode").ToString)
                        End If

                        If IsDBNull(dtOrg.Rows(0).Item("PRAltPhone").ToString) Or dtOrg.Rows(0).Item("PRAltPhone").ToString = "0" Or dtOrg.Rows(0).Item("PRAltPhone").ToString = "" Then
                            PRAltPhone = ""
                        Else
                            PRAltPhone = Trim(dtOrg.Rows(0).Item("PRAltPhone").ToString)
                        End If

                        If IsDBNull(dtOrg.Rows(0).Item("PRAltEmail").ToString) Or dtOrg.Rows(0).Item("PRAltEmail").ToString = "" Then
                            PRAltEmail = ""
                        Else
                            PRAltEmail = Trim(dtOrg.Rows(0).Item("PRAltEmail").ToString)
                        End If

                        If IsDBNull(dtOrg.Rows(0).Item("TANReg").ToString) Or dtOrg.Rows(0).Item("TANReg").ToString = "" Then
                            pTAN = ""
                        Else
                            pTAN = Trim(dtOrg.Rows(0).Item("TANReg").ToString)
                        End If
                        ' AIN code is kept only for the listed org types. Any other type, or a
                        ' blank column, leaves it empty.
                        Select Case Orgtype
                            Case "A", "S", "D", "E", "G", "H", "L", "N"
                                If IsDBNull(dtOrg.Rows(0).Item("AINCode").ToString) Or dtOrg.Rows(0).Item("AINCode").ToString = "" Then
                                    aincode = ""
                                Else
                                    aincode = Trim(dtOrg.Rows(0).Item("AINCode").ToString)
                                End If
                            Case Else
                                aincode = ""
                        End Select
                    End If
                    mobilienumb = ""
                    ' The mobile number is sent only for versions 3.2 to 3.6. Other versions in
                    ' this layout, such as 3.71 or 3.8, get a blank field.
                    If VersionRevised = "3.2" Or VersionRevised = "3.3" Or VersionRevised = "3.4" Or VersionRevised = "3.5" Or VersionRevised = "3.6" Then
                        mobilienumb = Trim(dtOrg.Rows(0).Item("prmobileno").ToString)
                    Else
                        mobilienumb = ""
                    End If
                    ' When orgupdate is 0, most deductor and responsible-person fields are blank,
                    ' but TAN, org name, years, quarter, org type and total are always written.
                    ' State codes are padded to two digits ("7" becomes "07"), and an empty STD
                    ' code becomes "0". IIf evaluates both branches, so every dtOrg column named
                    ' here must exist even when its value is not used.
                    sr.WriteLine(ilno & "^BH^" & iBHno & "^" & ChallanCount & "^" & gCurrentFormCode & "^C2^" & orgupdate & "^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^^" & IIf(orgupdate <> 0, Convert.ToString(dtOrg.Rows(0).Item("Pan").ToString), "") & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0).Item("OrgName").ToString) & "^" & IIf(orgupdate <> 0, IIf(VersionRevised = "3.2" Or VersionRevised = "2.130", Convert.ToString(dtOrg.Rows(0).Item("OrgName").ToString), ""), "") & "^" & IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0).Item("FlatNo").ToString)), "") & "^" & IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0).Item("Premises").ToString)), "") & "^" & IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0).Item("PostOffice").ToString)), "") & "^" & IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0).Item("Area").ToString)), "") & "^" & IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0).Item("City").ToString)), "") & "^" & IIf(orgupdate <> 0, IIf(Len(stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("State").ToString)))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("State").ToString))), stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("State").ToString)))), "") & "^" & IIf(orgupdate <> 0, Trim(Convert.ToString(dtOrg.Rows(0).Item("Pincode").ToString)), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("EmailId").ToString), "") & "^" & IIf(orgupdate <> 0, Trim(IIf((IsDBNull(dtOrg.Rows(0).Item("Ostdcode")) OrElse (dtOrg.Rows(0).Item("Ostdcode") = "")), "0", dtOrg.Rows(0).Item("Ostdcode").ToString)), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("OPhno").ToString), "") & "^" & IIf(orgupdate <> 0, IIf(Trim(dtOrg.Rows(0).Item("ChangedAddLastRet").ToString).ToUpper = "TRUE", "Y", "N"), "") & "^" & Trim(dtOrg.Rows(0).Item("OrgType").ToString) & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("ResponPerson").ToString), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PRDesignation").ToString), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PRFlatNo").ToString), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PRPremises").ToString), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PRRoad").ToString), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PRArea").ToString), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PRCity").ToString), "") & "^" & IIf(orgupdate <> 0, IIf(Len(stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("PRState").ToString)))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("PRState").ToString))), stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("PRState").ToString)))), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PRPin").ToString), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PREmail").ToString), "") & "^" & IIf(orgupdate <> 0, Trim(mobilienumb), "") & "^" & IIf(orgupdate <> 0, Trim(IIf((IsDBNull(dtOrg.Rows(0).Item("PRStdCOde")) OrElse (dtOrg.Rows(0).Item("PRStdCOde") = "")), "0", dtOrg.Rows(0).Item("PRStdCOde").ToString)), "") & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PRPhone").ToString), "") & "^" & IIf(orgupdate <> 0, IIf(Trim(dtOrg.Rows(0).Item("ChanAddResPerson").ToString).ToUpper = "TRUE", "Y", "N"), "") & "^" & Format(Val(totamount), "0.00") & "^^^^N^^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("OrgType").ToString), "") & "^" & IIf(UCase(Orgtype) = "E" Or UCase(Orgtype) = "S" Or UCase(Orgtype) = "H" Or UCase(Orgtype) = "N", IIf(orgupdate <> 0, stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("State").ToString))), ""), "") & "^" & IIf(UCase(Orgtype) = "A" Or UCase(Orgtype) = "S" Or UCase(Orgtype) = "D" Or UCase(Orgtype) = "E" Or UCase(Orgtype) = "G" Or UCase(Orgtype) = "H" Or UCase(Orgtype) = "L" Or UCase(Orgtype) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PAOCode").ToString), ""), "") & "^" & IIf(UCase(Orgtype) = "A" Or UCase(Orgtype) = "S" Or UCase(Orgtype) = "D" Or UCase(Orgtype) = "E" Or UCase(Orgtype) = "G" Or UCase(Orgtype) = "H" Or UCase(Orgtype) = "L" Or UCase(Orgtype) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("DDOCode").ToString), ""), "") & "^" & IIf(UCase(Orgtype) = "A" Or UCase(Orgtype) = "D" Or UCase(Orgtype) = "G" Or UCase(Orgtype) = "E" Or UCase(Orgtype) = "H" Or UCase(Orgtype) = "L" Or UCase(Orgtype) = "N", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("MinistryName").ToString), ""), "") & "^" & IIf(Trim(dtOrg.Rows(0).Item("MinistryName").ToString) = "99", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("MinistryNameOther").ToString), ""), "") & "^" & IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, pTAN, "")) & "^" & IIf(Trim(dtOrg.Rows(0).Item("PAORegistrationNo").ToString) = "0", "", IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("PAORegistrationNo").ToString), "")) & "^" & IIf(orgupdate <> 0, Trim(dtOrg.Rows(0).Item("DDORegistrationNo").ToString), "") & "^" & IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, Altstdcode, "")) & "^" & IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, AltPhno, "")) & "^" & IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, AltEmailId, "")) & "^" & IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, PRAltStdCode, "")) & "^" & IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, PRAltPhone, "")) & "^" & IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, PRAltEmail, "")) & "^" & IIf(gCurrentFinyear < 2013, "", IIf(orgupdate <> 0, aincode, "")) & "^")
                ' This older layout writes every deductor field whatever orgupdate holds. It sends
                ' a PAN value of "PANNOTREQD" as blank and leaves the second name field empty.
                Case "2.126", "2.132", "2.133", "2.134"
                    pan = ""
                    EmplrType = ""
                    If Convert.ToString(dtOrg.Rows(0).Item("Pan").ToString).ToUpper = "PANNOTREQD" Then
                        pan = ""
                    Else
                        pan = (Convert.ToString(dtOrg.Rows(0).Item("Pan").ToString).ToUpper)
                    End If
                    ' Employer type is collapsed to two values: "C" for org types A and S, "O" for
                    ' every other type.
                    Dim Data = Convert.ToString(dtOrg.Rows(0).Item("OrgType").ToString).ToUpper
                    Select Case Data
                        Case "A", "S"
                            EmplrType = "C"
                        Case Else
                            EmplrType = "O"
                    End Select
                    ' Unlike the first layout, the responsible person's state code is not padded
                    ' to two digits here.
                    sr.WriteLine(ilno & "^BH^" & iBHno & "^" & ChallanCount & "^" & gCurrentFormCode & "^C2^" & orgupdate & "^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(OrgTanrrr) & "^" & Convert.ToString(OrgTanrrr) & "^^" & pan & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0).Item("OrgName").ToString) & "^^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("FlatNo").ToString)) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("Premises").ToString)) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("PostOffice").ToString)) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("Area").ToString)) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("City").ToString)) & "^" & IIf(Len(stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("State").ToString)))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("State").ToString))), stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("State").ToString)))) & "^" & Trim(Convert.ToString(dtOrg.Rows(0).Item("Pincode").ToString)) & "^" & Trim(dtOrg.Rows(0).Item("EmailId").ToString) & "^" & Trim(IIf((IsDBNull(dtOrg.Rows(0).Item("Ostdcode")) OrElse (dtOrg.Rows(0).Item("Ostdcode") = "")), "0", dtOrg.Rows(0).Item("Ostdcode").ToString)) & "^" & Trim(dtOrg.Rows(0).Item("OPhno").ToString) & "^" & IIf(Trim(dtOrg.Rows(0).Item("ChangedAddLastRet").ToString).ToUpper = "TRUE", "Y", "N") & "^" & EmplrType & "^" & Trim(dtOrg.Rows(0).Item("ResponPerson").ToString) & "^" & Trim(dtOrg.Rows(0).Item("PRDesignation").ToString) & "^" & Trim(dtOrg.Rows(0).Item("PRFlatNo").ToString) & "^" & Trim(dtOrg.Rows(0).Item("PRPremises").ToString) & "^" & Trim(dtOrg.Rows(0).Item("PRRoad").ToString) & "^" & Trim(dtOrg.Rows(0).Item("PRArea").ToString) & "^" & Trim(dtOrg.Rows(0).Item("PRCity").ToString) & "^" & stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("PRState").ToString))) & "^" & Trim(dtOrg.Rows(0).Item("PRPin").ToString) & "^" & Trim(dtOrg.Rows(0).Item("PREmail").ToString) & "^" & Trim(IIf((IsDBNull(dtOrg.Rows(0).Item("PRStdCOde")) OrElse (dtOrg.Rows(0).Item("PRStdCOde") = "")), "0", dtOrg.Rows(0).Item("PRStdCOde").ToString)) & "^" & Trim(dtOrg.Rows(0).Item("PRPhone").ToString) & "^" & IIf(Trim(dtOrg.Rows(0).Item("ChanAddResPerson").ToString).ToUpper = "TRUE", "Y", "N") & "^" & Format(Val(totamount), "0.00") & "^^^^N^^")
            End Select

            ' Each challan adds one line to the file, so ilno keeps counting on from the header's
            ' line number.
            For i As Integer = 0 To DTC2.Rows.Count - 1
                ilno += 1
                iChallanLineNo += 1
                Dim SDate, OdateDe, bsrcode, ChallanDate As String
                Dim TaxDep As Long

                SDate = ""
                OdateDe = ""
                bsrcode = ""
                ChallanDate = ""
                ' The stored deposit table is chosen by year: HeadEntryTaxDeposit2013 from 2013
                ' on, HeadEntryTaxDeposit before. Each lookup filters on organisation, challan id,
                ' year, form code and the months of RevisedQtr, with single quotes doubled inside
                ' literals.
                If gCurrentFinyear >= 2013 Then
                    OdateDe = FormatDate_ddmmyyyyRevised(ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit2013 where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString.Replace("'", "''") & "' and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & ""))

                    ' SDate receives the stored ChallanNo, not a date. It is written beside the
                    ' DTC2 challan number in the CD line.
                    SDate = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit2013 where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString.Replace("'", "''") & "' and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                    ' TaxDep is a Long, so a stored amount with a fractional part is rounded
                    ' before being formatted with two decimals.
                    TaxDep = ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit2013 where Challanid='" & DTC2.Rows(i).Item("Challanid").ToString.Replace("'", "''") & "' and Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                    bsrcode = ClsDLDataManager.GetScalarValue("Select BSRCODE from HeadEntryTaxDeposit2013 where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString.Replace("'", "''") & "' and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                Else
                    OdateDe = FormatDate_ddmmyyyyRevised(ClsDLDataManager.GetScalarValue("Select DateDeposit from HeadEntryTaxDeposit where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString.Replace("'", "''") & "' and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & ""))

                    SDate = ClsDLDataManager.GetScalarValue("Select ChallanNo from HeadEntryTaxDeposit where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString.Replace("'", "''") & "' and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                    TaxDep = ClsDLDataManager.GetScalarValue("Select TaxActuallyDeposited from HeadEntryTaxDeposit where Challanid='" & DTC2.Rows(i).Item("Challanid").ToString.Replace("'", "''") & "' and Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                    bsrcode = ClsDLDataManager.GetScalarValue("Select BSRCODE from HeadEntryTaxDeposit where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString.Replace("'", "''") & "' and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & "")
                End If
                ' Date from the DTC2 row itself. A blank cell gives an empty field instead of a
                ' CDate error.
                If Len(DTC2.Rows(i).Item("DateDeposit").ToString) > 0 Then
                    ChallanDate = FormatDate_ddmmyyyyRevised(CDate(DTC2.Rows(i).Item("DateDeposit")))
                Else
                    ChallanDate = ""
                End If
                ' The serial written in the CD line is the stored FVU_CH_Sequenceno, which
                ' replaces the loop counter. If no revised record is found, Val gives 0.
                iChallanLineNo = Val(ClsDLDataManager.GetScalarValue("Select FVU_CH_Sequenceno from HeadEntryTaxDepositRevised where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and challanid='" & DTC2.Rows(i).Item("Challanid").ToString.Replace("'", "''") & "' and  finyear=" & gCurrentFinyear & " and formcode='" & Replace(gCurrentFormCode, "'", "''") & "' and ChallanMonth in " & GetQtrMonth(RevisedQtr) & ""))
                ' Education cess and Shec are combined into one Long field, e.g. 30 + 15 = 45,
                ' written as "45.00".
                Dim sumc As Long = Val(DTC2.Rows(i).Item("EducationCess")) + Val(DTC2.Rows(i).Item("Shec"))
                Dim Ra_Nil As String = ""
                ' A challan is flagged nil ("Y") when every amount is zero. From 2012 on the fee
                ' must also be zero: with only FeeDep = 200, 2012 gives "N" but 2011 gives "Y".
                Select Case gCurrentFinyear
                    Case Is >= 2012
                        If (Val(DTC2.Rows(i).Item("IncomeTax")) = 0.0 And Val(DTC2.Rows(i).Item("Surcharge")) = 0.0 And Val(sumc) = 0.0 And Val(DTC2.Rows(i).Item("Interest")) = 0.0 And Val(DTC2.Rows(i).Item("Others")) = 0.0 And Val(DTC2.Rows(i).Item("TaxActuallyDeposited")) = 0.0 And Val(DTC2.Rows(i).Item("FeeDep")) = 0.0) Then
                            Ra_Nil = "Y"
                        Else
                            Ra_Nil = "N"
                        End If

                    Case Else
                        If (Val(DTC2.Rows(i).Item("IncomeTax")) = 0.0 And Val(DTC2.Rows(i).Item("Surcharge")) = 0.0 And Val(sumc) = 0.0 And Val(DTC2.Rows(i).Item("Interest")) = 0.0 And Val(DTC2.Rows(i).Item("Others")) = 0.0 And Val(DTC2.Rows(i).Item("TaxActuallyDeposited")) = 0.0) Then
                            Ra_Nil = "Y"
                        Else
                            Ra_Nil = "N"
                        End If

                End Select

                ' BookEntry splits the challan numbers into two slot pairs. FALSE fills the first
                ' pair (stored number, DTC2 number), TRUE fills the second, and the unused pair
                ' stays blank. SectionCode is sent only before 2013, with "94LA" written as "94L".
                ' Write is used so the line can continue below.
                sr.Write(ilno & "^CD^" & iBHno & "^" & iChallanLineNo & "^^" & Ra_Nil & "^^^^^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString.ToUpper = "FALSE", SDate, "") & "^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString.ToUpper = "FALSE", DTC2.Rows(i).Item("Challanno").ToString, "") & "^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString.ToUpper = "TRUE", SDate, "") & "^" & IIf(DTC2.Rows(i).Item("BookEntry").ToString.ToUpper = "TRUE", DTC2.Rows(i).Item("Challanno").ToString, "") & "^" & Trim(bsrcode) & "^" & Trim(DTC2.Rows(i).Item("BSRCODE").ToString) & "^" & OdateDe & "^" & ChallanDate & "^^^" & IIf(gCurrentFinyear < 2013, IIf(CStr(DTC2.Rows(i).Item("SectionCode")) = "94LA", "94L", CStr(DTC2.Rows(i).Item("SectionCode"))), "") & "^" & Format(Val(DTC2.Rows(i).Item("IncomeTax")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Surcharge")), "0.00") & "^" & Format(Val(sumc), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Interest")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("TaxActuallyDeposited")), "0.00") & "^" & Format(Val(TaxDep), "0.00") & "^^^^^" & "^" & Format(Val(DTC2.Rows(i).Item("Interest1")), "0.00") & "^" & Format(Val(DTC2.Rows(i).Item("Others1")), "0.00"))
                ' Case Is > 2012 sends 2012 to the Else branch, unlike the >= 2012 tests
                ' elsewhere. From 2013 on the cheque field is blank. Earlier, a non-book-entry,
                ' non-nil challan sends its cheque number, or "0" when it is shorter than two
                ' characters.
                Select Case gCurrentFinyear
                    Case Is > 2012
                        sr.Write("^")
                    Case Else
                        If Len(DTC2.Rows(i).Item("Chequeno").ToString) < 2 Then
                            sr.Write("^" & IIf(Ra_Nil = "Y", "", IIf(DTC2.Rows(i).Item("BookEntry").ToString.ToUpper = "FALSE", "0", "")))
                        Else
                            sr.Write("^" & IIf(Ra_Nil = "Y", "", IIf(DTC2.Rows(i).Item("BookEntry").ToString.ToUpper = "FALSE", CStr(DTC2.Rows(i).Item("Chequeno")), "")))
                        End If
                End Select
                ' Ends the CD line. A nil challan blanks the book-entry flag, the fee and the
                ' minor head. Otherwise the flag is "N" for bank challans and "Y" for book
                ' entries, and the fee appears only from 2012. The minor head is dropped for book
                ' entries and when it is "0".
                sr.WriteLine("^" & IIf(Ra_Nil = "Y", "", IIf(DTC2.Rows(i).Item("BookEntry").ToString.ToUpper = "FALSE", "N", "Y")) & "^^" & IIf(Ra_Nil = "Y", "", IIf(gCurrentFinyear >= 2012, Format(Val(DTC2.Rows(i).Item("FeeDep")), "0.00"), "")) & "^" & IIf(Ra_Nil = "Y", "", IIf(DTC2.Rows(i).Item("BookEntry").ToString.ToUpper = "TRUE", "", IIf(Convert.ToString(DTC2.Rows(i).Item("MinorHead")) = "0", "", Convert.ToString(DTC2.Rows(i).Item("MinorHead"))))) & "^")
            Next
        Catch ex As Exception
            ' Any failure is logged and reported, but lines already passed to sr stay written, and
            ' ilno and iBHno keep their advanced values.
            clsloggerDAL.getErrorMsg(ex)
            Call ShowMessage("Error in C2 file generation ...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

#End Region


End Class
