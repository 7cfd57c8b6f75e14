' Writes a caret-separated quarterly statement file and returns True only when every record is
' written without an exception. Records follow a fixed order: an FH file header, one BH batch
' header, then for each challan a CD line followed by DD lines for its deductees, or a single nil
' CD line when there are no challans. In the fourth quarter each employee then gets an SD or 94P
' line, followed by its S16/P16 and C6A/P6A rows. Every line begins with the running record number
' y, and serial counters tie each DD row to its challan and each detail row to its employee.
' Deductee counts and amounts come back through the ByRef totals and are also copied to
' module-level fields.
Imports System.Data.OleDb
Imports System.IO
Imports GenricClass

Partial Public Class ClsDLFilling

#Region "Create 24Q/26Q File "

    ''' <summary>
    ''' Description    Create  24q
    ''' </summary>
    Private Function CreateFileof24Q(ByVal ReturnQuarter As Integer, ByVal ReturnForm As String, ByVal CreatedTextFile As String, ByRef F27A_NoOfDeducteeRecords As Double, ByRef F27A_TotalChallanAmount As Double, ByRef F27A_AmountOfpayment As Double, ByRef F27A_TotalIncomeTaxDeducted As Double, Optional ByVal prodname As String = "") As Boolean
        ' The three totals are built up per deductee row. They are cleared so a second call does
        ' not add to the first. F27A_TotalChallanAmount is not assigned in this function.
        F27A_NoOfDeducteeRecords = 0
        F27A_AmountOfpayment = 0
        F27A_TotalIncomeTaxDeducted = 0
        Dim connectionstring As String
        connectionstring = ClsDLDataManager.conn.ConnectionString
        Dim m_sql, m_sql2 As String

        m_sql = " And Month1 in (1,2,3)"
        m_sql2 = " And Month1 in (1,2,3)"

        'Create The File
        CreateFileof24Q = False

        ' y is the running record number. It is raised before each record and starts every line.
        Dim y As Integer
        y = 0

        ' Append is False, so an existing file is truncated at once, even if the function then
        ' returns early.
        Dim textWriter As New StreamWriter(CreatedTextFile, False)
        Dim m_PR As String
        m_PR = PersonResponsible

        ' Without a person responsible the file is left empty and the function returns False.
        If m_PR = "" Then
            ' Close flushes and releases the stream. The caller is left with an existing but empty
            ' file at CreatedTextFile, and the handle is not held open.
            textWriter.Close()
            Exit Function
        End If

        m_PR = PersonResponsible

        'Write file header
        y = y + 1

        ' y is 1 here, so the file header is always record 1. Its fields are the record number,
        ' FH, SL1, R, the creation date as ddmmyyyy, 1, D, the upper-cased TAN, 1 and
        ' sFillingVersonRS, followed by eight carets. The date comes from Now, so files built on
        ' different days differ in this line even for the same data.
        textWriter.WriteLine((y) & "^FH^" & "SL1" & "^" & "R^" & FormatDate_ddmmyyyy(Now) & "^" & "1" & "^" & "D" & "^" & UCase(FillingOrganizationObject.OTan) & "^" & "1" & "^" & sFillingVersonRS & "^^^^^^^^")

        ' m_prindex is set once below and reused for every person-responsible value in the BH
        ' record. That includes the PR state code and PR PAN written after the main Write calls,
        ' so all of them describe the same entry.
        Dim m_prindex As Integer
        Dim strStdCode_DDO, strMobileno_PR, strPhone_DDO, strFax_PR, strPhone_PR As String
        Dim ReasonForNonDeduction As String
        ' dR carries the challan count into the BH record, where a count of 0 is written as 1. The
        ' body matches this: with no challans exactly one nil CD line is written, so the batch
        ' header and the CD lines agree on one challan.
        Dim dR, sumChallanAmount As Double

        'Write Batch Header
        Try
            ' If reading the count or total throws, the error is logged and both stay 0. The batch
            ' header then reports one challan and a 0.00 total.
            dR = ChallanCount

            ' dR is assigned before this conversion, so if only CDbl fails, the challan count
            ' survives and only the total stays 0. The total is later written by FormatNumber to
            ' two decimals, with a leading zero, a minus sign rather than parentheses, and no
            ' digit grouping. For example 1234567.5 appears as 1234567.50 and 0.5 as 0.50.
            sumChallanAmount = CDbl(TotalChallanAmount)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

        ' m_prindex picks the person-responsible entry used for every PR field below.
        m_prindex = FillingOrganizationObject.getPrIndex(m_PR)
        ' A stored "0" means no value and is written as an empty field. The same rule applies to
        ' the phone, mobile, fax and alternate fields below.
        If Trim(Convert.ToString(FillingOrganizationObject.Ostdcode)) = "0" Then
            ' Trim runs on the string form before the test, so a stored " 0 " also counts as no
            ' value, while "00" does not and is written as 00. Convert.ToString turns Nothing into
            ' an empty string, which passes through as an empty field.
            strStdCode_DDO = ""
        Else
            strStdCode_DDO = Trim(Convert.ToString(FillingOrganizationObject.Ostdcode))
        End If
        If Trim(Convert.ToString(FillingOrganizationObject.OPhno)) = "0" Then
            strPhone_DDO = ""
        Else
            strPhone_DDO = Trim(Convert.ToString(FillingOrganizationObject.OPhno))
        End If

        If Trim(Convert.ToString(FillingOrganizationObject.prmobileno(m_prindex))) = "0" Then
            strMobileno_PR = ""
        Else
            strMobileno_PR = Trim(Convert.ToString(FillingOrganizationObject.prmobileno(m_prindex)))
        End If

        If Trim(Convert.ToString(FillingOrganizationObject.PRFax(m_prindex))) = "0" Then
            strFax_PR = ""
        Else
            strFax_PR = Trim(Convert.ToString(FillingOrganizationObject.PRFax(m_prindex)))
        End If
        ' With no fax, the person responsible's STD code fills the fax field.
        If strFax_PR = "" Then
            strFax_PR = Trim(Convert.ToString(FillingOrganizationObject.PRStdCOde(m_prindex)))
        End If
        If Trim(Convert.ToString(FillingOrganizationObject.PRPhone(m_prindex))) = "0" Then
            strPhone_PR = ""
        Else
            strPhone_PR = Trim(Convert.ToString(FillingOrganizationObject.PRPhone(m_prindex)))
        End If

        ' DDOType decides the AIN code, the PR state field and the ministry field below.
        Dim DDOType As String = Trim(Convert.ToString(FillingOrganizationObject.OType))

        ' These start empty and are filled only inside the 2013 block below. The BH record still
        ' writes the alternate contact and AIN positions in every year, so before 2013 the record
        ' keeps its full width with those positions blank.
        Dim strAlternateSTDCode_DDO As String = String.Empty
        Dim strAlternatePhone_DDO As String = String.Empty
        Dim strAlternateEmailID_DDO As String = String.Empty
        Dim strDDOTAN As String = String.Empty
        Dim strPRrespoDDOAltSTDCode__R37 As String = String.Empty
        Dim strPRrespoDDOAltPhone As String = String.Empty
        Dim strPRrespoDDOAltEmailID As String = String.Empty
        Dim strNatureoftheculture As String = String.Empty

        'Fetch Alternate Std Code
        If (financialyearFilling >= 2013) Then
            ' This block is gated on financialyearFilling, whereas the BH, CD and DD layouts
            ' switch on ClsDLDataManager.gCurrentFinyear. The two values decide different parts of
            ' the output, so moving one threshold does not move the other.
            If Trim(Convert.ToString(FillingOrganizationObject.OAltstdcode)) = "0" Then
                strAlternateSTDCode_DDO = ""
            Else
                strAlternateSTDCode_DDO = Trim(Convert.ToString(FillingOrganizationObject.OAltstdcode))
            End If

            'Fetch Alternate Phone
            If Trim(Convert.ToString(FillingOrganizationObject.OAltPhno)) = "0" Then
                strAlternatePhone_DDO = ""
            Else
                strAlternatePhone_DDO = Trim(Convert.ToString(FillingOrganizationObject.OAltPhno))
            End If

            'Fetch Alternate Email ID
            strAlternateEmailID_DDO = IIf(IsDBNull(Trim(Convert.ToString(FillingOrganizationObject.OAltEmailId))), "", Trim(Convert.ToString(FillingOrganizationObject.OAltEmailId)))

            'Fetch DDO TAN Registration
            strDDOTAN = IIf(IsDBNull(Trim(Convert.ToString(FillingOrganizationObject.OTanReg))), "", Trim(Convert.ToString(FillingOrganizationObject.OTanReg)))

            'Fetch Alternate Std Code of Person Responsible of DDO
            If Convert.ToString(FillingOrganizationObject.PRAltStdCOde(m_prindex)) = "0" Then
                strPRrespoDDOAltSTDCode__R37 = ""
            Else
                ' Unlike the other "0" checks, this comparison and the stored value are not
                ' trimmed. A code held as " 0" is therefore written as " 0" rather than as an
                ' empty field.
                strPRrespoDDOAltSTDCode__R37 = Convert.ToString(FillingOrganizationObject.PRAltStdCOde(m_prindex))
            End If

            'Fetch Alternate Phone of Person Responsible of DDO
            If Convert.ToString(FillingOrganizationObject.PRAltPhone(m_prindex)) = "0" Then
                strPRrespoDDOAltPhone = ""
            Else
                strPRrespoDDOAltPhone = Trim(Convert.ToString(FillingOrganizationObject.PRAltPhone(m_prindex)))
            End If

            'Fetch Alternate Email ID of Person Responsible of DDO
            strPRrespoDDOAltEmailID = IIf(IsDBNull(Trim(Convert.ToString(FillingOrganizationObject.PRAltEmail(m_prindex)))), "", Trim(Convert.ToString(FillingOrganizationObject.PRAltEmail(m_prindex))))

            'Fetch Nature of  DDO, whether Government or Non-Governmental (PSU). The DDO Nature is 'G' for Government, 'N' for Non-governmental (PSU)
            Select Case DDOType
                ' Only these DDO types carry the AIN code; the rest write an empty field.
                Case "A", "S", "D", "G", "E", "H", "L", "N"
                    strNatureoftheculture = IIf(IsDBNull(Trim(Convert.ToString(FillingOrganizationObject.OAINCode))), "", Trim(Convert.ToString(FillingOrganizationObject.OAINCode)))
                Case Else
                    strNatureoftheculture = ""
            End Select
        End If

        ' The batch header becomes record 2. In both BH layouts below, the organisation PAN is
        ' upper-cased and the placeholder PANNOTAVBL is written as an empty field. The challan
        ' count shows 1 when dR is 0. The two layouts take the year pair from different formatting
        ' helpers.
        y = y + 1

        Dim strToken As String

        'NEW FILING SCHEME 18 JAN 2025

        If ClsDLDataManager.gCurrentFinyear >= 2026 Then

            ' Single quotes are doubled so the org ID and form code stay inside the SQL literals.
            strToken = ClsDLDataManager.GetScalarValue("Select SelFlag from PreviousTokenNo where Orgid='" & Replace(FillingOrganizationObject.OrgID.ToString(), "'", "''") & "' and FormCode='" & Replace(formCodeFilling, "'", "''") & "' and Finyear=" & ClsDLDataManager.gCurrentFinyear & "  and Quarter='Q" & ReturnQuarter & "' ")


            ' A blank SelFlag is read as N.
            If strToken.Trim() = "" Then
                ' Only a blank or whitespace-only SelFlag becomes N. Any other text is kept
                ' exactly as read, with no trimming or change of case.
                strToken = "N"
            End If
            ' The TokenNo lookup uses the same key as the SelFlag lookup: organisation ID, form
            ' code, year, and the quarter stored as Q plus its number, so quarter 2 matches a
            ' Quarter of Q2. The 2026 BH layout that follows differs from the older one in two
            ' places. It puts the country name where the older layout repeats the organisation
            ' name. It also ends the PR part with country, fax and mobile, instead of mobile, fax,
            ' phone and the changed-person flag.
            Dim tokennumber As Object = ClsDLDataManager.GetScalarValue("Select TokenNo from PreviousTokenNo where Orgid='" & Replace(FillingOrganizationObject.OrgID.ToString(), "'", "''") & "' and FormCode='" & Replace(formCodeFilling, "'", "''") & "' and Finyear=" & ClsDLDataManager.gCurrentFinyear & "  and Quarter='Q" & ReturnQuarter & "' ")


            ' This is Write, not WriteLine. Every Write from here to the WriteLine at 275 adds to
            ' the same BH record, so adding or dropping a caret anywhere in that span shifts every
            ' later field.
            textWriter.Write((y) & "^" & "BH" & "^" & "1" & "^" & Convert.ToString(IIf(dR = 0, 1, dR)) & "^" & formCodeFilling & "^" & "^" & "^" & "^" & Reg24QFiledEarlierTokenNo & "^" & "^" & "^" & "^" & UCase(Convert.ToString(FillingOrganizationObject.OTan)) & "^" & "^" & Convert.ToString(IIf(UCase(Convert.ToString(FillingOrganizationObject.OPan)) = "PANNOTAVBL", "", UCase(Convert.ToString(FillingOrganizationObject.OPan)))) & "^" & FormatedTaxYear() & "^" & FormatedFinancialTaxYear() & "^" & "Q" & ReturnQuarter & "^" & Trim(FillingOrganizationObject.Oname) & "^" & Trim(FillingOrganizationObject.OCountryName) & "^" & Trim(FillingOrganizationObject.OFlatNo) & "^" & Trim(FillingOrganizationObject.OPremises) & "^" & Trim(FillingOrganizationObject.OPostOffice) & "^" & Trim(FillingOrganizationObject.OArea) & "^" & Trim(FillingOrganizationObject.OCity) & "^" & stt.getstatecode(Val(FillingOrganizationObject.OStateID)) & "^" & Trim(FillingOrganizationObject.OPinCode) & "^" & Trim(FillingOrganizationObject.OEmailId) & "^" & strStdCode_DDO & "^" & strPhone_DDO & "^^" &
                       Trim(FillingOrganizationObject.OType) & "^" & Trim(FillingOrganizationObject.ResponPerson(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRDesignation(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRFlatNo(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRPremises(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRRoad(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRArea(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRCity(m_prindex)) & "^" & stt.getstatecode(Val(FillingOrganizationObject.PRState(m_prindex))) & "^" & Trim(FillingOrganizationObject.PRPin(m_prindex)) & "^" & Trim(FillingOrganizationObject.PREmail(m_prindex)) & "^" & FillingOrganizationObject.OCountryName & "^" & strFax_PR & "^" & strMobileno_PR & "^^" & FormatNumber(sumChallanAmount, 2, True, False, False) & "^")


        Else
            ' The change-of-address and changed-person flags become Y only for the text "TRUE",
            ' ignoring case. Any other value gives N.
            textWriter.Write((y) & "^" & "BH" & "^" & "1" & "^" & Convert.ToString(IIf(dR = 0, 1, dR)) & "^" & formCodeFilling & "^" & "^" & "^" & "^" & Reg24QFiledEarlierTokenNo & "^" & "^" & "^" & "^" & UCase(Convert.ToString(FillingOrganizationObject.OTan)) & "^" & "^" & Convert.ToString(IIf(UCase(Convert.ToString(FillingOrganizationObject.OPan)) = "PANNOTAVBL", "", UCase(Convert.ToString(FillingOrganizationObject.OPan)))) & "^" & FormatedAssessmentYear() & "^" & FormatedFinancialYear() & "^" & "Q" & ReturnQuarter & "^" & Trim(FillingOrganizationObject.Oname) & "^" & Trim(FillingOrganizationObject.Oname) & "^" & Trim(FillingOrganizationObject.OFlatNo) & "^" & Trim(FillingOrganizationObject.OPremises) & "^" & Trim(FillingOrganizationObject.OPostOffice) & "^" & Trim(FillingOrganizationObject.OArea) & "^" & Trim(FillingOrganizationObject.OCity) & "^" & stt.getstatecode(Val(FillingOrganizationObject.OStateID)) & "^" & Trim(FillingOrganizationObject.OPinCode) & "^" & Trim(FillingOrganizationObject.OEmailId) & "^" & strStdCode_DDO & "^" & strPhone_DDO & "^" & Convert.ToString(IIf(UCase(Trim(Convert.ToString(FillingOrganizationObject.OChangedAddLastReturn))) = "TRUE", "Y", "N")) & "^" &
                       Trim(FillingOrganizationObject.OType) & "^" & Trim(FillingOrganizationObject.ResponPerson(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRDesignation(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRFlatNo(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRPremises(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRRoad(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRArea(m_prindex)) & "^" & Trim(FillingOrganizationObject.PRCity(m_prindex)) & "^" & stt.getstatecode(Val(FillingOrganizationObject.PRState(m_prindex))) & "^" & Trim(FillingOrganizationObject.PRPin(m_prindex)) & "^" & Trim(FillingOrganizationObject.PREmail(m_prindex)) & "^" & strMobileno_PR & "^" & strFax_PR & "^" & strPhone_PR & "^" & Convert.ToString(IIf(UCase(Trim(Convert.ToString(FillingOrganizationObject.OChangedPerson))) = "TRUE", "Y", "N")) & "^" & FormatNumber(sumChallanAmount, 2, True, False, False) & "^")


        End If



        'Write total number of salary record reported
        'Write total of amount paid in salary records 

        If Quarterfilling + 1 <> 4 Then

            ' Outside the fourth quarter the salary count is 0 and the salary amount is empty.
            If ClsDLDataManager.gCurrentFinyear >= 2026 Then
                ' From 2026 the field between the salary amount and Reg24QFiledEarlier is left
                ' empty, while earlier years write N there. The fourth-quarter branch writes N in
                ' every year. The leading 0 is the salary record count for quarters that carry no
                ' salary detail.
                textWriter.Write("^0^^^" & Reg24QFiledEarlier & "^")
            Else
                textWriter.Write("^0^^N^" & Reg24QFiledEarlier & "^")
            End If

        Else

            Dim TotalSalaryCount As Integer
            Dim TotalSumFld8 As Double

            TotalSalaryCount = 0
            TotalSumFld8 = 0.0

            ' In the fourth quarter the salary count and the Fld8 sum are written, the sum to two
            ' decimals.
            textWriter.Write("^" & Format(SalaryCount, "#0") & "^" & Format(SumFld8, "0.00") & "^N^" & Reg24QFiledEarlier & "^")
        End If

        'salary flow header end 

        textWriter.Write("^")

        'person responsible r.p
        textWriter.Write(IIf(DDOType = "S" Or DDOType = "E" Or DDOType = "H" Or DDOType = "N", stt.getstatecode(Val(FillingOrganizationObject.PRState(m_prindex))), ""))


        'PaoCode
        textWriter.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.OPAOCode)))

        'DDOCODE
        textWriter.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.ODDOCode)))

        'Ministry name and DDO's organizational information in which DDO works ---
        If DDOType = "A" Or DDOType = "D" Or DDOType = "G" Or DDOType = "E" Or DDOType = "H" Or DDOType = "L" Or DDOType = "N" Then


            ' The ministry field is written only for these DDO types. A code of "99" is written as
            ' text.
            If Convert.ToString(FillingOrganizationObject.MinistryName) = "99" Then

                textWriter.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.MinistryName)))

            Else

                If Val(FillingOrganizationObject.MinistryName) > 1 Then
                    ' Other ministry codes pass through Val, so "05" is written as 5 and an empty
                    ' code as 0.
                    textWriter.Write("^" & Trim(Val(FillingOrganizationObject.MinistryName)))
                Else
                    textWriter.Write("^" & Trim(Val(FillingOrganizationObject.MinistryName)))
                End If
            End If

        Else
            ' Other DDO types still write the separator, so the ministry position exists in every
            ' record and the later fields keep their places. The next field holds the
            ' other-ministry name only when the code is 99.
            textWriter.Write("^")
        End If


        ' This test does not check DDOType, so the other ministry name is written whenever the
        ' code is "99".
        If Convert.ToString(FillingOrganizationObject.MinistryName) = "99" Then

            textWriter.Write("^" & Trim(FillingOrganizationObject.OMinistryNameOther))
        Else
            textWriter.Write("^")
        End If

        ' The PR PAN is written as stored, with neither Trim nor upper-casing, unlike the
        ' organisation PAN near the start of the record.
        textWriter.Write("^" & Convert.ToString(FillingOrganizationObject.PrPan(m_prindex)))

        ' A PAO registration of "0" is written as empty.
        textWriter.Write("^" & Trim(Convert.ToString(IIf(Convert.ToString(FillingOrganizationObject.OPAORegistration) = "0", "", Convert.ToString(FillingOrganizationObject.OPAORegistration)))))

        ' Unlike the PAO registration just before it, a DDO registration of "0" is written as 0.
        ' Nothing becomes an empty field.
        textWriter.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.ODDORegistration)))

        ' The six alternate contact fields go in a fixed order: DDO STD code, DDO phone and DDO
        ' email, then the person responsible's STD code, phone and email. A stored "0" in the code
        ' and phone values was already turned into an empty field above.
        textWriter.Write("^" & strAlternateSTDCode_DDO)
        textWriter.Write("^" & strAlternatePhone_DDO)
        textWriter.Write("^" & strAlternateEmailID_DDO)
        textWriter.Write("^" & strPRrespoDDOAltSTDCode__R37)
        textWriter.Write("^" & strPRrespoDDOAltPhone)
        textWriter.Write("^" & strPRrespoDDOAltEmailID)
        ' Before 2013 strNatureoftheculture is never filled, so both arms of this test give an
        ' empty field for those years. From 2013 it holds the AIN code for the listed DDO types
        ' and is empty for the rest.
        textWriter.Write("^" & IIf(financialyearFilling >= 2013, strNatureoftheculture, ""))
        ' The GSTIN is written trimmed, in whatever case it is stored. An unset value becomes an
        ' empty field.
        textWriter.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.OGstinNo)))

        ' Pension count and amount appear only in the fourth quarter from 2021. Otherwise two
        ' empty fields keep the width.
        If Quarterfilling + 1 = 4 Then
            'Fld337a
            If financialyearFilling >= 2021 Then
                ' Format "#0" writes a zero count as 0 rather than as an empty field. The pension
                ' sum is rounded to two decimals, so 12345.678 is written as 12345.68.
                textWriter.Write("^" & Format(PensionCount, "#0") & "^" & Format(SumFld8Pension, "0.00"))
            Else
                textWriter.Write("^" & "^")
            End If
        Else
            textWriter.Write("^" & "^")
        End If

        ' WriteLine closes the BH record with a trailing caret.
        textWriter.WriteLine("^")


        'Start deductee wise record information

        Dim DeducteeSNo_Deductee As Integer
        DeducteeSNo_Deductee = 0

        Dim DeducteeSNo_Challan As Integer
        ' DeducteeSNo_Challan counts CD lines across the whole file and is never reset. It also
        ' gives serial 1 to the nil CD line when there are no challans.
        DeducteeSNo_Challan = 0

        Dim strDateDeposit_Challan As String
        Dim strDeducteeExecutionSql As String

        ' Only the challan, deductee and salary sections run inside this Try; the file header and
        ' batch header are written before it. Any exception from here on stops writing at that
        ' point, is logged, and leaves the result False.
        Try

            ' With no challans, one nil CD row is written instead, and no deductee rows follow.
            If ChallanCount > 0 Then

                'Loop over challans
                Dim ChallanSNo_Challan As Integer
                ' The bound ChallanCount - 1 is evaluated once, when the loop starts.
                ' getChallanAttribute reads each challan by this zero-based index, while the
                ' serial written on the CD line counts from 1.
                For ChallanSNo_Challan = 0 To (ChallanCount - 1)

                    If financialyearFilling < 2013 Then
                        ' Before 2013 each challan's RowNo is stored at its own index, growing the
                        ' array by one each pass.
                        ReDim Preserve AutoNumCh(ChallanSNo_Challan)
                        AutoNumCh(ChallanSNo_Challan) = CInt(getChallanAttribute(ChallanSNo_Challan, "RowNo"))
                    End If

                    ' challanid keys both the per-challan sums taken with getsumfromchallan and
                    ' the deductee query below. Every deductee-side total on the CD line and every
                    ' DD row under it therefore come from rows sharing this ID.
                    Dim challanid As String = getChallanAttribute(ChallanSNo_Challan, "Challanid")

                    ' m_DeductionCert marks a nil challan. It drives the Y flag, the blank bank
                    ' details and the blank minor head on the CD line. It also brings in the
                    ' quarter-end date, which replaces the deposit date on the CD line and a date
                    ' field on its DD rows.
                    Dim m_DeductionCert As Boolean = False
                    strDateDeposit_Challan = ""

                    Dim drDeductee As OleDbDataReader

                    ' A challan counts as nil only when every listed part is blank or zero. From
                    ' 2013 that includes penalty; before 2013 the cheque number must also be blank
                    ' or "0", and penalty is not tested.
                    Select Case financialyearFilling
                        Case Is >= 2013

                            'If deductee-wise deduction amount i.e. TDS amount =o and Challan Details are not reported in case of nil deductee wise deduction record i.e. deduction amt = 0 then TDS amt =0 date tax deposited in Govt. A/c = blank Ack No.of original statement any challan serial no chall sr. no blank in case of interest in other minor head challan sr.no = 1 

                            If (Trim(getChallanAttribute(ChallanSNo_Challan, "BSRCode")).Trim = "" And CDbl(Format(Val(getChallanAttribute(ChallanSNo_Challan, "IncomeTax")), "0.00")) = 0 And (getChallanAttribute(ChallanSNo_Challan, "ChallanNo") = "0" Or getChallanAttribute(ChallanSNo_Challan, "ChallanNo") = "") And CDbl(Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & challanid & "'")), "0.00")) = 0 And Val(getChallanAttribute(ChallanSNo_Challan, "Interest")) = 0 And Val(getChallanAttribute(ChallanSNo_Challan, "Others")) = 0 And Val(getChallanAttribute(ChallanSNo_Challan, "Penalty")) = 0) Then


                                m_DeductionCert = True

                                ' The quarter-end date replaces the deposit date for nil challans.
                                ' The fourth quarter ends in the next calendar year: for year
                                ' 2024, quarter 1 gives "30062024" and quarter 4 gives "31032025".
                                strDateDeposit_Challan = financialyearFilling
                                ' A ReturnQuarter outside 1 to 4 matches no case. The field then
                                ' keeps the bare year set just above, for example 2024 with no day
                                ' or month.
                                Select Case ReturnQuarter
                                    Case 1
                                        strDateDeposit_Challan = "3006" & financialyearFilling
                                    Case 2
                                        strDateDeposit_Challan = "3009" & financialyearFilling
                                    Case 3
                                        strDateDeposit_Challan = "3112" & financialyearFilling
                                    Case 4
                                        strDateDeposit_Challan = "3103" & (financialyearFilling + 1).ToString
                                End Select

                            Else
                                m_DeductionCert = False
                            End If

                        Case Else

                            If (Trim(getChallanAttribute(ChallanSNo_Challan, "BSRCode")).Trim = "" And CDbl(Format(Val(getChallanAttribute(ChallanSNo_Challan, "IncomeTax")), "0.00")) = 0 And (getChallanAttribute(ChallanSNo_Challan, "ChequeNo") = "0" Or getChallanAttribute(ChallanSNo_Challan, "ChequeNo") = "") And (getChallanAttribute(ChallanSNo_Challan, "ChallanNo") = "0" Or getChallanAttribute(ChallanSNo_Challan, "ChallanNo") = "") And CDbl(Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & challanid & "'")), "0.00")) = 0 And Val(getChallanAttribute(ChallanSNo_Challan, "Interest")) = 0 And Val(getChallanAttribute(ChallanSNo_Challan, "Others")) = 0) Then



                                m_DeductionCert = True

                                strDateDeposit_Challan = financialyearFilling
                                Select Case ReturnQuarter
                                    Case 1
                                        strDateDeposit_Challan = "3006" & financialyearFilling
                                    Case 2
                                        strDateDeposit_Challan = "3009" & financialyearFilling
                                    Case 3
                                        strDateDeposit_Challan = "3112" & financialyearFilling
                                    Case 4
                                        strDateDeposit_Challan = "3103" & (financialyearFilling + 1).ToString
                                End Select

                            Else
                                m_DeductionCert = False
                            End If
                    End Select


                    ' DeducteeSNo_Challan is the challan serial that each DD row below points back
                    ' to.
                    y = y + 1
                    ' The counter starts at 0 and rises once per CD line, so it equals the
                    ' challan's position from 1. The third challan gets serial 3, and every DD row
                    ' written under it carries the same 3.
                    DeducteeSNo_Challan = DeducteeSNo_Challan + 1

                    ' In this layout the whole CD line is one WriteLine. The BSR code is trimmed
                    ' and compared with 0000000, and only then padded with zeros to seven digits.
                    ' So 12345 becomes 0012345 and 0000000 becomes empty, while a lone 0 is padded
                    ' to 0000000 and written. DateDeposit must parse as a date for every challan,
                    ' nil or not, because IIf evaluates both of its arguments before choosing.
                    If ClsDLDataManager.gCurrentFinyear >= 2026 Then
                        ' The deposit mode is N for a nil challan, B for book entry and C
                        ' otherwise. A nil challan leaves the BSR code and minor head empty.
                        textWriter.WriteLine((y) & "^" & "CD" & "^" & "1" & "^" & DeducteeSNo_Challan & "^" & NoOfDeducteeinChallan(ChallanSNo_Challan) & "^" & IIf(m_DeductionCert = True, "Y", "N") & "^^" &
                            Format(Val(getChallanAttribute(ChallanSNo_Challan, "IncomeTax")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Interest")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Penalty")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Others")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "TotalAmount")), "0.00") & "^" &
                            IIf(m_DeductionCert = True, "N", IIf(getChallanAttribute(ChallanSNo_Challan, "BookEntry") = "True", "B", "C")) & "^^" &
                            IIf(m_DeductionCert = True, "", Convert.ToString(IIf(Trim(getChallanAttribute(ChallanSNo_Challan, "BSRCode")).Trim = "0000000", "", Trim(getChallanAttribute(ChallanSNo_Challan, "BSRCode")).Trim().ToString().PadLeft(7, "0")))) & "^^" &
                            getChallanAttribute(ChallanSNo_Challan, "ChallanNo") & "^^" & IIf(m_DeductionCert = True, strDateDeposit_Challan, FormatDate_ddmmyyyy(CDate(getChallanAttribute(ChallanSNo_Challan, "DateDeposit")))) & "^^" &
                            Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("TDSAmtUser", "Challanid='" & challanid & "'")), "0.00") & "^" &
                            IIf(m_DeductionCert = True, "", Convert.ToString(IIf(getChallanAttribute(ChallanSNo_Challan, "BookEntry") = "True", "", Convert.ToString(getChallanAttribute(ChallanSNo_Challan, "MinorHead"))))) & "^" &
                            Format(Val(getChallanAttribute(ChallanSNo_Challan, "Interest1")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Others1")), "0.00") & "^^^^^")
                    Else
                        ' Before 2026 the challan number goes in the challan-number column for
                        ' bank challans and in a separate column for book entries. Only one of the
                        ' two is ever filled.
                        textWriter.Write((y) & "^" & "CD" & "^" & "1" & "^" & DeducteeSNo_Challan & "^" & NoOfDeducteeinChallan(ChallanSNo_Challan) & "^" & IIf(m_DeductionCert = True, "Y", "N") & "^^^^^" & "^" &
                            IIf(m_DeductionCert = True, "", Convert.ToString(IIf(getChallanAttribute(ChallanSNo_Challan, "BookEntry") = "True", "", getChallanAttribute(ChallanSNo_Challan, "ChallanNo")))) & "^^" &
                            IIf(m_DeductionCert = True, "", Convert.ToString(IIf(getChallanAttribute(ChallanSNo_Challan, "BookEntry") = "True", getChallanAttribute(ChallanSNo_Challan, "ChallanNo"), ""))) & "^" & "^" &
                            IIf(m_DeductionCert = True, "", Convert.ToString(IIf(Trim(getChallanAttribute(ChallanSNo_Challan, "BSRCode")).Trim = "0000000", "", Trim(getChallanAttribute(ChallanSNo_Challan, "BSRCode")).Trim().ToString().PadLeft(7, "0")))) & "^^" &
                            IIf(m_DeductionCert = True, strDateDeposit_Challan, FormatDate_ddmmyyyy(CDate(getChallanAttribute(ChallanSNo_Challan, "DateDeposit")))) & "^^^" &
                            IIf(financialyearFilling >= 2013, "", Trim(Convert.ToString(IIf(getChallanAttribute(ChallanSNo_Challan, "SectionCode") = "94LA", "4LA", getChallanAttribute(ChallanSNo_Challan, "SectionCode"))))))

                        ' The pre-2026 CD line continues here with Write calls. Only the WriteLine
                        ' at 388 or 405 ends it.
                        Select Case financialyearFilling
                            ' From 2013 the pre-2026 CD line lists the challan's own tax parts
                            ' first, then the deductee-side sums from getsumfromchallan. In both
                            ' parts education cess and SHEC share one field, so 300 and 150 are
                            ' written as 450.00.
                            Case Is >= 2013

                                'Modification for seperate other (intrest addition by assessee) & other (other penalty) 24q TDS on 13/04/2021
                                textWriter.Write("^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "IncomeTax")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Surcharge")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "EducationCess")) + Val(getChallanAttribute(ChallanSNo_Challan, "SHEC")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Interest")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Others")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "TotalAmount")), "0.00") & "^^" & Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("TDSAmtUser", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("SurchargeAmtUser", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("EcAmtUser", "Challanid='" & challanid & "'")) + Val(getsumfromchallan("SHECAmtUser", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Interest")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Others")), "0.00") & "^^")

                                ' The book-entry flag is Y or N, or empty for a nil challan.
                                ' Penalty follows after one empty field and is written to two
                                ' decimals, including for nil challans, where the nil test has
                                ' already required it to be zero.
                                textWriter.Write(IIf(m_DeductionCert = True, "", Convert.ToString(IIf(getChallanAttribute(ChallanSNo_Challan, "BookEntry") = "True", "Y", "N"))) & "^" & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Penalty")), "0.00"))
                                ' This WriteLine ends the pre-2026 CD record from 2013 onward. The
                                ' minor head is empty for book entries and nil challans, and a
                                ' trailing caret closes the line.
                                textWriter.WriteLine("^" & IIf(m_DeductionCert = True, "", Convert.ToString(IIf(getChallanAttribute(ChallanSNo_Challan, "BookEntry") = "True", "", Convert.ToString(getChallanAttribute(ChallanSNo_Challan, "MinorHead"))))) & "^")

                            Case Else
                                ' Before 2013 each deductee-side tax part is the user amount plus
                                ' its LessPres counterpart, summed over the challan.
                                textWriter.Write("^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "IncomeTax")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Surcharge")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "EducationCess")) + Val(getChallanAttribute(ChallanSNo_Challan, "SHEC")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Interest")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Others")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "TotalAmount")), "0.00") & "^" & "" & "^" & Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("TDSAmtUser", "Challanid='" & challanid & "'")) + Val(getsumfromchallan("TDSAmtUserLessPres", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("SurchargeAmtUser", "Challanid='" & challanid & "'")) + Val(getsumfromchallan("SurAmtUserLessPres", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("EcAmtUser", "Challanid='" & challanid & "'")) + Val(getsumfromchallan("EcessAmtUserLessPres", "Challanid='" & challanid & "'")) + Val(getsumfromchallan("SHECAmtUser", "Challanid='" & challanid & "'")) + Val(getsumfromchallan("SHECAmtUserLessPres", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & challanid & "'")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Interest")), "0.00") & "^" & Format(Val(getChallanAttribute(ChallanSNo_Challan, "Others")), "0.00"))
                                ' In this branch the year is always below 2013, so a cheque number
                                ' of two or more characters is always written. A shorter one
                                ' becomes "0", or empty for nil challans and book entries.
                                If Len(Trim(getChallanAttribute(ChallanSNo_Challan, "ChequeNo"))) < 2 Then
                                    ' BookEntry is compared with the exact text True. Values such
                                    ' as true or 1 are treated as bank challans, here and in every
                                    ' other BookEntry test.
                                    If Convert.ToString(getChallanAttribute(ChallanSNo_Challan, "BookEntry")) = "True" Then
                                        textWriter.Write("^")
                                    Else
                                        textWriter.Write("^" & IIf(m_DeductionCert = True, "", "0"))
                                    End If
                                Else
                                    If Convert.ToString(getChallanAttribute(ChallanSNo_Challan, "BookEntry")) = "True" Then
                                        textWriter.Write("^")
                                    Else
                                        textWriter.Write("^" & IIf(financialyearFilling >= 2013, "", getChallanAttribute(ChallanSNo_Challan, "ChequeNo")))
                                    End If
                                End If
                                ' In this branch the year is below 2013, so FeeDep is written only
                                ' for 2012 and is empty for earlier years.
                                textWriter.WriteLine("^" & IIf(m_DeductionCert = True, "", Convert.ToString(IIf(getChallanAttribute(ChallanSNo_Challan, "BookEntry") = "True", "Y", "N"))) & "^" & "^" & IIf(financialyearFilling >= 2012, Format(Val(getChallanAttribute(ChallanSNo_Challan, "FeeDep")), "0.00"), "") & "^^")
                        End Select
                    End If

                    ' Deductee serials restart at 1 for each challan.
                    DeducteeSNo_Deductee = 0

                    'NEW FILING SCHEMA 19 JULY 2025
                    If financialyearFilling >= 2026 Then
                        ' The 2026 query also returns IsTotalAmountDeposited, which the 2026 DD
                        ' row reads. The 2013 query has no such column, so the two queries cannot
                        ' be swapped.
                        strDeducteeExecutionSql = "SELECT  B2.DeducteeCode , B2.PAN as PanNo, PanRefNumber as PanRefNo, B2.FirstName  as [Name],  isnull(AA.tdsAmtuser,0) as TdsAmount, isnull(AA.SurchargeAmtUser,0) as TdsSurcharge, (isnull(AA.ECAmtUser,0)+ isnull(AA.SHECAmtUser,0)) as TdsCess,  AA.TotalTaxDeductedorCollected  as TdsTotalTax, AA.PaymentAmount as AmmountPaid,  isnull(AA.TDSRateUser,0) + isnull(AA.SurchargeRateUser,0) + isnull(AA.ECRateUser,0) + isnull(AA.SHECRateUser,0) as RateTaxDeducted, AA.DateAmountPaid,  AA.datetaxdeducted as DateTaxDeducted, AA.ReasonForNonDeduction,AA.Reliefreturn,AA.SectionCode,AA.CertificateNo ,AA.TDSDTAARate,AA.Natureofremittance,AA.UNIACKNO,AA.CountryMade,IsTotalAmountDeposited FROM DeducteeTransactions2013 AA LEFT OUTER JOIN DeducteeMaster B2 ON  AA.DeducteeID=B2.DeducteeID WHERE  AA.ChallanID='" & Replace(getChallanAttribute(ChallanSNo_Challan, "Challanid"), "'", "''") & "' and AA.orgid = '" & Replace(FillingOrganizationObject.OrgID.ToString(), "'", "''") & "' AND AA.DeducteeID NOT IN(SELECT DISTINCT A.DeduteeId from DeducteeActive A WHERE OrgId='" & Replace(FillingOrganizationObject.OrgID.ToString(), "'", "''") & "' and ActiveYear=" & financialyearFilling & ") order by AA.Reliefreturn"
                    ElseIf (financialyearFilling >= 2013) Then
                        ' Deductees whose ID is listed in DeducteeActive for this organisation and
                        ' year are left out. Rows come back in Reliefreturn order. That order
                        ' fixes the DD serials 1, 2, 3 under the challan and the order in which
                        ' AutoNum receives the Reliefreturn values.
                        strDeducteeExecutionSql = "SELECT  B2.DeducteeCode , B2.PAN as PanNo, PanRefNumber as PanRefNo, B2.FirstName  as [Name],  isnull(AA.tdsAmtuser,0) as TdsAmount, isnull(AA.SurchargeAmtUser,0) as TdsSurcharge, (isnull(AA.ECAmtUser,0)+ isnull(AA.SHECAmtUser,0)) as TdsCess,  AA.TotalTaxDeductedorCollected  as TdsTotalTax, AA.PaymentAmount as AmmountPaid,  isnull(AA.TDSRateUser,0) + isnull(AA.SurchargeRateUser,0) + isnull(AA.ECRateUser,0) + isnull(AA.SHECRateUser,0) as RateTaxDeducted, AA.DateAmountPaid,  AA.datetaxdeducted as DateTaxDeducted, AA.ReasonForNonDeduction,AA.Reliefreturn,AA.SectionCode,AA.CertificateNo ,AA.TDSDTAARate,AA.Natureofremittance,AA.UNIACKNO,AA.CountryMade  FROM DeducteeTransactions2013 AA LEFT OUTER JOIN DeducteeMaster B2 ON  AA.DeducteeID=B2.DeducteeID WHERE  AA.ChallanID='" & Replace(getChallanAttribute(ChallanSNo_Challan, "Challanid"), "'", "''") & "' and AA.orgid = '" & Replace(FillingOrganizationObject.OrgID.ToString(), "'", "''") & "' AND AA.DeducteeID NOT IN(SELECT DISTINCT A.DeduteeId from DeducteeActive A WHERE OrgId='" & Replace(FillingOrganizationObject.OrgID.ToString(), "'", "''") & "' and ActiveYear=" & financialyearFilling & ") order by AA.Reliefreturn"
                    Else
                        ' Before 2013 the data comes from DeducteeTransactions with the LessPres
                        ' amounts folded in. Columns that table does not hold come back as empty
                        ' strings, so the same DD code can read them.
                        strDeducteeExecutionSql = "SELECT  B2.DeducteeCode , B2.PAN as PanNo, PanRefNumber as PanRefNo, B2.FirstName  as [Name],  isnull(AA.tdsAmtuser,0)+isnull(AA.TDSAmtuserLessPres,0) as TdsAmount, isnull(AA.SurchargeAmtUser,0) + isnull(AA.SurAmtuserLessPres,0) as TdsSurcharge, (isnull(AA.ECAmtUser,0)+ isnull(AA.SHECAmtUser,0) + isnull(aa.EcessAmtUserLessPres,0) + isnull(AA.SHECAmtUserLessPres,0)) as TdsCess,  AA.TotalTaxDeductedorCollected  as TdsTotalTax, AA.PaymentAmount as AmmountPaid,  isnull(AA.TDSRateUser,0) + isnull(AA.SurchargeRateUser,0) + isnull(AA.ECRateUser,0) + isnull(AA.SHECRateUser,0) + isnull(AA.TDSRateUserLessPres,0) + isnull(AA.SurRateUserLessPres,0) + isnull(AA.EcessRateUserLessPres,0) + isnull(AA.SHECRateUserLessPres,0)  as RateTaxDeducted, AA.DateAmountPaid,  AA.datetaxdeducted as DateTaxDeducted, AA.ReasonForNonDeduction,AA.Reliefreturn,AA.SectionCode,'' as CertificateNo , '' as TDSDTAARate , '' as Natureofremittance , '' as UNIACKNO , '' as CountryMade FROM DeducteeTransactions AA LEFT OUTER JOIN DeducteeMaster B2 ON  AA.DeducteeID=B2.DeducteeID WHERE  AA.ChallanID='" & Replace(getChallanAttribute(ChallanSNo_Challan, "Challanid"), "'", "''") & "' and AA.orgid = '" & Replace(FillingOrganizationObject.OrgID.ToString(), "'", "''") & "' AND AA.DeducteeID NOT IN(SELECT DISTINCT A.DeduteeId from DeducteeActive A WHERE OrgId='" & Replace(FillingOrganizationObject.OrgID.ToString(), "'", "''") & "' and ActiveYear=" & financialyearFilling & ")  order by AA.Reliefreturn"
                    End If


                    ' A new reader is opened for each challan from the query chosen above. It is
                    ' consumed in one forward pass, with each DD row written as soon as its row is
                    ' read.
                    drDeductee = ClsDLDataManager.getDataReader(strDeducteeExecutionSql)

                    If drDeductee.HasRows Then

                        Do While drDeductee.Read()
                            ' Only for prodname "TDS" does a placeholder PAN force reason "C". The
                            ' 2026 row reads ReasonforNonDeduction straight from the reader, so
                            ' this substitution reaches only the layout at 463.
                            Select Case prodname
                                Case "TDS"
                                    ' The PAN comparison is exact and case-sensitive, so a
                                    ' lower-case pannotavbl keeps the stored reason instead of C.
                                    If drDeductee.Item("PanNo").ToString() = "PANNOTAVBL" Or drDeductee.Item("PanNo").ToString() = "PANAPPLIED" Or drDeductee.Item("PanNo").ToString() = "PANNOTREQD" Then
                                        ReasonForNonDeduction = "C"
                                    Else
                                        ReasonForNonDeduction = Trim(drDeductee.Item("ReasonForNonDeduction").ToString())
                                    End If
                                Case Else
                                    ReasonForNonDeduction = Trim(drDeductee.Item("ReasonForNonDeduction").ToString())
                            End Select


                            ' These totals run across all challans, not per challan. Val on
                            ' ToString turns a DBNull amount into 0.
                            F27A_NoOfDeducteeRecords = F27A_NoOfDeducteeRecords + 1
                            F27A_AmountOfpayment = F27A_AmountOfpayment + Val(drDeductee.Item("AmmountPaid").ToString())
                            F27A_TotalIncomeTaxDeducted = F27A_TotalIncomeTaxDeducted + Val(drDeductee.Item("TdsTotalTax").ToString())

                            ' The module-level copies are refreshed after every deductee, so they
                            ' hold the totals reached so far even if a later row throws.
                            g_F27A_NoOfDeducteeRecords = F27A_NoOfDeducteeRecords
                            g_F27A_AmountOfpayment = F27A_AmountOfpayment
                            g_F27A_TotalIncomeTaxDeducted = F27A_TotalIncomeTaxDeducted


                            ' k is not reset here, so AutoNum continues from whatever index k
                            ' already holds.
                            ReDim Preserve AutoNum(k)
                            AutoNum(k) = CInt(Val(drDeductee.Item("Reliefreturn")))
                            k = k + 1

                            ' In the older DD layout DeducteeCode passes through Val and Format
                            ' "0", so 01 is written as 1 and an empty code as 0. Amounts are
                            ' written to two decimals, so 1234.5 appears as 1234.50.
                            ' DateAmountPaid and DateTaxDeducted must both parse as dates for
                            ' every row.
                            y = y + 1
                            ' In the 2026 DD layout a TdsTotalTax of 0.004 is written as 0.00 and
                            ' leaves both dates empty, while 0.01 fills them. IIf still evaluates
                            ' the CDate calls either way. So DateTaxDeducted and the challan's
                            ' DateDeposit must parse even when their fields stay empty, and
                            ' DateAmountPaid must parse even for a nil challan.
                            DeducteeSNo_Deductee = DeducteeSNo_Deductee + 1

                            ' The 2026 DD layout puts the deductee serial before the challan
                            ' serial, while the older layout at 463 puts the challan serial first.
                            ' Swapping them links rows to the wrong challan.
                            If (ClsDLDataManager.gCurrentFinyear >= 2026) Then
                                ' When total tax rounds to zero, the deduction date and the
                                ' deposit date are left empty. For a nil challan the payment date
                                ' is the quarter-end date.
                                textWriter.WriteLine((y) & "^" & "DD" & "^" & "1" & "^" & DeducteeSNo_Deductee & "^" & DeducteeSNo_Challan & "^" & "O" & "^" & "^" & drDeductee.Item("PanNo").ToString() & "^" & drDeductee.Item("Name").ToString() & "^^^^^^" &
                                                      Trim(Convert.ToString(drDeductee.Item("SectionCode"))) & "^^^" & Convert.ToString(drDeductee.Item("IsTotalAmountDeposited")) & "^" &
                                                      IIf(m_DeductionCert = True, strDateDeposit_Challan, FormatDate_ddmmyyyy(CDate(drDeductee.Item("DateAmountPaid")))) & "^" & Format(Val(drDeductee.Item("AmmountPaid").ToString()), "0.00") & "^^^^" &
                                                      Format(Val(drDeductee.Item("TdsTotalTax").ToString()), "0.00") & "^" & Format(Val(drDeductee.Item("TdsTotalTax").ToString()), "0.00") & "^^" &
                                                      IIf(Val(Format(Val(drDeductee.Item("TdsTotalTax").ToString()), "0.00")) = 0, "", FormatDate_ddmmyyyy(CDate(drDeductee.Item("DateTaxDeducted")))) & "^^" &
                                                      IIf(Val(Format(Val(drDeductee.Item("TdsTotalTax").ToString()), "0.00")) = 0, "", FormatDate_ddmmyyyy(CDate(getChallanAttribute(ChallanSNo_Challan, "DateDeposit")))) & "^^^" &
                                                      Convert.ToString(drDeductee.Item("ReasonforNonDeduction")) & "^" & Convert.ToString(drDeductee.Item("CertificateNo")) & "^^^^^^^^^^^^")
                            Else
                                ' Up to 2012 the section code and certificate number are empty.
                                ' The DTAA rate, remittance nature, acknowledgement number and
                                ' country are empty only when both the form is not 27Q and the
                                ' year is 2012 or earlier.
                                textWriter.WriteLine((y) & "^" & "DD" & "^" & "1" & "^" & DeducteeSNo_Challan & "^" & DeducteeSNo_Deductee & "^" & "O" & "^" & Format(Val(drDeductee.Item("DeducteeCode").ToString()), "0") & "^" & "" & "^" & "" & "^" & drDeductee.Item("PanNo").ToString() & "^" & "" & "^" & drDeductee.Item("PanRefNo").ToString & "^" & drDeductee.Item("Name").ToString & "^" & Format(Val(drDeductee.Item("TdsAmount").ToString()), "0.00") & "^" & Format(Val(drDeductee.Item("TdsSurcharge").ToString()), "0.00") & "^" & Format(Val(drDeductee.Item("TdsCess").ToString()), "0.00") & "^" & Format(Val(drDeductee.Item("TdsTotalTax").ToString()), "0.00") & "^" & "" & "^" & Format(Val(drDeductee.Item("TdsTotalTax").ToString()), "0.00") & "^" & "" & "^" & "" & "^" & Format(Val(drDeductee.Item("AmmountPaid").ToString()), "0.00") & "^" & FormatDate_ddmmyyyy(CDate(drDeductee.Item("DateAmountPaid"))) & "^" & FormatDate_ddmmyyyy(CDate(drDeductee.Item("DateTaxDeducted"))) & "^" & IIf(m_DeductionCert = True, strDateDeposit_Challan, FormatDate_ddmmyyyy(CDate(getChallanAttribute(ChallanSNo_Challan, "DateDeposit")))) & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & Trim(ReasonForNonDeduction) & "^" & "" & "^" & "" & "^" & IIf(financialyearFilling <= 2012, "", Trim(Convert.ToString(drDeductee.Item("SectionCode")))) & "^" & IIf(financialyearFilling <= 2012, "", Convert.ToString(drDeductee.Item("CertificateNo"))) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2012, "", Convert.ToString(drDeductee.Item("TDSDTAARate"))) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2012, "", Convert.ToString(drDeductee.Item("Natureofremittance"))) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2012, "", Convert.ToString(drDeductee.Item("UNIACKNO"))) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2012, "", Convert.ToString(drDeductee.Item("CountryMade"))) & "^^^^^" & "^^^^^" & "^^^^^^")

                            End If

                        Loop
                        ' The reader is closed after its last row, before the next challan opens
                        ' its own.
                        drDeductee.Close()

                    End If

                Next
            Else

                ' The date follows the same quarter-end rule as at 319.
                strDateDeposit_Challan = ""

                strDateDeposit_Challan = financialyearFilling
                Select Case ReturnQuarter
                    Case 1
                        strDateDeposit_Challan = "3006" & financialyearFilling
                    Case 2
                        strDateDeposit_Challan = "3009" & financialyearFilling
                    Case 3
                        strDateDeposit_Challan = "3112" & financialyearFilling
                    Case 4
                        strDateDeposit_Challan = "3103" & (financialyearFilling + 1).ToString
                End Select

                ' The nil challan has serial 1, zero deductees and flag Y.
                y = y + 1
                DeducteeSNo_Challan = DeducteeSNo_Challan + 1

                ' The nil CD row is chosen by financialyearFilling alone. gCurrentFinyear, which
                ' picks the layout for real challans, plays no part here. y and the challan serial
                ' were each raised once just above.
                Select Case financialyearFilling
                    Case Is >= 2013
                        ' From 2012 the nil row carries a 0.00 fee field, matching 405. Before
                        ' 2012 that field is empty.
                        textWriter.WriteLine((y) & "^CD^1^1^0^Y^^^^^^^^^^^^" & strDateDeposit_Challan & "^^^^0.00^0.00^0.00^0.00^0.00^0.00^^0.00^0.00^0.00^0.00^0.00^0.00^0.00^^^^0.00^^")
                    ' For 2012 the nil row also carries 92B in the section-code position, which is
                    ' left empty from 2013.
                    Case 2012
                        textWriter.WriteLine((y) & "^CD^1^1^0^Y^^^^^^^^^^^^" & strDateDeposit_Challan & "^^^92B^0.00^0.00^0.00^0.00^0.00^0.00^^0.00^0.00^0.00^0.00^0.00^0.00^0.00^^^^0.00^^")
                    Case Else
                        textWriter.WriteLine((y) & "^CD^1^1^0^Y^^^^^^^^^^^^" & strDateDeposit_Challan & "^^^92B^0.00^0.00^0.00^0.00^0.00^0.00^^0.00^0.00^0.00^0.00^0.00^0.00^0.00^^^^^^")
                End Select

            End If

            ' Quarterfilling counts from 0, as the Quarterfilling + 1 = 4 test above shows, so 3
            ' is the fourth quarter. Salary detail rows are written only then.
            If Quarterfilling = 3 Then

                'ADDED ON 30/07/2024 

                Dim deductsno As Integer = 0
                ' deductssno numbers only the 94P employees and is shared with their P16 and P6A
                ' rows. deductsno numbers every employee who gets an SD or 94P row.
                Dim deductssno As Integer = 0
                Dim SalaryID As String = ""
                Dim employeefilter As String = ""

                ' Each employee is read by index i through getSalaryAttribute. A RecordCount of 0
                ' writes no salary detail, leaving only the challan section in a fourth-quarter
                ' file.
                For i As Integer = 0 To RecordCount - 1

                    Dim leasedfrom As String
                    ' The date literals are parsed with the current culture. They read as 1 April
                    ' and 31 March only under a day-first culture.
                    If getSalaryAttribute(i, "DateofJoining") > CDate("01/04/" & financialyearFilling) Then
                        ' A joining date after 1 April starts the period on that date, written as
                        ' ddmmyyyy. Otherwise the period starts on 1 April, written as 01042024
                        ' for year 2024.
                        leasedfrom = FormatDate_ddmmyyyy(CDate(getSalaryAttribute(i, "DateofJoining")))
                    Else
                        leasedfrom = "0104" & financialyearFilling
                    End If

                    Dim leasedto As String
                    ' Only a retirement strictly inside the year ends the period early. Otherwise
                    ' the period runs to 31 March of the next year, for example "31032025" for
                    ' year 2024.
                    If getSalaryAttribute(i, "RetirementDate") > CDate("01/04/" & financialyearFilling) And getSalaryAttribute(i, "RetirementDate") < CDate("31/03/" & financialyearFilling + 1) Then
                        leasedto = FormatDate_ddmmyyyy(CDate(getSalaryAttribute(i, "RetirementDate")))
                    Else
                        leasedto = "3103" & (financialyearFilling + 1)
                    End If

                    ' SalaryID keys the landlord, lender, superannuation, exemption and Chapter
                    ' VI-A lookups below, so every detail written for this employee is matched on
                    ' it.
                    SalaryID = getSalaryAttribute(i, "SalaryID")

                    ' Landlord ID and PAN are read by column position (5 and 4), so the column
                    ' order of fillingSalaryLandlord must not change.
                    Dim drllarr As DataRow() = fillingSalaryLandlord.Select("[Salaryid]='" & SalaryID & "'")
                    Dim SB24Q_Landlord As New System.Text.StringBuilder
                    ' Each array has four slots, filled from the landlord rows in the order Select
                    ' returns them. A fifth row for one SalaryID has no slot, so the assignment
                    ' raises IndexOutOfRangeException and the outer Catch ends the file. The
                    ' lender arrays below have the same four-entry limit.
                    Dim lLAID As String() = {"", "", "", ""}
                    Dim lLAPAN As String() = {"", "", "", ""}
                    lLAID(0) = ""
                    lLAID(1) = ""
                    lLAID(2) = ""
                    lLAID(3) = ""

                    lLAPAN(0) = ""
                    lLAPAN(1) = ""
                    lLAPAN(2) = ""
                    lLAPAN(3) = ""

                    If drllarr.Length > 0 Then

                        ' The block is the count, then four ID/PAN pairs, each field followed by a
                        ' caret: nine carets in all. Years before 2016 get empty pairs.
                        SB24Q_Landlord.Append(drllarr.Length & "^")

                        For ll As Integer = 0 To drllarr.Length() - 1

                            ' IDs and PANs are upper-cased when stored, so lower-case data is
                            ' written in capitals.
                            lLAID(ll) = drllarr(ll).ItemArray(5).ToString().ToUpper()
                            lLAPAN(ll) = drllarr(ll).ItemArray(4).ToString().ToUpper()

                        Next

                        ' From 2016, two landlords give the block 2^ID1^PAN1^ID2^PAN2^ followed by
                        ' four carets for the empty pairs. Before 2016 only the count is kept, and
                        ' every ID and PAN is blank.
                        SB24Q_Landlord.Append(IIf(financialyearFilling >= 2016, lLAID(0), "") & "^")
                        SB24Q_Landlord.Append(IIf(financialyearFilling >= 2016, lLAPAN(0), "") & "^")
                        SB24Q_Landlord.Append(IIf(financialyearFilling >= 2016, lLAID(1), "") & "^")
                        SB24Q_Landlord.Append(IIf(financialyearFilling >= 2016, lLAPAN(1), "") & "^")
                        SB24Q_Landlord.Append(IIf(financialyearFilling >= 2016, lLAID(2), "") & "^")
                        SB24Q_Landlord.Append(IIf(financialyearFilling >= 2016, lLAPAN(2), "") & "^")

                        SB24Q_Landlord.Append(IIf(financialyearFilling >= 2016, lLAID(3), "") & "^")
                        SB24Q_Landlord.Append(IIf(financialyearFilling >= 2016, lLAPAN(3), "") & "^")
                    Else

                        ' When there are no landlords the SD record does not use this builder. It
                        ' writes its own 0^^^^^^^^^ literal, so the count position reads 0.
                        SB24Q_Landlord.Append("^^^^^^^^^")

                    End If

                    'added on 06/04/2022 for fillingSalaryLender (page 3) space adjustment or blank ^ 
                    Dim drll2 As DataRow() = fillingSalaryLender.Select("[Salaryid]='" & SalaryID & "'")
                    Dim SB24Q_LandlordQ2 As New System.Text.StringBuilder()
                    Dim ll1LID As String() = {"", "", "", ""}
                    Dim ll1LPAN As String() = {"", "", "", ""}

                    ll1LID(0) = ""
                    ll1LID(1) = ""
                    ll1LID(2) = ""
                    ll1LID(3) = ""

                    ll1LPAN(0) = ""
                    ll1LPAN(1) = ""
                    ll1LPAN(2) = ""
                    ll1LPAN(3) = ""

                    If drll2.Length = 0 Then

                        ' With no lender the block is the flag N, a count of 0 and eight empty
                        ' fields, the same width as a filled block.
                        SB24Q_LandlordQ2.Append("N^0^^^^^^^^^")

                    Else
                        SB24Q_LandlordQ2.Append(IIf(drll2.Length > 0, "Y", "N"))

                        ' With one lender the block reads Y^1^ID^PAN^ plus six more carets. That
                        ' makes ten fields, the same width as the empty N^0^^^^^^^^^ literal.
                        SB24Q_LandlordQ2.Append("^" & drll2.Length & "^")

                        'Added on 06/04/2022 for fillingSalaryLender (page 3) space adjustment 
                        For ll12 As Integer = 0 To drll2.Length() - 1

                            ll1LID(ll12) = drll2(ll12).ItemArray(5).ToString().ToUpper()
                            ll1LPAN(ll12) = drll2(ll12).ItemArray(4).ToString().ToUpper()

                        Next

                        SB24Q_LandlordQ2.Append(IIf(financialyearFilling >= 2016, ll1LID(0), "") & "^")
                        SB24Q_LandlordQ2.Append(IIf(financialyearFilling >= 2016, ll1LPAN(0), "") & "^")
                        SB24Q_LandlordQ2.Append(IIf(financialyearFilling >= 2016, ll1LID(1), "") & "^")
                        SB24Q_LandlordQ2.Append(IIf(financialyearFilling >= 2016, ll1LPAN(1), "") & "^")
                        SB24Q_LandlordQ2.Append(IIf(financialyearFilling >= 2016, ll1LID(2), "") & "^")
                        SB24Q_LandlordQ2.Append(IIf(financialyearFilling >= 2016, ll1LPAN(2), "") & "^")

                        SB24Q_LandlordQ2.Append(IIf(financialyearFilling >= 2016, ll1LID(3), "") & "^")
                        SB24Q_LandlordQ2.Append(IIf(financialyearFilling >= 2016, ll1LPAN(3), "") & "^")
                    End If

                    'insert superannutaion 

                    Dim drsp As DataRow() = fillingSuperannuation.Select("[Salaryid]='" & SalaryID & "'")
                    Dim SB24Q_Superannutaion As New System.Text.StringBuilder()
                    Dim Totalperiodfixedamount As Decimal

                    ' One superannuation row gives the flag plus seven fields, the same width as
                    ' the empty "N^^^^^^^^". Each further row adds seven more fields and widens
                    ' the SD record.
                    If drsp.Length = 0 Then

                        ' Both branches start the total at 0. A VB local declared inside a loop
                        ' without an initializer keeps its value from the previous pass, so
                        ' without this one employee's superannuation would add to the next
                        ' employee's.
                        Totalperiodfixedamount = 0.0
                        SB24Q_Superannutaion.Append("N^^^^^^^^")

                    Else
                        Totalperiodfixedamount = 0.0
                        SB24Q_Superannutaion.Append(IIf(drsp.Length > 0, "Y", "N") & "^")

                        For ssp As Integer = 0 To drsp.Length() - 1

                            ' Columns 4 to 10 of each superannuation row become seven fields.
                            ' Column 4 is written as stored, columns 5 and 6 as ddmmyyyy dates,
                            ' column 7 to two decimals, column 8 to four decimals, and columns 9
                            ' and 10 to two decimals. Columns 5 and 6 must parse as dates in every
                            ' year, since IIf evaluates the CDate call even before 2016.
                            SB24Q_Superannutaion.Append(IIf(financialyearFilling >= 2016, drsp(ssp).ItemArray(4).ToString(), "") & "^")
                            SB24Q_Superannutaion.Append(IIf(financialyearFilling >= 2016, FormatDate_ddmmyyyy(CDate((drsp(ssp).ItemArray(5).ToString()))), "") & "^")
                            SB24Q_Superannutaion.Append(IIf(financialyearFilling >= 2016, FormatDate_ddmmyyyy(CDate(drsp(ssp).ItemArray(6).ToString())), "") & "^")
                            SB24Q_Superannutaion.Append(IIf(financialyearFilling >= 2016, Format(Val(drsp(ssp).ItemArray(7).ToString()), "0.00"), "") & "^")
                            SB24Q_Superannutaion.Append(IIf(financialyearFilling >= 2016, Format(Val(drsp(ssp).ItemArray(8).ToString()), "0.0000"), "") & "^")
                            SB24Q_Superannutaion.Append(IIf(financialyearFilling >= 2016, Format(Val(drsp(ssp).ItemArray(9).ToString()), "0.00"), "") & "^")
                            SB24Q_Superannutaion.Append(IIf(financialyearFilling >= 2016, Format(Val(drsp(ssp).ItemArray(10).ToString()), "0.00"), "") & "^")

                            ' Column 9 is summed after rounding to two decimals, so 1200.456 adds
                            ' 1200.46. This total is later added to tax deducted on the SD row.
                            Totalperiodfixedamount = Totalperiodfixedamount + Format(Val(drsp(ssp).ItemArray(9).ToString()), "0.00")

                        Next

                    End If


                    'Insert 16, Fill Section 10 & C6 data ***

                    Dim Allowexempt As Double = 0
                    Dim deathcumextra As Double = 0
                    Dim commute As Double = 0
                    Dim cashleavesalary10AA As Double = 0
                    Dim buildinghouserent As Double = 0
                    Dim exceptexempt As Double = 0
                    Dim ExemptSection As Double = 0
                    Dim othersal As Double = 0

                    ' Exemptions are matched on the exact ExemptSection text and the filing year,
                    ' and column 5 is summed. Any change to the stored wording drops the amount to
                    ' 0.
                    If ExemptSectionAllowDetails.Rows.Count > 0 Then

                        ' Travel concession amounts feed the first exemption field of the SD
                        ' record. From 2020, a zero total is written as an empty field under
                        ' regime115BAC Y and as 0.00 otherwise.
                        Dim drs10 As DataRow() = ExemptSectionAllowDetails.Select("[Salaryid]='" & SalaryID & "' and [Finyear]=" & financialyearFilling & " and [ExemptSection]='Travel concession or assistance under section 10(5)' ")

                        If drs10.Length > 0 Then

                            For dzz As Integer = 0 To drs10.Length - 1

                                ' Several rows with the same label are added together, so 5000 and
                                ' 3000 give 8000.
                                Allowexempt = Allowexempt + Val(drs10(dzz).ItemArray(5))

                            Next

                        End If

                        ' Gratuity feeds the second exemption field. It is written as 0.00
                        ' whenever the total is not positive, whatever the regime, so a negative
                        ' sum looks the same as zero.
                        drs10 = ExemptSectionAllowDetails.Select("[Salaryid]='" & SalaryID & "' and Finyear=" & financialyearFilling & " and ExemptSection='Death cum retirement gratuity under section 10(10)' ")

                        If drs10.Length > 0 Then

                            For dzz As Integer = 0 To drs10.Length - 1

                                deathcumextra = deathcumextra + Val(drs10(dzz).ItemArray(5))

                            Next

                        End If

                        ' Commuted pension feeds the third exemption field and follows the same
                        ' 0.00 rule as gratuity.
                        drs10 = ExemptSectionAllowDetails.Select("[Salaryid]='" & SalaryID & "' and Finyear=" & financialyearFilling & " and ExemptSection='Commuted value of pension under section 10(10A)' ")

                        If drs10.Length > 0 Then

                            For dzz As Integer = 0 To drs10.Length - 1

                                commute = commute + Val(drs10(dzz).ItemArray(5))

                            Next

                        End If

                        ' Leave encashment feeds the fourth exemption field, again written as 0.00
                        ' when not positive.
                        drs10 = ExemptSectionAllowDetails.Select("[Salaryid]='" & SalaryID & "' and Finyear=" & financialyearFilling & " and ExemptSection='Cash equivalent of leave salary encashment under section 10(10AA)' ")

                        If drs10.Length > 0 Then

                            For dzz As Integer = 0 To drs10.Length - 1

                                cashleavesalary10AA = cashleavesalary10AA + Val(drs10(dzz).ItemArray(5))

                            Next

                        End If

                        ' The buildinghouserent total feeds the fifth exemption field. Like the
                        ' travel amount, from 2020 it is written empty rather than 0.00 when it is
                        ' zero under regime115BAC Y.
                        drs10 = ExemptSectionAllowDetails.Select("[Salaryid]='" & SalaryID & "' and Finyear=" & financialyearFilling & " and ExemptSection='House rent allowance under section 10(13A)' ")

                        If drs10.Length > 0 Then

                            For dzz As Integer = 0 To drs10.Length - 1

                                buildinghouserent = buildinghouserent + Val(drs10(dzz).ItemArray(5))

                            Next

                        End If

                        ' Other section 10 exemptions feed the sixth field, written as 0.00 when
                        ' not positive.
                        drs10 = ExemptSectionAllowDetails.Select("[Salaryid]='" & SalaryID & "' and Finyear=" & financialyearFilling & " and ExemptSection='Amount of any other exemption under section 10' ")

                        If drs10.Length > 0 Then

                            For dzz As Integer = 0 To drs10.Length - 1

                                exceptexempt = exceptexempt + Val(drs10(dzz).ItemArray(5))

                            Next

                        End If

                        ' othersal is written only in the SD layouts from 2023, after the regime
                        ' flag. The 2018 to 2022 layouts do not include it, even though it is
                        ' still summed here.
                        drs10 = ExemptSectionAllowDetails.Select("[Salaryid]='" & SalaryID & "' and Finyear=" & financialyearFilling & " and ExemptSection='Other special allowances under section 10(14)' ")

                        If drs10.Length > 0 Then

                            For dzz As Integer = 0 To drs10.Length - 1

                                othersal = othersal + Val(drs10(dzz).ItemArray(5))

                            Next

                        End If

                    End If

                    ' Only employees with a positive fld1a get an SD or 94P row and its S16/C6A
                    ' rows. Others are skipped without using a serial.
                    If Val(getSalaryAttribute(i, "fld1a")) > 0 Then

                        ' y rises before the SD or 94P row, and every S16, P16, C6A and P6A row
                        ' below raises it again. The record number therefore keeps counting
                        ' through the employee's detail rows.
                        y = y + 1
                        ' deductsno is advanced before the IsSalary split, so it also counts
                        ' employees written as 94P. SD serials then skip those positions.
                        deductsno = deductsno + 1
                        ' AutoNumSD is sized to the employee index, but it is filled only when
                        ' prodname is not "TDS".
                        ReDim Preserve AutoNumSD(i)

                        ' ECESS is rounded to two decimals before use, so 1234.567 becomes
                        ' 1234.57, both in the cess field and inside twelveplus. The only effect
                        ' of the prodname test is whether RowNo is read into AutoNumSD.
                        Dim ECESSER As Double = 0.0
                        If prodname = "TDS" Then
                            ECESSER = Format(Val(getSalaryAttribute(i, "ECESS")), "0.00")
                        Else
                            ' An empty RowNo stores 0. Other text goes through implicit conversion
                            ' to Integer, so a non-numeric RowNo raises an exception and ends the
                            ' file through the outer Catch.
                            AutoNumSD(i) = IIf(getSalaryAttribute(i, "RowNo") = "", 0, getSalaryAttribute(i, "RowNo"))
                            ECESSER = Format(Val(getSalaryAttribute(i, "ECESS")), "0.00")
                        End If

                        ' twelveplus is tax on income plus surcharge plus cess minus relief. For
                        ' example 50000 + 0 + 2000 − 5000 = 47000.
                        Dim twelveplus As Double = ((Val(getSalaryAttribute(i, "Fld12")) + Val(getSalaryAttribute(i, "Surcharge")) + ECESSER) - Val(getSalaryAttribute(i, "Fld13III")))

                        Dim countchap As Integer = countChapVIA(SalaryID)
                        ' regime115BAC is compared with Y exactly. Under Y, a zero travel or house
                        ' rent allowance exemption is written empty, while the other exemptions
                        ' still read 0.00. From 2023 the regime flag field is written inverted: Y
                        ' as N, and anything else as Y.
                        Dim regime115BAC As String = getSalaryAttribute(i, "regime115BAC")

                        ' CBool needs a value like "True" or "False". An empty IsSalary throws
                        ' InvalidCast and ends the file through the outer Catch.
                        Dim isSalaryC As Boolean = CBool(getSalaryAttribute(i, "IsSalary"))

                        ' The year tests run newest first and use >=, so a new layout must be
                        ' inserted above the one it replaces.
                        If financialyearFilling >= 2024 Then

                            ' In the SD row gross salary is fLD1a + fLD1b + fLD1c + PrvEmpAmt, so
                            ' 500000, 20000, 0 and 100000 give 620000.00. The Chapter VI-A
                            ' non-others sum is capped at 150000, so 180000 is written as
                            ' 150000.00. From 2018 the deduction field adds Fld337A to Fld4b and
                            ' Fld4c.
                            If isSalaryC Then
                                ' Tax deducted here is Fld16 + Fld388A + PrvTaxDed + the
                                ' superannuation total, and the next field is twelveplus minus
                                ' that. With 47000, 30000, 0, 10000 and 0 the result is 7000.
                                textWriter.WriteLine((y) & "^" & "SD" & "^" & "1" & "^" & deductsno & "^" & "A" & "^" & "" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "PanRefNo") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" & leasedfrom & "^" & leasedto & "^" &
                                    Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) + Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & "^" & countSECTION16(i) & "^" &
                                    Format(IIf(financialyearFilling >= 2018, Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "Fld337A")), Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c"))), "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "HPIncome")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" & Format(countChapVIA2018(SalaryID), "0") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld12")) + Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(twelveplus, "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld16")) + Val(Val(getSalaryAttribute(i, "Fld388A")) + Val(getSalaryAttribute(i, "PrvTaxDed")) + Totalperiodfixedamount), "0.00") & "^" &
                                    Format(twelveplus - Val(getSalaryAttribute(i, "Fld16")) - Val(Val(getSalaryAttribute(i, "Fld388A")) + Val(getSalaryAttribute(i, "PrvTaxDed")) + Totalperiodfixedamount), "0.00") & "^" &
                                    Format(IIf(Val(SumChapVIANonOthers2018(SalaryID)) > 150000, 150000, Val(SumChapVIANonOthers2018(SalaryID))), "0.00") & "^^^" &
                                    Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(Val(Val(getSalaryAttribute(i, "PrvTaxDed"))), "0.00") & "^" &
                                    IIf(getSalaryAttribute(i, "PAN").ToString.ToUpper = "PANINVALID", "Y", getSalaryAttribute(i, "PanFur")) & "^" & IIf(drllarr.Length > 0, "Y", "N") & "^" &
                                    IIf(drllarr.Length > 0 And financialyearFilling >= 2016, SB24Q_Landlord.ToString, "0^^^^^^^^^") & IIf(drll2.Length > 0 And financialyearFilling >= 2016, SB24Q_LandlordQ2.ToString, "N^0^^^^^^^^^") & IIf(drsp.Length > 0 And financialyearFilling >= 2016, SB24Q_Superannutaion.ToString, "N^^^^^^^^") &
                                    Format(Val(getSalaryAttribute(i, "fLD1a")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "fLD1b")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "fLD1c")), "0.00") & "^" &
                                    IIf(Val(Allowexempt) > 0, Format(Val(Allowexempt), "0.00"), IIf(regime115BAC = "Y", "", "0.00")) & "^" & IIf(Val(deathcumextra) > 0, Format(Val(deathcumextra), "0.00"), "0.00") & "^" & IIf(Val(commute) > 0, Format(Val(commute), "0.00"), "0.00") & "^" & IIf(Val(cashleavesalary10AA) > 0, Format(Val(cashleavesalary10AA), "0.00"), "0.00") & "^" &
                                    IIf(Val(buildinghouserent) > 0, Format(Val(buildinghouserent), "0.00"), IIf(regime115BAC = "Y", "", "0.00")) & "^" & IIf(Val(exceptexempt) > 0, Format(Val(exceptexempt), "0.00"), "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "fLD2")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "OtherSource1922B")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" &
                                    IIf(getSalaryAttribute(i, "regime115BAC") = "Y", "N", "Y") & "^" & Format(othersal, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld388A")), "0.00") & "^^^^^^^")
                            Else
                                ' deductssno rises only for 94P employees, so the first 94P row
                                ' gets 1 even after several SD rows, while deductsno has already
                                ' counted this employee. The 94P deduction field adds Fld4c and
                                ' Fld337A but not Fld4b.
                                deductssno = deductssno + 1
                                ' A 94P row has its own serial deductssno, which numbers the P16
                                ' and P6A rows below.
                                textWriter.WriteLine((y) & "^" & "94P" & "^" & "1" & "^" & deductssno & "^" & "A" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" &
                                    IIf(getSalaryAttribute(i, "regime115BAC") = "Y", "N", "Y") & "^" & Format(Val(getSalaryAttribute(i, "fLD1a")), "0.00") & "^" & countSECTION16(i) & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "fld337A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld7")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" &
                                    Format(Val(getSalaryAttribute(i, "CapVI")), "0.00") & "^" & Format(countChapVIA2018(SalaryID), "0") & "^" & Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld12")) + Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld17")), "0.00") & "^")
                            End If

                        ElseIf financialyearFilling >= 2023 Then

                            'changed for page 3 space adjustments - 06/04/2022  
                            If isSalaryC Then
                                ' Same as the 2024 layout except Fld388A is not added to tax
                                ' deducted, and one more trailing empty field follows.
                                textWriter.WriteLine((y) & "^" & "SD" & "^" & "1" & "^" & deductsno & "^" & "A" & "^" & "" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "PanRefNo") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" & leasedfrom & "^" & leasedto & "^" &
                                    Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) + Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & "^" & countSECTION16(i) & "^" &
                                    Format(IIf(financialyearFilling >= 2018, Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "Fld337A")), Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c"))), "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "HPIncome")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" & Format(countChapVIA2018(SalaryID), "0") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld12")) + Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(twelveplus, "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld16")) + Val(Val(getSalaryAttribute(i, "PrvTaxDed")) + Totalperiodfixedamount), "0.00") & "^" &
                                    Format(twelveplus - Val(getSalaryAttribute(i, "Fld16")) - Val(Val(getSalaryAttribute(i, "PrvTaxDed")) + Totalperiodfixedamount), "0.00") & "^" &
                                    Format(IIf(Val(SumChapVIANonOthers2018(SalaryID)) > 150000, 150000, Val(SumChapVIANonOthers2018(SalaryID))), "0.00") & "^^^" &
                                    Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(Val(Val(getSalaryAttribute(i, "PrvTaxDed"))), "0.00") & "^" &
                                    IIf(getSalaryAttribute(i, "PAN").ToString.ToUpper = "PANINVALID", "Y", getSalaryAttribute(i, "PanFur")) & "^" & IIf(drllarr.Length > 0, "Y", "N") & "^" &
                                    IIf(drllarr.Length > 0 And financialyearFilling >= 2016, SB24Q_Landlord.ToString, "0^^^^^^^^^") & IIf(drll2.Length > 0 And financialyearFilling >= 2016, SB24Q_LandlordQ2.ToString, "N^0^^^^^^^^^") & IIf(drsp.Length > 0 And financialyearFilling >= 2016, SB24Q_Superannutaion.ToString, "N^^^^^^^^") &
                                    Format(Val(getSalaryAttribute(i, "fLD1a")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "fLD1b")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "fLD1c")), "0.00") & "^" &
                                    IIf(Val(Allowexempt) > 0, Format(Val(Allowexempt), "0.00"), IIf(regime115BAC = "Y", "", "0.00")) & "^" & IIf(Val(deathcumextra) > 0, Format(Val(deathcumextra), "0.00"), "0.00") & "^" & IIf(Val(commute) > 0, Format(Val(commute), "0.00"), "0.00") & "^" & IIf(Val(cashleavesalary10AA) > 0, Format(Val(cashleavesalary10AA), "0.00"), "0.00") & "^" &
                                    IIf(Val(buildinghouserent) > 0, Format(Val(buildinghouserent), "0.00"), IIf(regime115BAC = "Y", "", "0.00")) & "^" & IIf(Val(exceptexempt) > 0, Format(Val(exceptexempt), "0.00"), "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "fLD2")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "OtherSource1922B")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" &
                                    IIf(getSalaryAttribute(i, "regime115BAC") = "Y", "N", "Y") & "^" & Format(othersal, "0.00") & "^^^^^^^^")
                            Else
                                ' The 2023 94P row matches the 2024 one field for field.
                                deductssno = deductssno + 1
                                textWriter.WriteLine((y) & "^" & "94P" & "^" & "1" & "^" & deductssno & "^" & "A" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" &
                                    IIf(getSalaryAttribute(i, "regime115BAC") = "Y", "N", "Y") & "^" & Format(Val(getSalaryAttribute(i, "fLD1a")), "0.00") & "^" & countSECTION16(i) & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "fld337A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld7")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" &
                                    Format(Val(getSalaryAttribute(i, "CapVI")), "0.00") & "^" & Format(countChapVIA2018(SalaryID), "0") & "^" & Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld12")) + Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld17")), "0.00") & "^")
                            End If

                        ElseIf financialyearFilling >= 2021 Then

                            'changed for page 3 space adjustments - 06/04/2022 
                            If isSalaryC Then
                                ' In 2021 and 2022 regime115BAC is written as stored, not inverted
                                ' as from 2023.
                                textWriter.WriteLine((y) & "^" & "SD" & "^" & "1" & "^" & deductsno & "^" & "A" & "^" & "" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "PanRefNo") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" & leasedfrom & "^" & leasedto & "^" &
                                    Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) + Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & "^" & countSECTION16(i) & "^" &
                                    Format(IIf(financialyearFilling >= 2018, Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "Fld337A")), Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c"))), "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "HPIncome")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" & Format(countChapVIA2018(SalaryID), "0") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld12")) + Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(twelveplus, "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld16")) + Val(Val(getSalaryAttribute(i, "PrvTaxDed")) + Totalperiodfixedamount), "0.00") & "^" &
                                    Format(twelveplus - Val(getSalaryAttribute(i, "Fld16")) - Val(Val(getSalaryAttribute(i, "PrvTaxDed")) + Totalperiodfixedamount), "0.00") & "^" &
                                    Format(IIf(Val(SumChapVIANonOthers2018(SalaryID)) > 150000, 150000, Val(SumChapVIANonOthers2018(SalaryID))), "0.00") & "^^^" &
                                    Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(Val(Val(getSalaryAttribute(i, "PrvTaxDed"))), "0.00") & "^" &
                                    IIf(getSalaryAttribute(i, "PAN").ToString.ToUpper = "PANINVALID", "Y", getSalaryAttribute(i, "PanFur")) & "^" & IIf(drllarr.Length > 0, "Y", "N") & "^" &
                                    IIf(drllarr.Length > 0 And financialyearFilling >= 2016, SB24Q_Landlord.ToString, "0^^^^^^^^^") & IIf(drll2.Length > 0 And financialyearFilling >= 2016, SB24Q_LandlordQ2.ToString, "N^0^^^^^^^^^") & IIf(drsp.Length > 0 And financialyearFilling >= 2016, SB24Q_Superannutaion.ToString, "N^^^^^^^^") &
                                    Format(Val(getSalaryAttribute(i, "fLD1a")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "fLD1b")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "fLD1c")), "0.00") & "^" &
                                    IIf(Val(Allowexempt) > 0, Format(Val(Allowexempt), "0.00"), IIf(regime115BAC = "Y", "", "0.00")) & "^" & IIf(Val(deathcumextra) > 0, Format(Val(deathcumextra), "0.00"), "0.00") & "^" & IIf(Val(commute) > 0, Format(Val(commute), "0.00"), "0.00") & "^" & IIf(Val(cashleavesalary10AA) > 0, Format(Val(cashleavesalary10AA), "0.00"), "0.00") & "^" &
                                    IIf(Val(buildinghouserent) > 0, Format(Val(buildinghouserent), "0.00"), IIf(regime115BAC = "Y", "", "0.00")) & "^" & IIf(Val(exceptexempt) > 0, Format(Val(exceptexempt), "0.00"), "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "fLD2")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "OtherSource1922B")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" &
                                    getSalaryAttribute(i, "regime115BAC") & "^^^^^^^^^")
                            Else
                                ' In 2021 and 2022 the 94P row writes regime115BAC as stored, like
                                ' the SD row of those years; later years invert it.
                                deductssno = deductssno + 1
                                textWriter.WriteLine((y) & "^" & "94P" & "^" & "1" & "^" & deductssno & "^" & "A" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" &
                                    getSalaryAttribute(i, "regime115BAC") & "^" & Format(Val(getSalaryAttribute(i, "fLD1a")), "0.00") & "^" & countSECTION16(i) & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "fld337A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld7")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^^" &
                                    Format(Val(getSalaryAttribute(i, "CapVI")), "0.00") & "^" & Format(countChapVIA2018(SalaryID), "0") & "^" & Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld12")) + Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" &
                                    Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld17")), "0.00") & "^")
                            End If

                        ElseIf financialyearFilling >= 2020 Then

                            ' From 2020 back there is no 94P split, so every employee gets an SD
                            ' row whatever IsSalary holds.
                            textWriter.WriteLine((y) & "^" & "SD" & "^" & "1" & "^" & deductsno & "^" & "A" & "^" & "" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "PanRefNo") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" & leasedfrom & "^" & leasedto & "^" &
                                Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) + Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & "^" & countSECTION16(i) & "^" &
                                Format(IIf(financialyearFilling >= 2018, Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "Fld337A")), Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c"))), "0.00") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "HPIncome")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" & Format(countChapVIA2018(SalaryID), "0") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld12")) + Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(twelveplus, "0.00") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld16")) + Val(Val(getSalaryAttribute(i, "PrvTaxDed")) + Totalperiodfixedamount), "0.00") & "^" &
                                Format(twelveplus - Val(getSalaryAttribute(i, "Fld16")) - Val(Val(getSalaryAttribute(i, "PrvTaxDed")) + Totalperiodfixedamount), "0.00") & "^" &
                                Format(IIf(Val(SumChapVIANonOthers2018(SalaryID)) > 150000, 150000, Val(SumChapVIANonOthers2018(SalaryID))), "0.00") & "^^^" &
                                Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(Val(Val(getSalaryAttribute(i, "PrvTaxDed"))), "0.00") & "^" &
                                IIf(getSalaryAttribute(i, "PAN").ToString.ToUpper = "PANINVALID", "Y", getSalaryAttribute(i, "PanFur")) & "^" & IIf(drllarr.Length > 0, "Y", "N") & "^" &
                                IIf(drllarr.Length > 0 And financialyearFilling >= 2016, SB24Q_Landlord.ToString, "0^^^^^^^^^") & IIf(drll2.Length > 0 And financialyearFilling >= 2016, SB24Q_LandlordQ2.ToString, "N^0^^^^^^^^^") & IIf(drsp.Length > 0 And financialyearFilling >= 2016, SB24Q_Superannutaion.ToString, "N^^^^^^^^") &
                                Format(Val(getSalaryAttribute(i, "fLD1a")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "fLD1b")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "fLD1c")), "0.00") & "^" &
                                IIf(Val(Allowexempt) > 0, Format(Val(Allowexempt), "0.00"), IIf(regime115BAC = "Y", "", "0.00")) & "^" & IIf(Val(deathcumextra) > 0, Format(Val(deathcumextra), "0.00"), "0.00") & "^" & IIf(Val(commute) > 0, Format(Val(commute), "0.00"), "0.00") & "^" & IIf(Val(cashleavesalary10AA) > 0, Format(Val(cashleavesalary10AA), "0.00"), "0.00") & "^" &
                                IIf(Val(buildinghouserent) > 0, Format(Val(buildinghouserent), "0.00"), IIf(regime115BAC = "Y", "", "0.00")) & "^" & IIf(Val(exceptexempt) > 0, Format(Val(exceptexempt), "0.00"), "0.00") & "^" &
                                Format(Val(getSalaryAttribute(i, "fLD2")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "OtherSource1922B")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" &
                                getSalaryAttribute(i, "regime115BAC") & "^^^^^^^^^")

                        ElseIf financialyearFilling >= 2018 Then

                            ' In 2018 and 2019 the exemption fields are always written as numbers,
                            ' and no regime column exists.
                            textWriter.WriteLine((y) & "^" & "SD" & "^" & "1" & "^" & deductsno & "^" & "A" & "^" & "" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "PanRefNo") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" & leasedfrom & "^" & leasedto & "^" &
                                Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) + Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & "^" & countSECTION16(i) & "^" &
                                Format(IIf(financialyearFilling >= 2018, Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "Fld337A")), Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c"))), "0.00") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "HPIncome")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" & Format(countChapVIA2018(SalaryID), "0") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld12")) + Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(twelveplus, "0.00") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld16")) + Val(Val(getSalaryAttribute(i, "PrvTaxDed")) + Totalperiodfixedamount), "0.00") & "^" &
                                Format(twelveplus - Val(getSalaryAttribute(i, "Fld16")) - Val(Val(getSalaryAttribute(i, "PrvTaxDed")) + Totalperiodfixedamount), "0.00") & "^" &
                                Format(IIf(Val(SumChapVIANonOthers2018(SalaryID)) > 150000, 150000, Val(SumChapVIANonOthers2018(SalaryID))), "0.00") & "^^^" &
                                Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(Val(Val(getSalaryAttribute(i, "PrvTaxDed"))), "0.00") & "^" &
                                IIf(getSalaryAttribute(i, "PAN").ToString.ToUpper = "PANINVALID", "Y", getSalaryAttribute(i, "PanFur")) & "^" & IIf(drllarr.Length > 0, "Y", "N") & "^" &
                                IIf(drllarr.Length > 0 And financialyearFilling >= 2016, SB24Q_Landlord.ToString, "0^^^^^^^^^") & IIf(drll2.Length > 0 And financialyearFilling >= 2016, SB24Q_LandlordQ2.ToString, "N^0^^^^^^^^^") & IIf(drsp.Length > 0 And financialyearFilling >= 2016, SB24Q_Superannutaion.ToString, "N^^^^^^^^") &
                                Format(Val(getSalaryAttribute(i, "fLD1a")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "fLD1b")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "fLD1c")), "0.00") & "^" &
                                Format(Val(Allowexempt), "0.00") & "^" & Format(Val(deathcumextra), "0.00") & "^" & Format(Val(commute), "0.00") & "^" & Format(Val(cashleavesalary10AA), "0.00") & "^" & Format(Val(buildinghouserent), "0.00") & "^" & Format(Val(exceptexempt), "0.00") & "^" &
                                Format(Val(getSalaryAttribute(i, "fLD2")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "OtherSource1922B")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Rebate87A")), "0.00") & "^^" & "^^^^^^^^")

                        ElseIf financialyearFilling = 2016 Or financialyearFilling = 2017 Then

                            ' In 2016 and 2017 gross salary is net of fLD2. Fld7 takes the place
                            ' of HPIncome, and the exemption breakdown is left empty.
                            textWriter.WriteLine((y) & "^" & "SD" & "^" & "1" & "^" & deductsno & "^" & "A" & "^" & "" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "PanRefNo") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" & leasedfrom & "^" & leasedto & "^" &
                                Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) - Val(getSalaryAttribute(i, "fLD2")) + Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & "^" & countSECTION16(i) & "^" &
                                Format(IIf(financialyearFilling >= 2018, Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "Fld337A")), Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c"))), "0.00") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld7")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" & Format(countChapVIA(SalaryID), "0") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld12")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(twelveplus, "0.00") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld16")) + Val(getSalaryAttribute(i, "PrvTaxDed") + Totalperiodfixedamount), "0.00") & "^" &
                                Format(twelveplus - Val(getSalaryAttribute(i, "Fld16")) - Val(getSalaryAttribute(i, "PrvTaxDed") + Totalperiodfixedamount), "0.00") & "^^^^" &
                                Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) - Val(getSalaryAttribute(i, "fLD2")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "PrvTaxDed")), "0.00") & "^" &
                                IIf(getSalaryAttribute(i, "PAN").ToString.ToUpper = "PANINVALID", "Y", getSalaryAttribute(i, "PanFur")) & "^" & IIf(drllarr.Length > 0, "Y", "N") & "^" &
                                IIf(drllarr.Length > 0 And financialyearFilling >= 2016, SB24Q_Landlord.ToString, "0^^^^^^^^^") & IIf(drll2.Length > 0 And financialyearFilling >= 2016, SB24Q_LandlordQ2.ToString, "N^0^^^^^^^^^") & IIf(drsp.Length > 0 And financialyearFilling >= 2016, SB24Q_Superannutaion.ToString, "N^^^^^^^^") &
                                "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^^" & "^^^^^^^^")

                        ElseIf financialyearFilling = 2013 Or financialyearFilling = 2014 Or financialyearFilling = 2015 Then

                            ' From 2013 to 2015 the landlord, lender and superannuation blocks are
                            ' written as fixed empty fields with N flags.
                            textWriter.WriteLine((y) & "^" & "SD" & "^" & "1" & "^" & deductsno & "^" & "A" & "^" & "" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "PanRefNo") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" & leasedfrom & "^" & leasedto & "^" &
                                Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) - Val(getSalaryAttribute(i, "fLD2")) + Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & "^" & countSECTION16(i) & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")), "0.00") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld7")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" & Format(countChapVIA(SalaryID), "0") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld12")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(twelveplus, "0.00") & "^" &
                                Format(Val(getSalaryAttribute(i, "Fld16")) + Val(getSalaryAttribute(i, "PrvTaxDed") + Totalperiodfixedamount), "0.00") & "^" &
                                Format(twelveplus - Val(getSalaryAttribute(i, "Fld16")) - Val(getSalaryAttribute(i, "PrvTaxDed") + Totalperiodfixedamount), "0.00") & "^^^^" &
                                Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) - Val(getSalaryAttribute(i, "fLD2")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "PrvEmpAmt")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "PrvTaxDed")), "0.00") & "^" &
                                IIf(getSalaryAttribute(i, "PAN").ToString.ToUpper = "PANINVALID", "Y", getSalaryAttribute(i, "PanFur")) & "^^^^^^^^^^^^^^^^^^^^^N^^^^^^^^" &
                                "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^" & "^^" & "^^^^^^^^")

                        ElseIf financialyearFilling = 2010 Or financialyearFilling = 2011 Or financialyearFilling = 2012 Then
                            ' From 2010 to 2012 neither previous-employer nor superannuation
                            ' amounts enter the totals.
                            textWriter.WriteLine((y) & "^" & "SD" & "^" & "1" & "^" & deductsno & "^" & "A" & "^" & "" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "PanRefNo") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" & leasedfrom & "^" & leasedto & "^" & Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) - Val(getSalaryAttribute(i, "fLD2")), "0.00") & "^" & "^" & countSECTION16(i) & "^" & Format(Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld7")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" & Format(countChapVIA(SalaryID), "0") & "^" & Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld12")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(twelveplus, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(twelveplus - Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^")

                        Else
                            ' Years before 2010 land here. The row is the same as the 2010 to 2012
                            ' layout: gross salary net of fLD2, and no previous-employer or
                            ' superannuation amounts.
                            textWriter.WriteLine((y) & "^" & "SD" & "^" & "1" & "^" & deductsno & "^" & "A" & "^" & "" & "^" & getSalaryAttribute(i, "PAN") & "^" & getSalaryAttribute(i, "PanRefNo") & "^" & getSalaryAttribute(i, "FirstName") & "^" & Address(i, financialyearFilling) & "^" & leasedfrom & "^" & leasedto & "^" & Format(Val(getSalaryAttribute(i, "fLD1a")) + Val(getSalaryAttribute(i, "fLD1b")) + Val(getSalaryAttribute(i, "fLD1c")) - Val(getSalaryAttribute(i, "fLD2")), "0.00") & "^" & "^" & countSECTION16(i) & "^" & Format(Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld6")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld7")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld8")), "0.00") & "^" & "^" & Format(countChapVIA(SalaryID), "0") & "^" & Format(Val(getSalaryAttribute(i, "Fld10")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld11")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld12")), "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Surcharge")), "0.00") & "^" & Format(ECESSER, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld13III")), "0.00") & "^" & Format(twelveplus, "0.00") & "^" & Format(Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^" & Format(twelveplus - Val(getSalaryAttribute(i, "Fld16")), "0.00") & "^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^")
                        End If

                        ' salcnt numbers this employee's S16 or P16 rows from 1. It is reset again
                        ' before the Chapter VI-A rows, so those rows are numbered separately.
                        Dim salcnt As Integer = 0

                        ' The choice between S16 and P16 follows IsSalary in every year. Each row
                        ' is numbered from 1 within the employee and carries that employee's
                        ' serial.
                        If isSalaryC Then

                            ' Each deduction gets its own row only when it is positive, in the
                            ' order 16(ii), 16(iii), 16(ia). For example, with Fld4b 2500, Fld4c 0
                            ' and fld337A 50000 in a year after 2017, two rows are written: 16(ii)
                            ' with salcnt 1 and 16(ia) with salcnt 2.
                            If (Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "fld337A"))) > 0 Then

                                If Val(getSalaryAttribute(i, "Fld4b")) > 0 Then

                                    y = y + 1
                                    salcnt = salcnt + 1
                                    textWriter.WriteLine((y) & "^" & "S16" & "^" & "1" & "^" & deductsno & "^" & salcnt & "^" & "16(ii)" & "^" & Format(Val(getSalaryAttribute(i, "Fld4b")), "0.00") & "^")

                                End If

                                If Val(getSalaryAttribute(i, "Fld4c")) > 0 Then

                                    y = y + 1
                                    salcnt = salcnt + 1
                                    textWriter.WriteLine((y) & "^" & "S16" & "^" & "1" & "^" & deductsno & "^" & salcnt & "^" & "16(iii)" & "^" & Format(Val(getSalaryAttribute(i, "Fld4c")), "0.00") & "^")

                                End If

                                ' 16(ia) rows exist only after 2017.
                                If financialyearFilling > 2017 Then

                                    If Val(getSalaryAttribute(i, "fld337A")) > 0 Then

                                        y = y + 1
                                        salcnt = salcnt + 1
                                        textWriter.WriteLine((y) & "^" & "S16" & "^" & "1" & "^" & deductsno & "^" & salcnt & "^" & "16(ia)" & "^" & Format(Val(getSalaryAttribute(i, "fld337A")), IIf(regime115BAC = "Y", "0.00", "0.00")) & "^")

                                    End If

                                End If

                            End If

                        Else

                            ' P16 rows carry deductssno, the serial used on 94P rows, in place of
                            ' deductsno.
                            If (Val(getSalaryAttribute(i, "Fld4b")) + Val(getSalaryAttribute(i, "Fld4c")) + Val(getSalaryAttribute(i, "fld337A"))) > 0 Then

                                If Val(getSalaryAttribute(i, "Fld4b")) > 0 Then

                                    y = y + 1
                                    salcnt = salcnt + 1
                                    textWriter.WriteLine((y) & "^" & "P16" & "^" & "1" & "^" & deductssno & "^" & salcnt & "^" & "16(ii)" & "^" & Format(Val(getSalaryAttribute(i, "Fld4b")), "0.00") & "^")

                                End If

                                If Val(getSalaryAttribute(i, "Fld4c")) > 0 Then

                                    y = y + 1
                                    salcnt = salcnt + 1
                                    textWriter.WriteLine((y) & "^" & "P16" & "^" & "1" & "^" & deductssno & "^" & salcnt & "^" & "16(iii)" & "^" & Format(Val(getSalaryAttribute(i, "Fld4c")), "0.00") & "^")

                                End If

                                If financialyearFilling > 2017 Then

                                    If Val(getSalaryAttribute(i, "fld337A")) > 0 Then

                                        y = y + 1
                                        salcnt = salcnt + 1
                                        textWriter.WriteLine((y) & "^" & "P16" & "^" & "1" & "^" & deductssno & "^" & salcnt & "^" & "16(ia)" & "^" & Format(Val(getSalaryAttribute(i, "fld337A")), "0.00") & "^")

                                    End If

                                End If

                            End If

                        End If

                        If Not isSalaryC Then

                            If financialyearFilling >= 2021 Then

                                'NEW FILING SCHEME AMENDMENT 05AUG2022

                                For Each drChap As DataRow In ChapviaDetails.Rows

                                    ' Rows with section "others" get Order1 200 and the table is
                                    ' rebuilt in Order1 order. Those rows then come after any row
                                    ' with a lower Order1.
                                    If drChap("sec").ToString.ToLower = "others" Then
                                        drChap("Order1") = 200

                                    End If
                                Next
                                Dim dv As DataView = New DataView(ChapviaDetails)
                                dv.Sort = "Order1 ASC"
                                ' ChapviaDetails is replaced by the sorted copy, so the new order
                                ' holds for every later employee too.
                                ChapviaDetails = dv.ToTable

                            End If

                        End If

                        'NEW FILING SCHEME AMENDMENT 05AUG2022

                        If financialyearFilling >= 2021 Then

                            ' salcnt restarts, so C6A or P6A rows are numbered from 1, separately
                            ' from the S16 or P16 rows just written for the same employee.
                            salcnt = 0
                            If isSalaryC Then

                                ' ChapviaDetails is filtered on Salid, not on Salaryid as the
                                ' other tables are.
                                Dim drs As DataRow() = ChapviaDetails.Select("[Salid]='" & SalaryID & "'")

                                If drs.Length > 0 Then

                                    For zz As Integer = 0 To drs.Length - 1

                                        Dim sec As String = ""
                                        ' The section label must match exactly. Anything unmatched
                                        ' becomes OTHERS, so sec is never empty and every row is
                                        ' written.
                                        Select Case drs(zz).ItemArray(2)
                                            ' The labels 80C, 80CCC and 80CCD(1) are stored bare,
                                            ' and the rest are matched on their full wording. Any
                                            ' change to the stored text sends that deduction to
                                            ' OTHERS instead.
                                            Case "80C"
                                                sec = "80C"
                                            Case "80CCC"
                                                sec = "80CCC"
                                            Case "80CCD(1)"
                                                sec = "80CCD(1)"
                                            Case "Any other including 80CCD(2) [Employer's cont. to NPS]"
                                                ' In C6A the including-80CCD(2) wording is reported
                                                ' as 80CCD(2).
                                                sec = "80CCD(2)"
                                            Case "Deduction under section 80CCD(1B)"
                                                sec = "80CCD(1B)"
                                            Case "Deduction under section 80D"
                                                sec = "80D"
                                            Case "Deduction under section 80E"
                                                sec = "80E"
                                            Case "Deduction under section 80G"
                                                sec = "80G"
                                            ' For C6A both 80TTA and 80TTB are reported as 80TTA.
                                            Case "Deduction under section 80TTA", "Deduction under section 80TTB"
                                                sec = "80TTA"

                                            Case "Deduction under section 80CCG"
                                                sec = "80CCG"
                                            Case "Deduction under section 80CCH (Agnipath Scheme)"
                                                sec = "80CCH"
                                            Case "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"
                                                sec = "80CCH(1)"
                                            Case Else
                                                sec = "OTHERS"
                                        End Select

                                        If sec.Length > 0 Then

                                            y = y + 1
                                            ' For example, an 80G row whose columns 1, 4 and 5
                                            ' hold 50000, 50000 and 25000 is written as
                                            ' 80G^50000.00^50000.00^25000.00^. An 80C row leaves
                                            ' the last field empty.
                                            salcnt = salcnt + 1
                                            ' Column 4 is empty for 80CCG. Column 5 is filled only
                                            ' for 80G, 80TTA and OTHERS.
                                            textWriter.WriteLine((y) & "^" & "C6A" & "^" & "1" & "^" & deductsno & "^" & salcnt & "^" & sec & "^" & Format(Val(drs(zz).ItemArray(1)), "0.00") & "^" & IIf(sec = "80CCG", "", Format(Val(drs(zz).ItemArray(4)), "0.00")) & "^" & IIf(sec = "80G" Or sec = "80TTA" Or sec = "OTHERS", Format(Val(drs(zz).ItemArray(5)), "0.00"), "") & "^")

                                        End If
                                    Next

                                End If

                            Else

                                ' P6A rows read the same Salid filter but carry deductssno, the
                                ' 94P serial, instead of deductsno.
                                Dim drs As DataRow() = ChapviaDetails.Select("[Salid]='" & SalaryID & "'")

                                If drs.Length > 0 Then

                                    For zz As Integer = 0 To drs.Length - 1

                                        Dim sec As String = ""
                                        Select Case drs(zz).ItemArray(2)
                                            Case "80C"
                                                sec = "80C"
                                            Case "80CCC"
                                                sec = "80CCC"
                                            Case "80CCD(1)"
                                                sec = "80CCD(1)"
                                            ' For P6A the excluding-80CCD(2) label maps to OTHERS,
                                            ' while C6A maps the including label to 80CCD(2).
                                            Case "Any other excluding 80CCD(2) [Employer's cont. to NPS]"
                                                sec = "OTHERS"
                                            Case "Deduction under section 80CCD(1B)"
                                                sec = "80CCD(1B)"
                                            Case "Deduction under section 80DD"
                                                sec = "80DD"
                                            Case "Deduction under section 80D"
                                                sec = "80D"
                                            Case "Deduction under section 80EE"
                                                sec = "80EE"
                                            Case "Deduction under section 80EEA"
                                                sec = "80EEA"

                                            Case "Deduction under section 80E"
                                                sec = "80E"
                                            Case "Deduction under section 80GG"
                                                sec = "80GG"
                                            Case "Deduction under section 80G"
                                                sec = "80G"
                                            ' For P6A both 80TTA and 80TTB are reported as 80TTB.
                                            Case "Deduction under section 80TTA", "Deduction under section 80TTB"
                                                sec = "80TTB"

                                            Case "Deduction under section 80CCG"
                                                sec = "80CCG"
                                            ' Labels not listed here fall to OTHERS in P6A,
                                            ' including the including-80CCD(2) wording and the two
                                            ' 80CCH labels that C6A maps. 80DD, 80EE, 80EEA and
                                            ' 80GG get their own codes only in P6A.
                                            Case Else
                                                sec = "OTHERS"
                                        End Select

                                        If sec.Length > 0 Then

                                            y = y + 1
                                            ' For example, with columns 1, 4 and 5 of 40000, 40000
                                            ' and 10000, an 80TTB row reads
                                            ' 80TTB^40000.00^10000.00^40000.00^, with column 5
                                            ' before column 4.
                                            salcnt = salcnt + 1
                                            ' P6A writes column 5 before column 4, the reverse of
                                            ' C6A.
                                            textWriter.WriteLine((y) & "^" & "P6A" & "^" & "1" & "^" & deductssno & "^" & salcnt & "^" & sec & "^" & Format(Val(drs(zz).ItemArray(1)), "0.00") & "^" & IIf(sec = "80G" Or sec = "80TTB" Or sec = "OTHERS", Format(Val(drs(zz).ItemArray(5)), "0.00"), "") & "^" & IIf(sec = "80CCG", "", Format(Val(drs(zz).ItemArray(4)), "0.00")) & "^")

                                        End If
                                    Next

                                End If

                            End If

                        ElseIf financialyearFilling >= 2018 Then

                            ' For 2018 to 2020 there is no IsSalary split here. Every employee's
                            ' rows are C6A with deductsno, using the same label mapping as the
                            ' 2021 C6A branch.
                            salcnt = 0

                            Dim drs As DataRow() = ChapviaDetails.Select("[Salid]='" & SalaryID & "'")

                            If drs.Length > 0 Then

                                For zz As Integer = 0 To drs.Length - 1

                                    Dim sec As String = ""
                                    Select Case drs(zz).ItemArray(2)
                                        Case "80C"
                                            sec = "80C"
                                        Case "80CCC"
                                            sec = "80CCC"
                                        Case "80CCD(1)"
                                            sec = "80CCD(1)"
                                        Case "Any other including 80CCD(2) [Employer's cont. to NPS]"
                                            sec = "80CCD(2)"
                                        Case "Deduction under section 80CCD(1B)"
                                            sec = "80CCD(1B)"
                                        Case "Deduction under section 80D"
                                            sec = "80D"
                                        Case "Deduction under section 80E"
                                            sec = "80E"
                                        Case "Deduction under section 80G"
                                            sec = "80G"
                                        Case "Deduction under section 80TTA", "Deduction under section 80TTB"
                                            sec = "80TTA"
                                        Case "Deduction under section 80CCG"
                                            sec = "80CCG"
                                        Case "Deduction under section 80CCH (Agnipath Scheme)"
                                            sec = "80CCH"
                                        Case "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"
                                            sec = "80CCH(1)"
                                        Case Else
                                            sec = "OTHERS"
                                    End Select

                                    If sec.Length > 0 Then

                                        y = y + 1
                                        salcnt = salcnt + 1
                                        textWriter.WriteLine((y) & "^" & "C6A" & "^" & "1" & "^" & deductsno & "^" & salcnt & "^" & sec & "^" & Format(Val(drs(zz).ItemArray(1)), "0.00") & "^" & IIf(sec = "80CCG", "", Format(Val(drs(zz).ItemArray(4)), "0.00")) & "^" & IIf(sec = "80G" Or sec = "80TTA" Or sec = "OTHERS", Format(Val(drs(zz).ItemArray(5)), "0.00"), "") & "^")

                                    End If
                                Next

                            End If

                        Else

                            ' Before 2018 only aggregate rows are written: 80CCE, 80CCF, 80CCG and
                            ' OTHERS, each only when positive.
                            If (SumChapVIANonOthers(SalaryID) > 0 Or SumChapVIAOthers(SalaryID) > 0 Or SumChapVIACCF(SalaryID) > 0 Or SumChapVIACCG(SalaryID) > 0) Then

                                salcnt = 0

                                ' The non-others sum is fetched once and capped. The 80CCF, 80CCG
                                ' and others sums are fetched once for the test and again for the
                                ' value.
                                Dim non80C As Double = SumChapVIANonOthers(SalaryID)

                                ' The 80CCE cap is 150000 from 2014 and 100000 before, so 175000
                                ' in 2015 is written as 150000.
                                If financialyearFilling >= 2014 Then

                                    If non80C > 150000 Then
                                        non80C = 150000
                                    End If

                                Else

                                    If non80C > 100000 Then
                                        non80C = 100000
                                    End If

                                End If

                                ' Rows are written only for positive amounts, in the order 80CCE,
                                ' 80CCF, 80CCG, OTHERS. With 120000, 0, 5000 and 3000 the rows are
                                ' 80CCE as 1, 80CCG as 2 and OTHERS as 3. Each row has two empty
                                ' fields after its amount.
                                If non80C > 0 Then

                                    y = y + 1
                                    salcnt = salcnt + 1
                                    textWriter.WriteLine((y) & "^" & "C6A" & "^" & "1" & "^" & deductsno & "^" & salcnt & "^" & "80CCE" & "^" & Format(non80C, "0.00") & "^" & "" & "^" & "" & "^")
                                End If

                                If SumChapVIACCF(SalaryID) > 0 Then
                                    y = y + 1
                                    salcnt = salcnt + 1
                                    textWriter.WriteLine((y) & "^" & "C6A" & "^" & "1" & "^" & deductsno & "^" & salcnt & "^" & "80CCF" & "^" & Format(SumChapVIACCF(SalaryID), "0.00") & "^" & "" & "^" & "" & "^")
                                End If
                                If SumChapVIACCG(SalaryID) > 0 Then
                                    y = y + 1
                                    salcnt = salcnt + 1
                                    textWriter.WriteLine((y) & "^" & "C6A" & "^" & "1" & "^" & deductsno & "^" & salcnt & "^" & "80CCG" & "^" & Format(SumChapVIACCG(SalaryID), "0.00") & "^" & "" & "^" & "" & "^")
                                End If

                                If SumChapVIAOthers(SalaryID) > 0 Then
                                    y = y + 1
                                    salcnt = salcnt + 1
                                    textWriter.WriteLine((y) & "^" & "C6A" & "^" & "1" & "^" & deductsno & "^" & salcnt & "^" & "OTHERS" & "^" & Format(SumChapVIAOthers(SalaryID), "0.00") & "^" & "" & "^" & "" & "^")

                                End If
                            End If

                        End If

                    End If

                Next

            End If

            ' Only reached when no exception occurred, so True means every record was written.
            CreateFileof24Q = True

        Catch ex As Exception
            ' The exception is logged and not rethrown, so the caller sees only False. The ByRef
            ' totals and their module-level copies keep the values reached before the failure.
            clsloggerDAL.getErrorMsg(ex)
        End Try

        ' The writer is closed after the Catch, so the rows written before any failure stay in the
        ' file.
        textWriter.Close()
        textWriter.Dispose()

    End Function
#End Region

End Class
