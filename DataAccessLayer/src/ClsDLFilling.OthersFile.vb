' Writes a caret-delimited quarterly return text file for the organisation held in
' FillingOrganizationObject, one record per line in a fixed order. The order is one FH line, one
' BH line built from organisation and responsible-person details, then for each challan a CD line
' followed by DD lines for that challan's deductee transactions read from the database. Challan
' data must already be loaded, so that ChallanCount, getChallanAttribute and NoOfDeducteeinChallan
' answer for indexes 0 to ChallanCount - 1. The record layout is picked by formCodeFilling,
' gCurrentFinyear and financialyearFilling, and the deductee totals are returned through ByRef
' arguments and copied into g_F27A_ fields.
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.clsloggerDAL
Imports System.Data.SqlClient
Imports GenricClass
#Disable Warning BC42302
Imports GenricClass.clsGeneralFunction
Imports System.Text.RegularExpressions

#Disable Warning BC42105, BC42105, BC30203

Partial Public Class ClsDLFilling
    ''' <summary>
    ''' Returns True only when every record has been written without an exception. ReturnQuarter is
    ''' expected to be 1 to 4, because only those values turn the year into a full day-month-year
    ''' string for nil challans. F27A_TotalChallanAmount is read as an input for the BH line and is
    ''' never reset here. The other three ByRef totals are zeroed and then built up from the
    ''' deductee rows.
    ''' </summary>
    Private Function createFileofOthers(ReturnQuarter As Integer, ReturnForm As String, CreatedTextFile As String, ByRef F27A_NoOfDeducteeRecords As Double, ByRef F27A_TotalChallanAmount As Double, ByRef F27A_AmountOfpayment As Double, ByRef F27A_TotalIncomeTaxDeducted As Double) As Boolean
        ' The totals start from zero on every call, so they hold only this file's deductees.
        ' F27A_TotalChallanAmount is left as the caller passed it.
        F27A_NoOfDeducteeRecords = 0
        F27A_AmountOfpayment = 0
        F27A_TotalIncomeTaxDeducted = 0
        Dim str_query As String
        Dim isCreateSuccess As Boolean = False

        ' Single running serial for every line in the file. FH takes 1, BH takes 2, and each CD
        ' and DD line takes the next number, whatever challan it belongs to.
        Dim SrNoCount As Integer = 0

        Dim ChallanDetailQuery As String

        ' ChallanDetailQuery holds the responsible person's name rather than a query. getPrIndex
        ' uses it to choose which entry of the organisation's per-person arrays feeds the BH line.
        ChallanDetailQuery = PersonResponsible
        ' Opening with append set to False replaces any existing file at CreatedTextFile. Even the
        ' early exit below therefore leaves an empty file behind.
        Dim StreamWriteOfextract As New System.IO.StreamWriter(CreatedTextFile, False)

        Dim SrNoDD As Integer
        ' With no responsible person the writer is closed and the function exits before any record
        ' is written. The return value stays False.
        Select Case PersonResponsible
            Case ""
                StreamWriteOfextract.Close()
                Exit Function
            Case Else
                ChallanDetailQuery = PersonResponsible
        End Select

        ' Forms 27EQ and 143 carry TC1 in the FH line and all other forms carry NS1. Both variants
        ' stamp the current date through FormatDate_ddmmyyyy and the upper-cased TAN.
        If formCodeFilling = "27EQ" Or formCodeFilling = "143" Then
            SrNoCount += 1
            StreamWriteOfextract.WriteLine(SrNoCount & "^FH^TC1^R^" & FormatDate_ddmmyyyy(Now) & "^1^D^" & UCase(Convert.ToString(FillingOrganizationObject.OTan)) & "^1^" & sFillingVersonRS & "^^^^^^^^")
        Else
            SrNoCount += 1
            StreamWriteOfextract.WriteLine(SrNoCount & "^FH^NS1^R^" & FormatDate_ddmmyyyy(Now) & "^1^D^" & UCase(Convert.ToString(FillingOrganizationObject.OTan)) & "^1^" & sFillingVersonRS & "^^^^^^^^")
        End If

        Dim BatchNoFH As Double
        Dim TotalChallanAmount As Double
        ' BatchNoFH takes the challan count and is written as the BH batch field. A count of zero
        ' is written as 1 further down.
        Try
            BatchNoFH = ChallanCount
            TotalChallanAmount = F27A_TotalChallanAmount
        Catch ex As Exception

        End Try


        ' Every PR* value below (mobile, fax, phone, address, PAN, alternates) is indexed by this
        ' one PrIndex. All of them therefore describe the same responsible person.
        Dim PrIndex As Integer = FillingOrganizationObject.getPrIndex(ChallanDetailQuery)

        Dim OrgStdCode As String
        ' A stored "0" means no value throughout this block. Org STD code, phone, PR mobile, fax
        ' and phone each become an empty field rather than a literal 0.
        If Trim(Convert.ToString(FillingOrganizationObject.Ostdcode)) = "0" Then
            OrgStdCode = ""
        Else
            OrgStdCode = Trim(Convert.ToString(FillingOrganizationObject.Ostdcode))
        End If

        Dim OrgPhone As String
        If Trim(Convert.ToString(FillingOrganizationObject.OPhno)) = "0" Then
            OrgPhone = ""
        Else
            OrgPhone = Trim(Convert.ToString(FillingOrganizationObject.OPhno))
        End If

        Dim OrgMobil As String
        If Trim(Convert.ToString(FillingOrganizationObject.prmobileno(PrIndex))) = "0" Then
            OrgMobil = ""
        Else
            OrgMobil = Trim(Convert.ToString(FillingOrganizationObject.prmobileno(PrIndex)))
        End If

        Dim PRStdFax As String
        If Trim(Convert.ToString(FillingOrganizationObject.PRFax(PrIndex))) = "0" Then
            PRStdFax = ""
        Else
            PRStdFax = Trim(Convert.ToString(FillingOrganizationObject.PRFax(PrIndex)))
        End If

        ' When the PR fax is empty or "0", the field falls back to the PR STD code. For example,
        ' fax "0" with STD code "022" writes "022".
        If PRStdFax = "" Then
            PRStdFax = Trim(Convert.ToString(FillingOrganizationObject.PRStdCOde(PrIndex)))
        End If

        Dim PRPhone As String
        If Trim(Convert.ToString(FillingOrganizationObject.PRPhone(PrIndex))) = "0" Then
            PRPhone = ""
        Else
            PRPhone = Trim(Convert.ToString(FillingOrganizationObject.PRPhone(PrIndex)))
        End If


        ' OCategory is the organisation type code. It decides the AIN code, the state-code field
        ' and the ministry field further down.
        Dim OCategory As String = Trim(Convert.ToString(FillingOrganizationObject.OType))

        ' These alternate-contact, AIN and group values start empty. For years before 2013 they
        ' stay empty, but their fields are still written as blank slots so the field count does
        ' not change.
        Dim OAltstdcode As String = String.Empty
        Dim OAltPhno As String = String.Empty
        Dim OAltEmailId As String = String.Empty
        Dim OTanReg As String = String.Empty
        Dim PRStdFaxAlt As String = String.Empty
        Dim PRPhoneAlt As String = String.Empty
        Dim PRAltEmail As String = String.Empty
        Dim OAINCode As String = String.Empty
        Dim OGroup As String = String.Empty

        ' The alternate contact details, TAN registration, AIN code and group name are read only
        ' for financial years from 2013.
        If financialyearFilling >= 2013 Then
            If Trim(Convert.ToString(FillingOrganizationObject.OAltstdcode)) = "0" Then
                OAltstdcode = ""
            Else
                OAltstdcode = Trim(Convert.ToString(FillingOrganizationObject.OAltstdcode))
            End If


            If Trim(Convert.ToString(FillingOrganizationObject.OAltPhno)) = "0" Then
                OAltPhno = ""
            Else
                OAltPhno = Trim(Convert.ToString(FillingOrganizationObject.OAltPhno))
            End If

            OAltEmailId = IIf(IsDBNull(Trim(Convert.ToString(FillingOrganizationObject.OAltEmailId))), "", Trim(Convert.ToString(FillingOrganizationObject.OAltEmailId)))
            OTanReg = IIf(IsDBNull(Trim(Convert.ToString(FillingOrganizationObject.OTanReg))), "", Trim(Convert.ToString(FillingOrganizationObject.OTanReg)))

            If Convert.ToString(FillingOrganizationObject.PRAltStdCOde(PrIndex)) = "0" Then
                PRStdFaxAlt = ""
            Else
                PRStdFaxAlt = Convert.ToString(FillingOrganizationObject.PRAltStdCOde(PrIndex))
            End If


            If Convert.ToString(FillingOrganizationObject.PRAltPhone(PrIndex)) = "0" Then
                PRPhoneAlt = ""
            Else
                PRPhoneAlt = Trim(Convert.ToString(FillingOrganizationObject.PRAltPhone(PrIndex)))
            End If

            PRAltEmail = IIf(IsDBNull(Trim(Convert.ToString(FillingOrganizationObject.PRAltEmail(PrIndex)))), "", Trim(Convert.ToString(FillingOrganizationObject.PRAltEmail(PrIndex))))

            ' An AIN code is kept only for organisation types A, S, D, E, G, H, L and N. Every
            ' other type writes an empty AIN field.
            Select Case OCategory
                Case "A", "S", "D", "E", "G", "H", "L", "N"
                    OAINCode = IIf(IsDBNull(Trim(Convert.ToString(FillingOrganizationObject.OAINCode))), "", Trim(Convert.ToString(FillingOrganizationObject.OAINCode)))
                Case Else
                    OAINCode = ""

            End Select


            OGroup = IIf(IsDBNull(Trim(Convert.ToString(FillingOrganizationObject.OGroupName))), "", Trim(Convert.ToString(FillingOrganizationObject.OGroupName)))
        End If

        ' The BH record always takes serial 2, since only the FH line has been counted before it.
        SrNoCount = SrNoCount + 1
        ' From gCurrentFinyear 2026 the BH line uses the tax-year formatters and the country name.
        ' It drops the changed-address and changed-person flags, and the mobile field falls back
        ' to the org phone when the PR mobile is empty.
        If gCurrentFinyear >= 2026 Then
            Dim CurrentSelFlag = GetScalarValue("Select SelFlag from PreviousTokenNo where Orgid='" & FillingOrganizationObject.OrgID.ToString & "' and FormCode='" & formCodeFilling & "' and Finyear=" & gCurrentFinyear & "  and Quarter='Q" & ReturnQuarter & "' ")
            If CurrentSelFlag.Trim() = "" Then
                CurrentSelFlag = "N"
            End If
            Dim CurrentTokenNo As Object = GetScalarValue("Select TokenNo from PreviousTokenNo where Orgid='" & FillingOrganizationObject.OrgID.ToString & "' and FormCode='" & formCodeFilling & "' and Finyear=" & gCurrentFinyear & "  and Quarter='Q" & ReturnQuarter & "' ")
            ' A batch number of 0 (no challans) is written as 1. A PAN stored as PANNOTAVBL is
            ' written as an empty field. TotalChallanAmount is formatted to two decimals, so 1500
            ' becomes "1500.00".
            StreamWriteOfextract.Write(SrNoCount & "^BH^1^" & Convert.ToString(IIf(BatchNoFH = 0, 1, BatchNoFH)) & "^" & formCodeFilling & "^^^^" & Reg24QFiledEarlierTokenNo & "^^^^" & UCase(Convert.ToString(FillingOrganizationObject.OTan)) & "^^" & Convert.ToString(IIf(UCase(Convert.ToString(FillingOrganizationObject.OPan)) = "PANNOTAVBL", "", UCase(Convert.ToString(FillingOrganizationObject.OPan)))) & "^" & FormatedTaxYear() & "^" & FormatedFinancialTaxYear() & "^Q" & ReturnQuarter & "^" & Trim(Convert.ToString(FillingOrganizationObject.Oname)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OCountryName)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OFlatNo)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OPremises)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OPostOffice)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OArea)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OCity)) & "^" & stt.getstatecode(Val(FillingOrganizationObject.OStateID)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OPinCode)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OEmailId)) & "^" & OrgStdCode & "^" & OrgPhone & "^^" & Trim(Convert.ToString(FillingOrganizationObject.OType)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.ResponPerson(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRDesignation(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRFlatNo(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRPremises(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRRoad(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRArea(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRCity(PrIndex))) & "^" & stt.getstatecode(Val(FillingOrganizationObject.PRState(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRPin(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PREmail(PrIndex))) & "^" & FillingOrganizationObject.OCountryName & "^" & PRStdFax & "^" & Convert.ToString(IIf(OrgMobil = "", OrgPhone, OrgMobil)) & "^^" & Format(TotalChallanAmount, "0.00") & "^^^^^" & Reg24QFiledEarlier & "^^")
        Else
            ' Older BH layout. It turns OChangedAddLastReturn and OChangedPerson into Y or N by
            ' comparing their upper-cased text with "TRUE", so any other value, including empty,
            ' gives N.
            StreamWriteOfextract.Write(SrNoCount & "^BH^1^" & Convert.ToString(IIf(BatchNoFH = 0, 1, BatchNoFH)) & "^" & formCodeFilling & "^^^^" & Reg24QFiledEarlierTokenNo & "^^^^" & UCase(Convert.ToString(FillingOrganizationObject.OTan)) & "^^" & Convert.ToString(IIf(UCase(Convert.ToString(FillingOrganizationObject.OPan)) = "PANNOTAVBL", "", UCase(Convert.ToString(FillingOrganizationObject.OPan)))) & "^" & FormatedAssessmentYear() & "^" & FormatedFinancialYear() & "^Q" & ReturnQuarter & "^" & Trim(Convert.ToString(FillingOrganizationObject.Oname)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.Oname)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OFlatNo)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OPremises)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OPostOffice)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OArea)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OCity)) & "^" & stt.getstatecode(Val(FillingOrganizationObject.OStateID)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OPinCode)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OEmailId)) & "^" & OrgStdCode & "^" & OrgPhone & "^" & Convert.ToString(IIf(UCase(Trim(Convert.ToString(FillingOrganizationObject.OChangedAddLastReturn))) = "TRUE", "Y", "N")) & "^" & Trim(Convert.ToString(FillingOrganizationObject.OType)) & "^" & Trim(Convert.ToString(FillingOrganizationObject.ResponPerson(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRDesignation(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRFlatNo(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRPremises(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRRoad(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRArea(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRCity(PrIndex))) & "^" & stt.getstatecode(Val(Trim(Convert.ToString(FillingOrganizationObject.PRState(PrIndex))))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PRPin(PrIndex))) & "^" & Trim(Convert.ToString(FillingOrganizationObject.PREmail(PrIndex))) & "^" & OrgMobil & "^" & PRStdFax & "^" & PRPhone & "^" & Convert.ToString(IIf(UCase(Trim(Convert.ToString(FillingOrganizationObject.OChangedPerson))) = "TRUE", "Y", "N")) & "^" & Format(TotalChallanAmount, "0.00") & "^^^^N^" & Reg24QFiledEarlier & "^")
            ' The older layout needs one more empty field before the shared tail. Both layouts
            ' then continue from the same write below.
            StreamWriteOfextract.Write("^")
        End If

        ' The PR state code fills this field only for organisation types S, E, H and N. Any other
        ' type leaves the field empty.
        StreamWriteOfextract.Write(IIf(OCategory = "S" Or OCategory = "E" Or OCategory = "H" Or OCategory = "N", stt.getstatecode(Val(FillingOrganizationObject.PRState(PrIndex))), ""))
        StreamWriteOfextract.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.OPAOCode)))
        StreamWriteOfextract.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.ODDOCode)))
        ' The ministry field is filled only for types A, D, G, E, H, L and N. The value "99" is
        ' written as text, and any other value is written through Val, so "07" becomes "7" and a
        ' non-numeric value becomes "0".
        If OCategory = "A" Or OCategory = "D" Or OCategory = "G" Or OCategory = "E" Or OCategory = "H" Or OCategory = "L" Or OCategory = "N" Then
            If Convert.ToString(FillingOrganizationObject.MinistryName) = "99" Then
                StreamWriteOfextract.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.MinistryName)))
            Else
                If Val(FillingOrganizationObject.MinistryName) > 1 Then
                    StreamWriteOfextract.Write("^" & Trim(Val(FillingOrganizationObject.MinistryName)))
                Else
                    StreamWriteOfextract.Write("^" & Trim(Val(FillingOrganizationObject.MinistryName)))
                End If

            End If

        Else
            StreamWriteOfextract.Write("^")
        End If


        ' The free-text ministry name goes out only when the ministry code is "99". In every other
        ' case the field is empty.
        If Convert.ToString(FillingOrganizationObject.MinistryName) = "99" Then
            StreamWriteOfextract.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.OMinistryNameOther)))
        Else
            StreamWriteOfextract.Write("^")
        End If

        StreamWriteOfextract.Write("^" & Convert.ToString(FillingOrganizationObject.PrPan(PrIndex)))
        ' A PAO registration number of "0" is blanked, the same as the contact fields above.
        StreamWriteOfextract.Write("^" & Trim(Convert.ToString(IIf(Convert.ToString(FillingOrganizationObject.OPAORegistration) = "0", "", Convert.ToString(FillingOrganizationObject.OPAORegistration)))))
        StreamWriteOfextract.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.ODDORegistration)))
        StreamWriteOfextract.Write("^" & OAltstdcode)
        StreamWriteOfextract.Write("^" & OAltPhno)
        StreamWriteOfextract.Write("^" & OAltEmailId)
        StreamWriteOfextract.Write("^" & PRStdFaxAlt)
        StreamWriteOfextract.Write("^" & PRPhoneAlt)
        StreamWriteOfextract.Write("^" & PRAltEmail)
        ' From 2026 the AIN code is written whenever it was read. Before that it is written only
        ' for form 26Q in years from 2013, and every other case gets an empty field.
        If gCurrentFinyear >= 2026 Then
            StreamWriteOfextract.Write("^" & OAINCode)
        Else
            StreamWriteOfextract.Write("^" & IIf(financialyearFilling >= 2013, IIf(formCodeFilling = "26Q", OAINCode, ""), ""))
        End If
        ' The GSTIN is followed by empty trailing fields. WriteLine on the last one ends the BH
        ' record that was assembled across several Write calls.
        StreamWriteOfextract.Write("^" & Trim(Convert.ToString(FillingOrganizationObject.OGstinNo)))
        StreamWriteOfextract.Write("^^")
        StreamWriteOfextract.WriteLine("^")

        ' Challan serial within the file. It also links each DD line to its parent CD line.
        Dim SrNoCH As Integer = 0
        ' Builds the quarter-end date used by nil challans in ddmmyyyy form. With
        ' financialyearFilling 2024, quarter 1 gives "30062024". Quarter 4 gives "31032025",
        ' because + binds tighter than &, so the year is incremented before concatenation. Any
        ' other quarter leaves just "2024".
        Dim DateDepositEarlierAttr As String = Convert.ToString(financialyearFilling)
        If ReturnQuarter = 1 Then
            DateDepositEarlierAttr = "3006" & financialyearFilling
        ElseIf ReturnQuarter = 2 Then
            DateDepositEarlierAttr = "3009" & financialyearFilling
        ElseIf ReturnQuarter = 3 Then
            DateDepositEarlierAttr = "3112" & financialyearFilling
        ElseIf ReturnQuarter = 4 Then
            DateDepositEarlierAttr = "3103" & financialyearFilling + 1
        End If


        If ChallanCount <> 0 Then
            IIf(Val(getChallanAttribute(i, "TotalAmount")) = 0, "Y", "N")
        End If
        Try
            If ChallanCount > 0 Then
                Dim ChallanId As String
                ' Each challan index from 0 to ChallanCount - 1 produces one CD line and then the
                ' DD lines of its own transactions.
                For i As Integer = 0 To ChallanCount - 1
                    If financialyearFilling >= 2013 Then

                    Else
                        ' Before 2013 the challan's RowNo is stored at the same index as the
                        ' challan. The array grows by one per challan and keeps earlier entries.
                        ReDim Preserve AutoNumCh(i)
                        AutoNumCh(i) = getChallanAttribute(i, "RowNo")
                    End If

                    ' ChallanId filters every getsumfromchallan call and the deductee query for
                    ' this challan.
                    ChallanId = getChallanAttribute(i, "Challanid")
                    SrNoCount += 1
                    SrNoCH += 1
                    ' From 2026, a challan whose TotalAmount is 0 is written as a nil challan in
                    ' the same layout rather than a separate one. For it the flag is Y, the mode
                    ' is N, BSR and challan number are blank, and the quarter-end string replaces
                    ' the deposit date.
                    If gCurrentFinyear >= 2026 Then
                        Dim NILReturn As Boolean = False
                        If Val(getChallanAttribute(i, "TotalAmount")) = 0 Then
                            NILReturn = True
                        End If
                        ' A BSR code that trims to "0000000" is blanked, and any other code is
                        ' left-padded to 7 digits, so "123" becomes "0000123". The challan number
                        ' is blanked when the BSR is "0". Book-entry challans write mode B and no
                        ' minor head, others write C. Deducted and user TDS totals are summed from
                        ' this challan's transactions.
                        StreamWriteOfextract.WriteLine(SrNoCount & "^CD^1^" & SrNoCH & "^" & NoOfDeducteeinChallan(i) & "^" & IIf(NILReturn, "Y", "N") & "^^" & Format(Val(getChallanAttribute(i, "IncomeTax")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Interest")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Penalty")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Others")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "TotalAmount")), "0.00") & "^" & IIf(NILReturn, "N", IIf(getChallanAttribute(i, "BookEntry") = "True", "B", "C")) & "^^" & IIf(NILReturn, "", Convert.ToString(IIf(System.Convert.ToString(getChallanAttribute(i, "BSRCode")).Trim = System.Convert.ToString("0").ToString().PadLeft(7, "0"c), System.Convert.ToString(""), System.Convert.ToString(getChallanAttribute(i, "BSRCode")).Trim().ToString().PadLeft(7, "0"c)))) & "^^" & IIf(NILReturn, "", Convert.ToString(IIf(System.Convert.ToString(getChallanAttribute(i, "BSRCode")).Trim = System.Convert.ToString("0"), System.Convert.ToString(""), System.Convert.ToString(getChallanAttribute(i, "ChallanNo")).Trim))) & "^^" & IIf(NILReturn, DateDepositEarlierAttr, FormatDate_ddmmyyyy(CDate(getChallanAttribute(i, "DateDeposit")))) & "^^" & Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & ChallanId & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("TDSAmtUser", "Challanid='" & ChallanId & "'")), "0.00") & "^" & IIf(NILReturn, "", IIf(getChallanAttribute(i, "BookEntry") = "True", "", Convert.ToString(getChallanAttribute(i, "MinorHead")))) & "^" & Format(Val(getChallanAttribute(i, "Interest1")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Others1")), "0.00") & "^^^^^")
                    Else
                        ' In the older layout, challans with a non-zero total get the full CD
                        ' line. Zero-total challans fall to the fixed nil line further down.
                        If Val(getChallanAttribute(i, "TotalAmount")) <> 0 Then
                            clsloggerDAL.Clslogger.LogInfo("Generate File Function LastQuarterDate  :  A5 CD Start   - ClsDLFilling")

                            ' For a book-entry challan the challan number moves from its usual
                            ' field to the next one, so only one of the two is filled. Before 2013
                            ' the section code is added, with 94LA and 4LA written as 94L.
                            StreamWriteOfextract.Write(SrNoCount & "^CD^1^" & SrNoCH & "^" & NoOfDeducteeinChallan(i) & "^" & Convert.ToString(IIf(Val(getChallanAttribute(i, "TotalAmount")) = 0, "Y", "N")) & "^^^^^^" & Convert.ToString(IIf(getChallanAttribute(i, "BookEntry") = "True", "", getChallanAttribute(i, "ChallanNo"))) & "^^" & Convert.ToString(IIf(getChallanAttribute(i, "BookEntry") = "True", getChallanAttribute(i, "ChallanNo"), "")) & "^^" & Convert.ToString(IIf(Convert.ToString(getChallanAttribute(i, "BSRCode")).Trim = Convert.ToString("0"), Convert.ToString(""), Convert.ToString(getChallanAttribute(i, "BSRCode")).Trim().ToString().PadLeft(7, "0"c))) & "^^" & FormatDate_ddmmyyyy(CDate(getChallanAttribute(i, "DateDeposit"))) & "^^^" & IIf(financialyearFilling >= 2013, "", Trim(Convert.ToString(IIf(getChallanAttribute(i, "SectionCode") = "94LA" Or getChallanAttribute(i, "SectionCode") = "4LA", "94L", getChallanAttribute(i, "SectionCode")))))) 'ChallanMade Written

                            ' Tax deposited defaults to the summed TotalTaxDeductedorCollected.
                            ' Only minor head "100" replaces it with the summed TotalTaxdeposited,
                            ' and the jump past that line keeps the default for every other minor
                            ' head. An exception also keeps the default.
                            Dim TtaxDeposited As String = Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & ChallanId & "'")), "0.00")
                            Dim minorheading As String
                            Try
                                minorheading = Convert.ToString(getChallanAttribute(i, "MinorHead"))
                                If minorheading <> "100" Then
                                    GoTo 1
                                End If

                                TtaxDeposited = Format(Val(getsumfromchallan("TotalTaxdeposited", "Challanid='" & ChallanId & "'")), "0.00")
1:
                            Catch ex As Exception

                            End Try
                            ' From 2013 the cess field adds EducationCess and SHEC. The
                            ' deposit-mode flag is Y for book entry and N otherwise, and is blank
                            ' when the total is 0. The minor head is written only for
                            ' non-book-entry challans.
                            Select Case financialyearFilling
                                Case Is >= 2013
                                    StreamWriteOfextract.Write("^" & Format(Val(getChallanAttribute(i, "IncomeTax")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Surcharge")), "0.00") & "^" & Format((Val(getChallanAttribute(i, "EducationCess")) + Val(getChallanAttribute(i, "SHEC"))), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Interest")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Others")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "TotalAmount")), "0.00") & "^^" & TtaxDeposited & "^" & Format(Val(getsumfromchallan("TDSAmtUser", "Challanid='" & ChallanId & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("SurchargeAmtUser", "Challanid='" & ChallanId & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("EcAmtUser", "Challanid='" & ChallanId & "'")) + Val(getsumfromchallan("SHECAmtUser", "Challanid='" & ChallanId & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & ChallanId & "'")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Interest")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Others")), "0.00") & "^^" & Convert.ToString(IIf(Val(getChallanAttribute(i, "TotalAmount")) = 0, "", Convert.ToString(IIf(getChallanAttribute(i, "BookEntry") = "True", "Y", "N")))) & "^^" & Format(Val(getChallanAttribute(i, "Penalty")), "0.00"))
                                    StreamWriteOfextract.WriteLine("^" & Convert.ToString(IIf(Val(getChallanAttribute(i, "TotalAmount")) = 0, "", IIf(getChallanAttribute(i, "BookEntry") = "True", "", Convert.ToString(getChallanAttribute(i, "MinorHead"))))) & "^")
                                ' Up to 2012, each user amount adds its LessPres column. For
                                ' example, TDSAmtUser 1000 plus TDSAmtUserLessPres 200 gives
                                ' "1200.00", and the cess field adds four columns.
                                Case Is <= 2012
                                    StreamWriteOfextract.Write("^" & Format(Val(getChallanAttribute(i, "IncomeTax")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Surcharge")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "EducationCess")) + Val(getChallanAttribute(i, "SHEC")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Interest")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Others")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "TotalAmount")), "0.00") & "^^" & Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & ChallanId & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("TDSAmtUser", "Challanid='" & ChallanId & "'")) + Val(getsumfromchallan("TDSAmtUserLessPres", "Challanid='" & ChallanId & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("SurchargeAmtUser", "Challanid='" & ChallanId & "'")) + Val(getsumfromchallan("SurAmtUserLessPres", "Challanid='" & ChallanId & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("EcAmtUser", "Challanid='" & ChallanId & "'")) + Val(getsumfromchallan("EcessAmtUserLessPres", "Challanid='" & ChallanId & "'")) + Val(getsumfromchallan("SHECAmtUser", "Challanid='" & ChallanId & "'")) + Val(getsumfromchallan("SHECAmtUserLessPres", "Challanid='" & ChallanId & "'")), "0.00") & "^" & Format(Val(getsumfromchallan("TotalTaxDeductedorCollected", "Challanid='" & ChallanId & "'")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Interest")), "0.00") & "^" & Format(Val(getChallanAttribute(i, "Others")), "0.00"))
                                    ' A cheque number shorter than 2 characters is written as "0"
                                    ' for non-book-entry challans. Book-entry challans always
                                    ' leave the cheque field empty.
                                    If Len(Trim(getChallanAttribute(i, "ChequeNo"))) < 2 Then
                                        If Convert.ToString(getChallanAttribute(i, "BookEntry")) = "True" Then
                                            StreamWriteOfextract.Write("^")
                                        Else
                                            StreamWriteOfextract.Write("^" & "0")
                                        End If
                                    Else
                                        If Convert.ToString(getChallanAttribute(i, "BookEntry")) = "True" Then
                                            StreamWriteOfextract.Write("^")
                                        Else
                                            StreamWriteOfextract.Write("^" & IIf(financialyearFilling >= 2013, "", getChallanAttribute(i, "ChequeNo")))
                                        End If
                                    End If

                                    ' FeeDep is written with two decimals from 2012 and left empty
                                    ' for earlier years.
                                    StreamWriteOfextract.WriteLine("^" & Convert.ToString(IIf(Val(getChallanAttribute(i, "TotalAmount")) = 0, "", Convert.ToString(IIf(getChallanAttribute(i, "BookEntry") = "True", "Y", "N")))) & "^^" & IIf(financialyearFilling >= 2012, Format(Val(getChallanAttribute(i, "FeeDep")), "0.00"), "") & "^^")
                            End Select
                        Else
                            ' Nil CD line for a zero-total challan in the older layout. It keeps
                            ' the deductee count, writes flag Y, uses the quarter-end string as
                            ' the deposit date and writes 0.00 in every amount field. Before 2013
                            ' the section field maps 94LA to 94L.
                            StreamWriteOfextract.Write(SrNoCount & "^CD^1^" & SrNoCH & "^" & NoOfDeducteeinChallan(i) & "^Y^^^^^^^^^^^^" & DateDepositEarlierAttr & "^^^" & IIf(financialyearFilling >= 2013, "", Convert.ToString(IIf(getChallanAttribute(i, "SectionCode") = "94LA", "94L", getChallanAttribute(i, "SectionCode")))) & "^0.00" & "^0.00" & "^0.00" & "^0.00" & "^0.00" & "^0.00" & "^^0.00" & "^0.00" & "^0.00" & "^0.00" & "^0.00" & "^0.00" & "^0.00")
                            Select financialyearFilling
                                Case Is >= 2013
                                    StreamWriteOfextract.WriteLine("^^^^0.00^^")
                                Case 2012
                                    StreamWriteOfextract.WriteLine("^^^^0.00^^")
                                Case Else
                                    StreamWriteOfextract.WriteLine("^^^^^^")
                            End Select
                        End If
                    End If
                    ' Deductee serials restart for each challan while SrNoCount keeps running. Two
                    ' challans with two and one deductees give CD 3, DD 4 and 5 (SrNoDD 1 and 2),
                    ' then CD 6 and DD 7 (SrNoDD 1).
                    SrNoDD = 0
                    ' The query is chosen by financialyearFilling, but the DD layout further down
                    ' is chosen by gCurrentFinyear. The 2026 layouts read IsTotalAmountDeposited,
                    ' IsGrossedUp and UniqueIdForm121, which only the first query selects.
                    If financialyearFilling >= 2026 Then
                        ' The state joins PickCode rows with PickCode 4 to get its text.
                        ' strAddress joins the non-empty address parts with ", " and adds the pin
                        ' code only when it is above 0. The deactivated-deductee filter has
                        ' DeducteeID qualified as AA.DeducteeID. Rows come back ordered by
                        ' Reliefreturn.
                        str_query = "SELECT  B2.recpttype  as RecptType,B2.DeducteeCode ,AA.TotalValueofPurchase, B2.PAN as PanNo, PanRefNumber as PanRefNo, B2.FirstName  as [Name], B2.DedTIN, B2.DedAddress, B2.DedContact, B2.EmailId,  AA.tdsAmtuser  as TdsAmount, AA.SurchargeAmtUser  as TdsSurcharge, (AA.ECAmtUser+AA.SHECAmtUser) as TdsCess,  AA.TotalTaxDeductedorCollected  as TdsTotalTax, AA.PaymentAmount as AmmountPaid,(AA.TDSRateUser + AA.SurchargeRateUser + AA.ECRateUser + AA.SHECRateUser )  as RateTaxDeducted, AA.DateAmountPaid,  AA.datetaxdeducted as DateTaxDeducted, AA.ReasonForNonDeduction,AA.Reliefreturn,AA.BookEntry, AA.TotalAmtUser,  AA.SectionCode,AA.CertificateNo ,AA.TDSDTAARate,AA.Natureofremittance,AA.UNIACKNO,AA.CountryMade ,AA.OPTION1 ,B2.IsDeducteeResident,B2.PermanentEstablishment,AA.AmtPaidExeedOneCrore,AA.AmtPaidExeedTwentyLakh,  AA.IsTDSliable27EQ, AA.TotalTaxdeposited,AA.IsNewRegime, AA.IsTotalAmountDeposited, AA.IsThreshHold, AA.IsGrossedUp, B2.DeducteeID, AA.UniqueIdForm121,  CONCAT(ISNULL(B2.FlatNo, ''), CASE WHEN ISNULL(B2.Premises, '') <> '' THEN ', ' + B2.Premises ELSE '' END, CASE WHEN ISNULL(B2.Road, '') <> '' THEN ', ' + B2.Road ELSE '' END, CASE WHEN ISNULL(B2.Area, '') <> '' THEN ', ' + B2.Area ELSE '' END, CASE WHEN ISNULL(B2.City, '') <> '' THEN ', ' + B2.City ELSE '' END, CASE WHEN ISNULL(PC.Text, '') <> '' THEN ', ' + PC.Text ELSE '' END, CASE WHEN ISNULL(B2.PinCode, 0) > 0 THEN ', ' + CAST(B2.PinCode AS VARCHAR(10)) ELSE '' END) AS strAddress  FROM DeducteeTransactions2013 AA LEFT JOIN DeducteeMaster B2 ON AA.DeducteeID = B2.DeducteeID AND AA.OrgID = B2.OrgID LEFT JOIN PickCode PC ON B2.State = PC.SysCode AND PC.PickCode = 4  AND AA.DeducteeID=B2.DeducteeID WHERE AA.ChallanID='" & getChallanAttribute(i, "Challanid") & "' And AA.orgid = '" & FillingOrganizationObject.OrgID.ToString & "'" & GetDeActiveUserQuery(FillingOrganizationObject.OrgID, financialyearFilling).Replace("DeducteeID", "AA.DeducteeID") & "order by AA.Reliefreturn" & ""
                    ElseIf financialyearFilling >= 2013 Then
                        ' The 2013 to 2025 query reads DeducteeTransactions2013 and selects the
                        ' per-deductee contact, residency, remittance and new-regime columns that
                        ' the DD lines need.
                        str_query = "SELECT  B2.recpttype  as RecptType,B2.DeducteeCode ,AA.TotalValueofPurchase, B2.PAN as PanNo, PanRefNumber as PanRefNo, B2.FirstName  as [Name], B2.DedTIN, B2.DedAddress, B2.DedContact, B2.EmailId,  AA.tdsAmtuser  as TdsAmount, AA.SurchargeAmtUser  as TdsSurcharge, (AA.ECAmtUser+AA.SHECAmtUser) as TdsCess,  AA.TotalTaxDeductedorCollected  as TdsTotalTax, AA.PaymentAmount as AmmountPaid,(AA.TDSRateUser + AA.SurchargeRateUser + AA.ECRateUser + AA.SHECRateUser )  as RateTaxDeducted, AA.DateAmountPaid,  AA.datetaxdeducted as DateTaxDeducted, AA.ReasonForNonDeduction,AA.Reliefreturn,AA.BookEntry,  AA.SectionCode,AA.CertificateNo ,AA.TDSDTAARate,AA.Natureofremittance,AA.UNIACKNO,AA.CountryMade ,AA.OPTION1 ,B2.IsDeducteeResident,B2.PermanentEstablishment,AA.AmtPaidExeedOneCrore,AA.AmtPaidExeedTwentyLakh, AA.IsTDSliable27EQ, AA.TotalTaxdeposited,AA.IsNewRegime  FROM DeducteeTransactions2013 AA LEFT OUTER JOIN DeducteeMaster B2 ON  AA.DeducteeID=B2.DeducteeID WHERE  AA.ChallanID='" & getChallanAttribute(i, "Challanid") & "' And AA.orgid = '" & FillingOrganizationObject.OrgID.ToString & "'" & GetDeActiveUserQuery(FillingOrganizationObject.OrgID, financialyearFilling).Replace("DeducteeID", "AA.DeducteeID") & "order by AA.Reliefreturn" & ""
                    Else
                        ' Before 2013 the rows come from DeducteeTransactions. Each amount and
                        ' rate adds its LessPres column, and the later columns are selected as
                        ' empty constants so they can still be read by name.
                        str_query = "SELECT  B2.recpttype  as RecptType,B2.DeducteeCode ,AA.TotalValueofPurchase, B2.PAN as PanNo, PanRefNumber as PanRefNo, B2.FirstName  as [Name],  AA.tdsAmtuser+AA.TDSAmtuserLessPres  as TdsAmount, AA.SurchargeAmtUser + AA.SurAmtuserLessPres  as TdsSurcharge, (AA.ECAmtUser+AA.SHECAmtUser + aa.EcessAmtUserLessPres + AA.SHECAmtUserLessPres) as TdsCess,  AA.TotalTaxDeductedorCollected  as TdsTotalTax, AA.PaymentAmount as AmmountPaid,(AA.TDSRateUser + AA.SurchargeRateUser + AA.ECRateUser + AA.SHECRateUser + AA.TDSRateUserLessPres + AA.SurRateUserLessPres + AA.EcessRateUserLessPres + AA.SHECRateUserLessPres)  as RateTaxDeducted, AA.DateAmountPaid,  AA.datetaxdeducted as DateTaxDeducted, AA.ReasonForNonDeduction,AA.Reliefreturn,AA.BookEntry,AA.SectionCode,'' as CertificateNo , '' as TDSDTAARate , '' as Natureofremittance , '' as UNIACKNO , '' as CountryMade FROM DeducteeTransactions AA LEFT OUTER JOIN DeducteeMaster B2 ON  AA.DeducteeID=B2.DeducteeID WHERE  AA.ChallanID='" & getChallanAttribute(i, "Challanid") & "' And AA.orgid = '" & FillingOrganizationObject.OrgID.ToString & "'" & GetDeActiveUserQuery(FillingOrganizationObject.OrgID, financialyearFilling).Replace("DeducteeID", "AA.DeducteeID") & "order by AA.Reliefreturn" & ""
                    End If

                    ' Each challan opens its own reader, and it is closed after its rows are read
                    ' before the next challan's query runs.
                    Dim QuarterlyDtlRd As SqlDataReader = getSqlDataReader(str_query)

                    If QuarterlyDtlRd.HasRows Then
                        While QuarterlyDtlRd.Read
                            ' Every deductee row adds one to the record count and adds its amount
                            ' paid and total tax to the ByRef totals. Each running value is also
                            ' copied to the matching g_F27A_ field, so those fields hold the
                            ' latest totals even if a later step fails.
                            F27A_NoOfDeducteeRecords = F27A_NoOfDeducteeRecords + 1
                            g_F27A_NoOfDeducteeRecords = F27A_NoOfDeducteeRecords
                            F27A_AmountOfpayment = F27A_AmountOfpayment + Val(QuarterlyDtlRd("AmmountPaid").ToString())
                            g_F27A_AmountOfpayment = F27A_AmountOfpayment
                            F27A_TotalIncomeTaxDeducted = F27A_TotalIncomeTaxDeducted + Val(QuarterlyDtlRd("TdsTotalTax").ToString())
                            g_F27A_TotalIncomeTaxDeducted = F27A_TotalIncomeTaxDeducted
                            ' Reliefreturn values are appended at index k, a class-level counter
                            ' this method advances but never resets. New entries therefore follow
                            ' whatever k held on entry.
                            ReDim Preserve AutoNum(k)
                            AutoNum(k) = Val(QuarterlyDtlRd("Reliefreturn"))
                            k += 1
                            Dim DedMobile As String
                            Dim DedDedAddress As String
                            Dim DedTIN As String
                            Dim DedmailId As String
                            Dim deductionbaali As String


                            ' Deductee email, address, TIN and contact are taken only for
                            ' placeholder PANs (PANNOTAVBL, PANINVALID, PANAPPLIED) on forms 27EQ
                            ' or 144 from 2016. A contact of "0" is blanked, and a read failure
                            ' blanks all four.
                            If QuarterlyDtlRd("PanNo").ToString() = "PANNOTAVBL" Or QuarterlyDtlRd("PanNo").ToString() = "PANINVALID" Or QuarterlyDtlRd("PanNo").ToString() = "PANAPPLIED" Then
                                If (formCodeFilling = "27EQ" Or formCodeFilling = "144") And financialyearFilling >= 2016 Then
                                    Try
                                        DedmailId = QuarterlyDtlRd("EmailID").ToString()
                                        DedDedAddress = QuarterlyDtlRd("DedAddress").ToString()
                                        DedTIN = QuarterlyDtlRd("DedTIN").ToString()
                                        DedMobile = QuarterlyDtlRd("DedContact").ToString()
                                        If DedMobile = "0" Then
                                            DedMobile = ""
                                        Else
                                            DedMobile = Convert.ToString(QuarterlyDtlRd("DedContact"))
                                        End If
                                    Catch ex As Exception
                                        DedmailId = ""
                                        DedMobile = ""
                                        DedDedAddress = ""
                                        DedTIN = ""
                                    End Try
                                Else
                                    DedmailId = ""
                                    DedMobile = ""
                                    DedDedAddress = ""
                                    DedTIN = ""
                                End If
                            Else
                                DedmailId = ""
                                DedMobile = ""
                                DedDedAddress = ""
                                DedTIN = ""
                            End If


                            ' The stored section code is mapped to the code written in the file.
                            ' From 2013, 94I becomes 4IA for OPTION1 "6" or "6A" and 4IB
                            ' otherwise. 94LA and 4LA become 94L, and 4BA3 becomes 4BA.
                            deductionbaali = Trim(Convert.ToString(QuarterlyDtlRd("SectionCode")))
                            If financialyearFilling >= 2013 And deductionbaali = "94I" Then
                                If QuarterlyDtlRd("OPTION1") = "6" Or QuarterlyDtlRd("OPTION1") = "6A" Then
                                    deductionbaali = "4IA"
                                Else
                                    deductionbaali = "4IB"
                                End If
                            End If

                            If deductionbaali = "94LA" Or deductionbaali = "4LA" Then
                                deductionbaali = "94L"
                            End If

                            If deductionbaali = "4BA3" Then
                                deductionbaali = "4BA"
                            End If

                            ' From 2020, 94J becomes 4JA for OPTION1 "3" and 4JB for "4". Any
                            ' other option keeps 94J.
                            If deductionbaali = "94J" And financialyearFilling >= 2020 Then
                                If QuarterlyDtlRd("OPTION1") = "3" Then
                                    deductionbaali = "4JA"
                                ElseIf QuarterlyDtlRd("OPTION1") = "4" Then
                                    deductionbaali = "4JB"
                                End If
                            End If

                            Dim IsDeducteeResident As String = String.Empty
                            Dim DedPermanentEstablishment As String = String.Empty

                            ' Residency is kept only from 2017, on forms 27EQ or 143, and for
                            ' placeholder PANs. Permanent establishment is filled only when
                            ' residency is Y. A blank residency becomes N, and every other case
                            ' writes both fields empty.
                            If financialyearFilling >= 2017 Then

                                IsDeducteeResident = IIf(financialyearFilling < 2017, "", Trim(QuarterlyDtlRd("IsDeducteeResident").ToString))

                                If (formCodeFilling = "27EQ" Or formCodeFilling = "143") And financialyearFilling >= 2017 Then
                                    If QuarterlyDtlRd("PanNo").ToString() = "PANNOTAVBL" Or QuarterlyDtlRd("PanNo").ToString() = "PANINVALID" Or QuarterlyDtlRd("PanNo").ToString() = "PANAPPLIED" Then
                                        If IsDeducteeResident = "Y" And financialyearFilling >= 2017 Then
                                            DedPermanentEstablishment = IIf(financialyearFilling < 2017, "", Trim(QuarterlyDtlRd("PermanentEstablishment").ToString()))
                                        Else
                                            If IsDeducteeResident = "" Then IsDeducteeResident = "N"
                                            DedPermanentEstablishment = ""
                                        End If
                                    Else
                                        IsDeducteeResident = ""
                                        DedPermanentEstablishment = ""
                                    End If
                                Else
                                    IsDeducteeResident = ""
                                    DedPermanentEstablishment = ""
                                End If
                            Else
                                IsDeducteeResident = ""
                                DedPermanentEstablishment = ""
                            End If


                            ' Both counters advance before the DD line is written, so the first
                            ' deductee of a challan gets SrNoDD 1.
                            SrNoCount += 1
                            SrNoDD += 1
                            ' For forms 27EQ and 143 with reason F or G, the flag is Y when
                            ' IsTDSliable27EQ is true and N otherwise, an empty value counting as
                            ' false. It stays empty in every other case. A non-empty flag replaces
                            ' the DTAA rate, remittance nature and acknowledgement fields in the
                            ' older DD layout.
                            Dim IsTCS206C1H2025 As String = ""
                            Try
                                If (formCodeFilling = "27EQ" Or formCodeFilling = "143") And (QuarterlyDtlRd("ReasonForNonDeduction").ToString().Trim() = "F" Or QuarterlyDtlRd("ReasonForNonDeduction").ToString().Trim() = "G") And Convert.ToBoolean(If(QuarterlyDtlRd("IsTDSliable27EQ").ToString() = "", False, QuarterlyDtlRd("IsTDSliable27EQ").ToString())) Then 'to fill return with 206C(1H) transaction details
                                    IsTCS206C1H2025 = "Y"
                                ElseIf (formCodeFilling = "27EQ" Or formCodeFilling = "143") And (QuarterlyDtlRd("ReasonForNonDeduction").ToString().Trim() = "F" Or QuarterlyDtlRd("ReasonForNonDeduction").ToString().Trim() = "G") And Not Convert.ToBoolean(If(QuarterlyDtlRd("IsTDSliable27EQ").ToString() = "", False, QuarterlyDtlRd("IsTDSliable27EQ").ToString())) Then 'to fill return with 206C(1H) transaction details
                                    IsTCS206C1H2025 = "N"
                                End If
                            Catch ex As Exception

                            End Try

                            Dim CoutryMadeCode As String = ""
                            Dim IsNewRegime_27Q = ""

                            ' IsNewRegime "True" gives Y and anything else N, and a read error
                            ' gives N. For years from 2023, form 24Q inverts the mapping, and 27EQ
                            ' and 27Q keep it. Any other form or an earlier year clears it.
                            Try
                                IsNewRegime_27Q = IIf(QuarterlyDtlRd("IsNewRegime") = "True", "Y", "N")
                            Catch ex As Exception
                                IsNewRegime_27Q = "N"
                            End Try

                            If financialyearFilling >= 2023 And formCodeFilling = "24Q" Then
                                Try
                                    IsNewRegime_27Q = IIf(QuarterlyDtlRd("IsNewRegime") = "True", "N", "Y")
                                Catch ex As Exception
                                End Try

                            ElseIf financialyearFilling >= 2023 And formCodeFilling = "27EQ" Then
                                Try
                                    IsNewRegime_27Q = IIf(QuarterlyDtlRd("IsNewRegime") = "True", "Y", "N")
                                Catch ex As Exception

                                End Try

                            ElseIf financialyearFilling >= 2023 And formCodeFilling = "27Q" Then
                                Try
                                    IsNewRegime_27Q = IIf(QuarterlyDtlRd("IsNewRegime") = "True", "Y", "N")
                                Catch ex As Exception

                                End Try
                            Else
                                IsNewRegime_27Q = ""
                            End If

                            ' Whatever was set above, the new-regime field is written only for
                            ' forms 27Q, 27EQ, 143 and 144. Every other form leaves it empty.
                            If Not (formCodeFilling = "27Q" Or formCodeFilling = "27EQ" Or formCodeFilling = "143" Or formCodeFilling = "144") Then
                                IsNewRegime_27Q = ""
                            End If

                            ' A country code of "0" is written as an empty field.
                            CoutryMadeCode = Convert.ToString(QuarterlyDtlRd("CountryMade"))
                            If CoutryMadeCode = "0" Then CoutryMadeCode = ""
                            'modified for PARMOD portion
                            Dim TaxDeposited27eq As String = Format(Val(QuarterlyDtlRd("TdsTotalTax").ToString), "0.00")
                            ' For sections 4BP, 4AP, 4RP and 4SP the tax-deposited field uses
                            ' TotalTaxdeposited instead of the deducted total TdsTotalTax.
                            If deductionbaali = "4BP" Or deductionbaali = "4AP" Or deductionbaali = "4RP" Or deductionbaali = "4SP" Then
                                TaxDeposited27eq = Format(Val(QuarterlyDtlRd("TotalTaxdeposited").ToString), "0.00")
                            End If
                            'End of modification for PARMOD portion
                            If gCurrentFinyear >= 2026 Then
                                If formCodeFilling = "144" Then 'For PARMOD Part
                                    ' A DBNull contact becomes "0", and "0" is written as an empty
                                    ' field below.
                                    Dim RepDeducteeContact As String = IIf(IsDBNull(QuarterlyDtlRd("DedContact")), "0", Convert.ToString(QuarterlyDtlRd("DedContact")))
                                    Dim RepDeducteeStrAddress As String = ""
                                    Try
                                        ' Trims a leading comma and collapses runs of separators.
                                        ' For example, "A, , B," first loses its trailing comma,
                                        ' then the regex turns ", , " into ", ", giving "A, B".
                                        RepDeducteeStrAddress = QuarterlyDtlRd("strAddress").ToString().TrimStart(","c).Trim()
                                        RepDeducteeStrAddress = Regex.Replace(RepDeducteeStrAddress.Trim().TrimEnd(","c), "(,\s*)+", ", ")
                                    Catch ex As Exception
                                    End Try

                                    ' Nature of remittance is left-padded to two digits, so "5"
                                    ' becomes "05". The grossed-up field is Y when IsGrossedUp is
                                    ' False. The tax-deduction date is blank when the rate is 0,
                                    ' and the rate is written to four decimals.
                                    StreamWriteOfextract.WriteLine(SrNoCount & "^DD^1^" & SrnoDD & "^" & SrNoCH & "^O^^" & QuarterlyDtlRd("PanNo").ToString() & "^" & QuarterlyDtlRd("Name").ToString() & "^^^" & CInt(General.RecipientTypeCode(QuarterlyDtlRd("recpttype"))) & "^^" & IIf(QuarterlyDtlRd("IsNewRegime") = True, "Y", "N") & "^" & deductionbaali & "^" & Convert.ToString(QuarterlyDtlRd("Natureofremittance")).PadLeft(2, "0"c) & "^" & CoutryMadeCode & "^" & Convert.ToString(QuarterlyDtlRd("IsTotalAmountDeposited")) & "^" & FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateAmountPaid"))) & "^" & Format(Val(IIf(IsDBNull(QuarterlyDtlRd("AmmountPaid")), 0, QuarterlyDtlRd("AmmountPaid")).ToString), "0.00") & "^" & IIf(QuarterlyDtlRd("IsGrossedUp") = False, "Y", "N") & "^" & IIf(formCodeFilling = "27Q" Or formCodeFilling = "26Q", Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedTwentyLakh").ToString), "0.00"), "") & "^" & IIf(formCodeFilling = "27Q" Or formCodeFilling = "26Q", Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString), "0.00"), "") & "^" & Format(Val(QuarterlyDtlRd("TdsTotalTax").ToString), "0.00") & "^" & TaxDeposited27eq & "^" & Convert.ToString(IIf(formCodeFilling = "27EQ", Format(Val(QuarterlyDtlRd("TotalValueofPurchase").ToString), "0.00"), "")) & "^" & IIf(Val(QuarterlyDtlRd("RateTaxDeducted")) = 0, "", FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateTaxDeducted")))) & "^" & Format(Val(QuarterlyDtlRd("RateTaxDeducted")), "0.0000") & "^" & QuarterlyDtlRd("UNIACKNO") & "^" & Convert.ToString(QuarterlyDtlRd("TDSDTAARate")) & "^^" & Trim(QuarterlyDtlRd("ReasonforNonDeduction").ToString()) & "^" & Convert.ToString(QuarterlyDtlRd("CertificateNo")) & "^^^^" & Convert.ToString(QuarterlyDtlRd("DedAddress")) & "^" & Convert.ToString(QuarterlyDtlRd("EmailID")) & "^" & Convert.ToString(IIf(RepDeducteeContact = "0", "", RepDeducteeContact)) & "^^" & Convert.ToString(QuarterlyDtlRd("DedTIN")) & "^^^^")
                                ElseIf formCodeFilling = "130" Then
                                    ' For form 130 the two exceeded-amount fields are written
                                    ' unformatted and blank when 0. The new-regime and
                                    ' recipient-type fields are left empty.
                                    StreamWriteOfextract.WriteLine(SrNoCount & "^DD^1^" & SrnoDD & "^" & SrNoCH & "^O^^" & QuarterlyDtlRd("PanNo").ToString() & "^" & QuarterlyDtlRd("Name").ToString() & "^" & IsDeducteeResident & "^^^^^" & deductionbaali & "^^^" & Convert.ToString(QuarterlyDtlRd("IsTotalAmountDeposited")) & "^" & FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateAmountPaid"))) & "^" & Format(Val(IIf(IsDBNull(QuarterlyDtlRd("AmmountPaid")), 0, QuarterlyDtlRd("AmmountPaid")).ToString), "0.00") & "^^" & Format(IIf(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedTwentyLakh").ToString) = 0, "", Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedTwentyLakh").ToString))) & "^" & Format(IIf(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString) = 0, "", Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString))) & "^" & Format(Val(QuarterlyDtlRd("TdsTotalTax").ToString), "0.00") & "^" & TaxDeposited27eq & "^" & Convert.ToString(IIf(formCodeFilling = "27EQ", Format(Val(QuarterlyDtlRd("TotalValueofPurchase").ToString), "0.00"), "")) & "^" & IIf(Val(QuarterlyDtlRd("RateTaxDeducted")) = "0", "", FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateTaxDeducted")))) & "^" & Format(Val(QuarterlyDtlRd("RateTaxDeducted")), "0.0000") & "^^" & "^^" & Trim(QuarterlyDtlRd("ReasonForNonDeduction").ToString()) & "^" & Convert.ToString(QuarterlyDtlRd("CertificateNo")) & "^^^^^^^" & "^^^^^")
                                ElseIf formCodeFilling = "140" Then
                                    ' For form 140 the AmtPaidExeedOneCrore amount goes into the
                                    ' first exceeded-amount field only for section 1065 and into
                                    ' the second only for 1064. UniqueIdForm121 is written before
                                    ' the reason code.
                                    StreamWriteOfextract.WriteLine(SrNoCount & "^DD^1^" & SrnoDD & "^" & SrNoCH & "^O^^" & QuarterlyDtlRd("PanNo").ToString() & "^" & QuarterlyDtlRd("Name").ToString() & "^" & IsDeducteeResident & "^^^^^" & deductionbaali & "^^^" & Convert.ToString(QuarterlyDtlRd("IsTotalAmountDeposited")) & "^" & FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateAmountPaid"))) & "^" & Format(Val(IIf(IsDBNull(QuarterlyDtlRd("AmmountPaid")), 0, QuarterlyDtlRd("AmmountPaid")).ToString), "0.00") & "^^" & IIf(deductionbaali = "1065", IIf(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString) = 0, "", Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString), "0.00")), "") & "^" & IIf(deductionbaali = "1064", IIf(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore")) = 0, "", Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString), "0.00")), "") & "^" & Format(Val(QuarterlyDtlRd("TdsTotalTax").ToString), "0.00") & "^" & TaxDeposited27eq & "^" & Convert.ToString(IIf(formCodeFilling = "27EQ", Format(Val(QuarterlyDtlRd("TotalValueofPurchase").ToString), "0.00"), "")) & "^" & IIf(Val(QuarterlyDtlRd("RateTaxDeducted")) = "0", "", FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateTaxDeducted")))) & "^" & Format(Val(QuarterlyDtlRd("RateTaxDeducted")), "0.0000") & "^^^" & QuarterlyDtlRd("UniqueIdForm121") & "^" & Trim(QuarterlyDtlRd("ReasonForNonDeduction").ToString()) & "^" & Convert.ToString(QuarterlyDtlRd("CertificateNo")) & "^^^^^^^" & "^^^^^")
                                ElseIf (formCodeFilling = "143") Then
                                    ' Form 143 always writes a residency value, with blank
                                    ' becoming N. The recipient type comes from getrecpttype
                                    ' without a PAN.
                                    If IsDeducteeResident = "" Then IsDeducteeResident = "N"
                                    StreamWriteOfextract.WriteLine(SrNoCount & "^DD^1^" & SrnoDD & "^" & SrNoCH & "^O^^" & QuarterlyDtlRd("PanNo").ToString() & "^" & QuarterlyDtlRd("Name").ToString() & "^^" & IsDeducteeResident & "^" & getrecpttype(Val(QuarterlyDtlRd("RecptType").ToString), "") & "^" & IIf(DedPermanentEstablishment = "", "", DedPermanentEstablishment) & "^" & IIf(QuarterlyDtlRd("IsNewRegime") = True, "Y", "N") & "^" & deductionbaali & "^^^" & Convert.ToString(QuarterlyDtlRd("IsTotalAmountDeposited")) & "^" & FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateAmountPaid"))) & "^" & Format(Val(IIf(IsDBNull(QuarterlyDtlRd("AmmountPaid")), 0, QuarterlyDtlRd("AmmountPaid")).ToString), "0.00") & "^" & "^" & IIf(formCodeFilling = "27Q" Or formCodeFilling = "26Q", Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedTwentyLakh").ToString), "0.00"), "") & "^" & IIf(formCodeFilling = "27Q" Or formCodeFilling = "26Q", Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString), "0.00"), "") & "^" & Format(Val(QuarterlyDtlRd("TdsTotalTax").ToString), "0.00") & "^" & TaxDeposited27eq & "^" & Convert.ToString(IIf(formCodeFilling = "27EQ", Format(Val(QuarterlyDtlRd("TotalValueofPurchase").ToString), "0.00"), "")) & "^" & IIf(Val(QuarterlyDtlRd("RateTaxDeducted")) = "0", "", FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateTaxDeducted")))) & "^" & Format(Val(QuarterlyDtlRd("RateTaxDeducted")), "0.0000") & "^^" & "^^" & Trim(QuarterlyDtlRd("ReasonForNonDeduction").ToString()) & "^" & Convert.ToString(QuarterlyDtlRd("CertificateNo")) & "^^^^^^^" & "^^^^^")
                                End If
                            Else
                                ' The older layout puts SrNoCH before SrNoDD, the reverse of the
                                ' 2026 layouts. The book-entry flag appears only before 2013, and
                                ' section and certificate only after 2012. Form 27Q always gets
                                ' the remittance fields, and other forms get them from 2013 and
                                ' the contact fields from 2017. Exceeded amounts are gated by
                                ' section: 94N and 4NF from 2019, 4NC and 9FT from 2023.
                                StreamWriteOfextract.WriteLine(SrNoCount & "^DD^1^" & SrNoCH & "^" & SrnoDD & "^O^^" & IIf((formCodeFilling = "27Q" Or formCodeFilling = "27EQ") And financialyearFilling >= 2023, getrecpttype(Val(QuarterlyDtlRd("RecptType").ToString), QuarterlyDtlRd("PanNo").ToString()), getrecpttype(Val(QuarterlyDtlRd("RecptType").ToString), QuarterlyDtlRd("PanNo").ToString())) & "^^" & QuarterlyDtlRd("PanNo").ToString() & "^^" & QuarterlyDtlRd("PanRefNo").ToString() & "^" & QuarterlyDtlRd("Name").ToString() & "^" & Format(Val(IIf(IsDBNull(QuarterlyDtlRd("TdsAmount")), 0, QuarterlyDtlRd("TdsAmount")).ToString), "0.00") & "^" & Format(Val(IIf(IsDBNull(QuarterlyDtlRd("TdsSurcharge")), 0, QuarterlyDtlRd("TdsSurcharge")).ToString), "0.00") & "^" & Format(Val(IIf(IsDBNull(QuarterlyDtlRd("TdsCess")), 0, QuarterlyDtlRd("TdsCess")).ToString), "0.00") & "^" & Format(Val(QuarterlyDtlRd("TdsTotalTax").ToString), "0.00") & "^^" & TaxDeposited27eq & "^^" & Convert.ToString(IIf(formCodeFilling = "27EQ", Format(Val(QuarterlyDtlRd("TotalValueofPurchase").ToString), "0.00"), "")) & "^" & Format(Val(QuarterlyDtlRd("AmmountPaid").ToString), "0.00") & "^" & FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateAmountPaid"))) & "^" & Convert.ToString(IIf(Val(QuarterlyDtlRd("TdsTotalTax").ToString) = 0, "", FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateTaxDeducted"))))) & "^^" & Format(Val(QuarterlyDtlRd("RateTaxDeducted")), "0.0000") & "^^" & IIf(financialyearFilling >= 2013, "", Convert.ToString(IIf(QuarterlyDtlRd("BookEntry").ToString() = "True", "Y", "N"))) & "^^" & Trim(QuarterlyDtlRd("ReasonForNonDeduction").ToString()) & "^" & IsDeducteeResident & "^" & DedPermanentEstablishment & "^" & IIf(financialyearFilling <= 2012, "", deductionbaali) & "^" & IIf(financialyearFilling <= 2012, "", Convert.ToString(QuarterlyDtlRd("CertificateNo"))) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2012, "", If(IsTCS206C1H2025 <> "", IsTCS206C1H2025, Convert.ToString(QuarterlyDtlRd("TDSDTAARate")))) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2012, "", If(IsTCS206C1H2025 <> "", If(IsTCS206C1H2025 = "Y", getChallanAttribute(i, "ChallanNo"), ""), Convert.ToString(QuarterlyDtlRd("Natureofremittance")))) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2012, "", If(IsTCS206C1H2025 <> "", If(IsTCS206C1H2025 = "Y", FormatDate_ddmmyyyy(CDate(QuarterlyDtlRd("DateAmountPaid"))), ""), Convert.ToString(QuarterlyDtlRd("UNIACKNO")))) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2012, "", CoutryMadeCode) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2016, "", DedmailId) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2016, "", DedMobile) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2016, "", DedDedAddress) & "^" & IIf(formCodeFilling <> "27Q" And financialyearFilling <= 2016, "", DedTIN) & "^" & IIf((formCodeFilling = "27Q" Or formCodeFilling = "26Q") And deductionbaali = "94N" And financialyearFilling >= 2019, Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString), "0.00"), "") & "^" & IIf((formCodeFilling = "27Q" Or formCodeFilling = "26Q") And deductionbaali = "4NF" And financialyearFilling >= 2019, Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString), "0.00"), "") & "^" & IIf((formCodeFilling = "27Q" Or formCodeFilling = "26Q") And deductionbaali = "4NF" And financialyearFilling >= 2019, Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedTwentyLakh").ToString), "0.00"), "") & "^" & IIf((formCodeFilling = "27Q" Or formCodeFilling = "26Q") And deductionbaali = "4NC" And financialyearFilling >= 2023, Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString), "0.00"), "") & "^" & IIf((formCodeFilling = "27Q" Or formCodeFilling = "26Q") And deductionbaali = "9FT" And financialyearFilling >= 2023, Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedOneCrore").ToString), "0.00"), "") & "^" & IIf((formCodeFilling = "27Q" Or formCodeFilling = "26Q") And deductionbaali = "9FT" And financialyearFilling >= 2023, Format(Val(getSqlValue(QuarterlyDtlRd, "AmtPaidExeedTwentyLakh").ToString), "0.00"), "") & "^" & IsNewRegime_27Q & "^^^^^")
                            End If

                        End While
                        QuarterlyDtlRd.Close()
                    End If
                Next
            Else
                ' With no challans at all, the quarter-end string is rebuilt the same way as above
                ' for a single nil CD line.
                DateDepositEarlierAttr = Convert.ToString(financialyearFilling)
                If ReturnQuarter = 1 Then
                    DateDepositEarlierAttr = "3006" & financialyearFilling
                ElseIf ReturnQuarter = 2 Then
                    DateDepositEarlierAttr = "3009" & financialyearFilling
                ElseIf ReturnQuarter = 3 Then
                    DateDepositEarlierAttr = "3112" & financialyearFilling
                ElseIf ReturnQuarter = 4 Then
                    DateDepositEarlierAttr = "3103" & financialyearFilling + 1
                End If
                ' Before 2013 the nil line's section field comes from the form: 27Q writes 96C,
                ' 26Q writes 193, and any other form writes A.
                Dim OnlineNilDetail As String = Convert.ToString(IIf(formCodeFilling = "27Q", "96C", IIf(formCodeFilling = "26Q", "193", "A")))
                SrNoCount += 1
                SrNoCH += 1
                ' The single nil challan takes the next serial and challan number 1, reports 0
                ' deductees with flag Y and writes 0.00 in every amount field. No DD lines follow
                ' it.
                StreamWriteOfextract.Write(SrNoCount & "^CD^1^" & SrNoCH & "^0^Y^^^^^^^^^^^^" & DateDepositEarlierAttr & "^^^" & IIf(financialyearFilling >= 2013, "", Convert.ToString(OnlineNilDetail)) & "^0.00" & "^0.00" & "^0.00" & "^0.00" & "^0.00" & "^0.00" & "^^0.00" & "^0.00" & "^0.00" & "^0.00" & "^0.00" & "^0.00" & "^0.00")
                Select Case financialyearFilling
                    Case Is >= 2013
                        StreamWriteOfextract.WriteLine("^^^^0.00^^")
                    Case 2012
                        StreamWriteOfextract.WriteLine("^^^^0.00^^")
                    Case Else
                        StreamWriteOfextract.WriteLine("^^^^^^")
                End Select
            End If

            ' Success is set only after every CD and DD line has been written. Any exception
            ' inside the block leaves it False.
            isCreateSuccess = True
        Catch ex As Exception
            ' The exception is logged and not rethrown, so the caller sees only the False result
            ' and a partly written file.
            clsloggerDAL.getErrorMsg(ex)
        End Try

        ' Closing flushes the buffered lines to disk. It runs on both the success and the
        ' logged-failure paths that reach the end of the method.
        StreamWriteOfextract.Close()
        StreamWriteOfextract.Dispose()
        Return isCreateSuccess
    End Function
End Class
