' Works out the ordered list of batch codes for a revised statement and provides helpers that
' format years and dates, map recipient types and classify an employee's category.
' GetBatchSequence reads the global organization, financial year, form code and RevisedQtr values.
' It refills the module-level tables DTC1 to DTC9 from the revised tables, then picks codes by
' which of those tables have rows. The tables keep this call's rows until the next call. Option
' Compare Text makes every string comparison here case-insensitive, including the form code,
' gender and residency checks.
Option Compare Text
Imports DataAccessLayer

Partial Module GlobalRevisedFunction
    ''' <summary>
    ''' Returns a subset of C1, C2, C3, C4, C4P, C5 and C9 in output order, each naming the DTC
    ''' table with the same suffix. The list is empty only when DTC1 and every other table checked
    ''' have no rows.
    ''' </summary>
    Friend Function GetBatchSequence() As ArrayList
        Dim strQuery As String
        Dim alBatchSequence As New ArrayList
        ' Single quotes are doubled so the text can sit inside quoted SQL literals. The financial
        ' year and RevisedQtr are concatenated unquoted, as numbers.
        Dim strOrgId As String = My.Settings.gCurrentOrgID.ToString.Replace("'", "''")
        Dim strFormCode As String = Convert.ToString(gCurrentFormCode).Replace("'", "''")

        ' Each DTC table's Rows is read before it is replaced, so all of them must be non-Nothing
        ' on entry. Clearing empties the previous result for any other holder of that table
        ' object.
        If DTC1.Rows.Count > 0 Then DTC1.Rows.Clear()
        strQuery = ""
        ' DTC1 joins the organization master, responsible person and TDS detail rows on
        ' organization, record flag, financial year and quarter, limited to record flag 'U'. iif
        ' turns each change flag into the text 'False' for 0 and 'True' for any other value.
        strQuery += "SELECT OMR.OrgId,OMR.OrgName,OMR.OrgStatus,OMR.OrgType,OMR.OrgHeld,OMR.Finyear,OMR.FlatNo,OMR.Premises,OMR.PostOffice,OMR.Area, "
        strQuery += " OMR.City,OMR.State,OMR.Pincode,OMR.EmailId,OMR.RecState,OMR.ResidentialStatus,OMR.PAOCode,OMR.DDOCode, OMR.MinistryName ,OMR.MinistryNameOther, "
        strQuery += " OMR.PAORegistrationNo,OMR.DDORegistrationNo,OMR.CitAddrress,OMR.CitCity,OMR.CitPinCode,OMR.RecordFlag,OMR.EmailId ,"
        strQuery += " OPR.PRId , OPR.NameSignatory ,OPR.ResponPerson ,OPR.PRDesignation ,OPR.PRFlatNo ,OPR.PRPremises ,OPR.PRRoad ,OPR.PRArea ,OPR.PRCity ,"
        strQuery += " OPR.PRState, OPR.PRPin, OPR.PRFatherName, OPR.PRPhone, OPR.PRFax ,OPR.PREmail ,OPR.PRStdCOde , OPR.prmobileno,"
        strQuery += " TR.Pan ,TR.STDCode as OSTDCode,TR.PhNo as OPhno , iif(TR.ChanAddResPerson=0,'False','True') as ChanAddResPerson ,iif(TR.ChangedAddLastRet=0,'False','True') as ChangedAddLastRet, "
        strQuery += " OMR.AinCode, OPR.PRAltStdCode, OPR.PRAltPhone, OPR.PRAltEmail, TR.Altstdcode, TR.AltPhno, TR.AltEmailId, TR.TANReg, OPR.PRPan,OMR.Gstinno, OMR.CountryName "
        strQuery += " from OrganizationMasterRevised OMR , OrgAuthorisedPersonsRevised OPR, OrgTDSDetailRevised TR "
        strQuery += " WHERE TR.orgid=OMR.OrgID AND TR.RecordFlag=OMR.RecordFlag AND OPR.orgid=OMR.OrgID AND OPR.RecordFlag=OMR.RecordFlag AND OPR.Finyear=OMR.Finyear and OPR.Quarter=OMR.Quarter "
        strQuery += " and TR.Finyear=OMR.Finyear and TR.Quarter=OMR.Quarter "
        strQuery += " And OMR.orgid= '" & strOrgId & "' and OMR.RecordFlag='U'"
        strQuery += " And OMR.Finyear=" & gCurrentFinyear & " and OMR.Quarter=" & RevisedQtr & " "
        DTC1 = ClsDLDataManager.ReturnDT(strQuery)

        If DTC5.Rows.Count > 0 Then DTC5.Rows.Clear()
        strQuery = ""
        ' DTC5 collects deductee master rows for RevisedQtr that have a non-deleted 'PU'
        ' transaction under one of this organization's challans for the year, form and quarter. It
        ' also takes 'PU'-flagged masters for employees with salary rows in this organization and
        ' year. UNION drops rows both halves return identically.
        strQuery = "Select * from DeducteeMasterRevised DM Where DM.Deducteeid in (Select DeducteeID  from DeducteeTransactionsRevised DT Where "
        strQuery += " DT.Challanid in (Select  ChallanID from HeadEntryTaxDepositRevised where orgid= '" & strOrgId & "' "
        strQuery += " and finyear=" & gCurrentFinyear & " and formcode='" & strFormCode & "'  and ch_qtr = " & RevisedQtr & ") and DT.RecordFlag<>'D' and DT.PanupdateFlag='PU') and DM.Quarter=" & RevisedQtr & "   "
        strQuery += " union "
        strQuery += " SELECT * FROM DeducteeMasterRevised DM1 where DM1.Deducteeid in (Select Empid from EmployeesalaryDetailsRevised DT1"
        strQuery += " where DT1.Orgid = '" & strOrgId & "' "
        strQuery += " and DT1.Finyear = " & gCurrentFinyear & "  ) and DM1.PanUpdateFlag = 'PU' and DM1.Quarter=" & RevisedQtr & " "

        DTC5 = ClsDLDataManager.ReturnDT(strQuery)

        If DTC2.Rows.Count > 0 Then DTC2.Rows.Clear()
        strQuery = ""
        ' DTC2 holds challans flagged 'U' with amount flag 'CU' that have no 'A', 'U' or 'D'
        ' transaction whose amount or PAN flag is blank or set. The result is ordered by rowno.
        strQuery += " Select * from HeadEntryTaxDepositRevised "
        strQuery += " where orgid= '" & strOrgId & "' and RecordFlag in ('U') and CHAmtFlag in ('CU') "
        strQuery += " and finyear=" & gCurrentFinyear & " and formcode='" & strFormCode & "'  and ch_qtr = " & RevisedQtr & " "
        strQuery += " and Challanid not in (Select Challanid from DeducteeTransactionsRevised  where orgid= '" & strOrgId & "' "
        strQuery += " and  RecordFlag in ('A','U','D') and  finyear=" & gCurrentFinyear & " and formcode='" & strFormCode & "'  and (DTAmtflag IN ('TU','') Or PanUpdateFlag IN ('PU',''))) order by [rowno] "
        DTC2 = ClsDLDataManager.ReturnDT(strQuery)

        If DTC3.Rows.Count > 0 Then DTC3.Rows.Clear()
        strQuery = ""
        ' DTC3 holds 'O', 'U' or 'M' challans that do have such a transaction, where a NULL flag
        ' also qualifies. A 'U' challan with a 'TU' transaction therefore lands here and not in
        ' DTC2.
        strQuery += " Select * from HeadEntryTaxDepositRevised "
        strQuery += " where orgid= '" & strOrgId & "' and  RecordFlag in ('O','U', 'M') "
        strQuery += " and finyear=" & gCurrentFinyear & " and formcode='" & strFormCode & "'  and ch_qtr = " & RevisedQtr & " "
        strQuery += " and Challanid in (Select Challanid from DeducteeTransactionsRevised  where orgid= '" & strOrgId & "' "
        strQuery += " and  RecordFlag in ('A','U','D') and  finyear=" & gCurrentFinyear & " and formcode='" & strFormCode & "'  and (DTAmtflag IN ('','TU') or DTAmtflag is null Or PanUpdateFlag IN ('','PU') or PanUpdateFlag is null )) order by FVu_ch_sequenceno "
        DTC3 = ClsDLDataManager.ReturnDT(strQuery)

        ' Both tables are emptied unconditionally, so outside form 24Q in quarter 4 they stay
        ' empty and neither C4 nor C4P is added. The test reads gCurrentQuarter, while the queries
        ' filter on RevisedQtr.
        If DTC4.Rows.Count > 0 Then DTC4.Rows.Clear()
        If DTC4P.Rows.Count > 0 Then DTC4P.Rows.Clear()
        If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 Then
            ' These updates run over whole tables, not just this organization. They replace NULL
            ' fld337A with 0 and NULL retirement dates with 01/01/1900 before the rows are read.
            strQuery = "Update EmployeesalaryDetailsRevised Set fld337A=0 where fld337A IS NULL "
            ClsDLDataManager.executequery(strQuery, True)

            strQuery = "Update DeducteeMasterRevised Set RetirementDate='01/01/1900' where RetirementDate is null"
            ClsDLDataManager.executequery(strQuery, True)

            strQuery = ""
            ' Revised rows flagged 'A' or 'U' are listed with RecordFlag1 'A' in place of 'U'.
            ' Rows flagged 'U' or 'D' in EmployeesalaryDetails are listed with 'D' in place of
            ' 'U', so an employee flagged 'U' in both tables yields two rows, which UNION ALL
            ' keeps. Gender codes 0 to 3 become G, W, S and O, and any other code becomes blank.
            ' The second half sends PanNoRv as empty text.
            strQuery = "Select * from ("
            strQuery += " Select DISTINCT iif(DM.Gender=0,'G',iif(DM.Gender=1,'W',iif(DM.Gender=2,'S',iif(DM.Gender=3,'O','')))) as Gender,DM.Pan as Pan,DM.FirstName as FirstName,DM.DateofJoining,DM.RetirementDate,iif(EM.RecordFlag='U','A',EM.RecordFlag) as RecordFlag1, DM.DateofBirth , DM.RecState , EM.Orgid, EM.Empid, EM.Salaryid, EM.FinYear, EM.fld1a, EM.fld1b, EM.fld1c, EM.fld2, EM.fld4b, EM.fld4c, EM.fld6, EM.fld7, EM.fld8, EM.fld10, EM.fld11, EM.fld12, EM.surcharge, EM.Ecess, EM.fld13III, EM.fld15, EM.fld16, EM.fld17, EM.Createdby, EM.Createdon, EM.LastUpdatedby, EM.LastUpdatedon, EM.SHEC, EM.FLD16EDIT, EM.SalaryKey, EM.RowNo, EM.sd_Fvu_lineno, EM.sd_fvu_sdno, EM.sd_status, EM.sd_record_status, EM.Allowance, EM.CapVI, EM.OTH, EM.RecordFlag, EM.PanUpdateFlag, EM.PanCountUpdate, EM.PanNoRv, EM.Rebate87A, EM.fld6II, EM.PrvEmpAmt, EM.TotTaxDed, EM.PrvTaxDed, EM.PanFur, EM.FVUMode, EM.fld337A, EM.HPIncome, EM.OtherSource1922B, EM.IsStandardDeduction, EM.regime115BAC,Fld388A from EmployeesalaryDetailsRevised EM, DeducteeMasterRevised dm where DM.deducteeid=EM.empid and DM.Orgid=EM.Orgid  and EM.orgid='" & strOrgId & "' and EM.finyear=" & gCurrentFinyear & " and EM.RecordFlag in('A','U')  and dm.Quarter=" & RevisedQtr & " "
            strQuery += " Union All "
            strQuery += " Select DISTINCT iif(DM.Gender=0,'G',iif(DM.Gender=1,'W',iif(DM.Gender=2,'S',iif(DM.Gender=3,'O','')))) as Gender,DM.Pan as Pan,DM.FirstName as FirstName,DM.DateofJoining,DM.RetirementDate,iif(EM.RecordFlag='U','D',EM.RecordFlag) as RecordFlag1 , DM.DateofBirth , DM.RecState, EM.Orgid, EM.Empid, EM.Salaryid, EM.FinYear, EM.fld1a, EM.fld1b, EM.fld1c, EM.fld2, EM.fld4b, EM.fld4c, EM.fld6, EM.fld7, EM.fld8, EM.fld10, EM.fld11, EM.fld12, EM.surcharge, EM.Ecess, EM.fld13III, EM.fld15, EM.fld16, EM.fld17, EM.Createdby, EM.Createdon, EM.LastUpdatedby, EM.LastUpdatedon, EM.SHEC, EM.FLD16EDIT, EM.SalaryKey, EM.RowNo, EM.sd_Fvu_lineno, EM.sd_fvu_sdno, EM.sd_status, EM.sd_record_status, EM.Allowance, EM.CapVI, EM.OTH, EM.RecordFlag, EM.PanUpdateFlag, EM.PanCountUpdate, '' PanNoRv, EM.Rebate87A, EM.fld6II, EM.PrvEmpAmt, EM.TotTaxDed, EM.PrvTaxDed, EM.PanFur, EM.FVUMode, EM.fld337A, EM.HPIncome, EM.OtherSource1922B, EM.IsStandardDeduction, EM.regime115BAC,Fld388A from EmployeesalaryDetails EM, DeducteeMasterRevised dm where DM.deducteeid=Em.empid and DM.Orgid=EM.Orgid  and EM.orgid='" & strOrgId & "' and EM.finyear=" & gCurrentFinyear & " and EM.RecordFlag in('U' ,'D')  and dm.Quarter=" & RevisedQtr & " "
            strQuery += " ) z order by z.sd_fvu_sdno "
            DTC4 = ClsDLDataManager.ReturnDT(strQuery)
            ' The pension pass mirrors the salary pass into DTC4P. The retirement date update
            ' above already covered DeducteeMasterRevised, so only fld337A is reset here.
            strQuery = "Update EmployeePensionDetailsRevised Set fld337A=0 where fld337A IS NULL "
            ClsDLDataManager.executequery(strQuery, True)

            strQuery = ""
            strQuery = "Select * from ("
            strQuery += " Select DISTINCT iif(DM.Gender=0,'G',iif(DM.Gender=1,'W',iif(DM.Gender=2,'S',iif(DM.Gender=3,'O','')))) as Gender,DM.Pan as Pan,DM.FirstName as FirstName,DM.DateofJoining,DM.RetirementDate,iif(EM.RecordFlag='U','A',EM.RecordFlag) as RecordFlag1, DM.DateofBirth , DM.RecState , EM.Orgid, EM.Empid, EM.Salaryid, EM.FinYear, EM.fld1a, EM.fld1b, EM.fld1c, EM.fld2, EM.fld4b, EM.fld4c, EM.fld6, EM.fld7, EM.fld8, EM.fld10, EM.fld11, EM.fld12, EM.surcharge, EM.Ecess, EM.fld13III, EM.fld15, EM.fld16, EM.fld17, EM.Createdby, EM.Createdon, EM.LastUpdatedby, EM.LastUpdatedon, EM.SHEC, EM.FLD16EDIT, EM.SalaryKey, EM.RowNo, EM.sd_Fvu_lineno, EM.sd_fvu_sdno, EM.sd_status, EM.sd_record_status, EM.Allowance, EM.CapVI, EM.OTH, EM.RecordFlag, EM.PanUpdateFlag, EM.PanCountUpdate, EM.PanNoRv, EM.Rebate87A, EM.fld6II, EM.PrvEmpAmt, EM.TotTaxDed, EM.PrvTaxDed, EM.PanFur, EM.FVUMode, EM.fld337A, EM.HPIncome, EM.OtherSource1922B, EM.IsStandardDeduction, EM.regime115BAC,Fld388A  from EmployeePensionDetailsRevised EM, DeducteeMasterRevised dm where DM.deducteeid=EM.empid and DM.Orgid=EM.Orgid  and EM.orgid='" & strOrgId & "' and EM.finyear=" & gCurrentFinyear & " and EM.RecordFlag in('A','U')  and dm.Quarter=" & RevisedQtr & " "
            strQuery += " Union All "
            strQuery += " Select DISTINCT iif(DM.Gender=0,'G',iif(DM.Gender=1,'W',iif(DM.Gender=2,'S',iif(DM.Gender=3,'O','')))) as Gender,DM.Pan as Pan,DM.FirstName as FirstName,DM.DateofJoining,DM.RetirementDate,iif(EM.RecordFlag='U','D',EM.RecordFlag) as RecordFlag1 , DM.DateofBirth , DM.RecState, EM.Orgid, EM.Empid, EM.Salaryid, EM.FinYear, EM.fld1a, EM.fld1b, EM.fld1c, EM.fld2, EM.fld4b, EM.fld4c, EM.fld6, EM.fld7, EM.fld8, EM.fld10, EM.fld11, EM.fld12, EM.surcharge, EM.Ecess, EM.fld13III, EM.fld15, EM.fld16, EM.fld17, EM.Createdby, EM.Createdon, EM.LastUpdatedby, EM.LastUpdatedon, EM.SHEC, EM.FLD16EDIT, EM.SalaryKey, EM.RowNo, EM.sd_Fvu_lineno, EM.sd_fvu_sdno, EM.sd_status, EM.sd_record_status, EM.Allowance, EM.CapVI, EM.OTH, EM.RecordFlag, EM.PanUpdateFlag, EM.PanCountUpdate, '' PanNoRv, EM.Rebate87A, EM.fld6II, EM.PrvEmpAmt, EM.TotTaxDed, EM.PrvTaxDed, EM.PanFur, EM.FVUMode, EM.fld337A, EM.HPIncome, EM.OtherSource1922B, EM.IsStandardDeduction, EM.regime115BAC,Fld388A from EmployeePensionDetails EM, DeducteeMasterRevised dm where DM.deducteeid=Em.empid and DM.Orgid=EM.Orgid  and EM.orgid='" & strOrgId & "' and EM.finyear=" & gCurrentFinyear & " and EM.RecordFlag in('U' ,'D')  and dm.Quarter=" & RevisedQtr & " "
            strQuery += " ) z order by z.sd_fvu_sdno "
            DTC4P = ClsDLDataManager.ReturnDT(strQuery)
        End If
        If DTC9.Rows.Count > 0 Then DTC9.Rows.Clear()
        strQuery = ""
        ' DTC9 holds challans with RecordFlag 'A' for the same year, form and quarter.
        strQuery = "Select * from HeadEntryTaxDepositRevised where orgid= '" & strOrgId & "' and RecordFlag ='A' and finyear=" & gCurrentFinyear & " and formcode='" & strFormCode & "' and ch_qtr = " & RevisedQtr & " "
        DTC9 = ClsDLDataManager.ReturnDT(strQuery)

        ' Only whether DTC1, DTC2 and DTC3 have rows picks the branch, and C1 appears only in this
        ' first one. Example: suppose DTC1 and DTC3 have rows, DTC2 is empty, DTC5 and DTC9 are
        ' filled and DTC4 is empty. That case fails all three tests and yields C5, C3, C9.
        If DTC1.Rows.Count > 0 And DTC2.Rows.Count = 0 And DTC3.Rows.Count = 0 Then
            alBatchSequence.Add("C1")
            If DTC5.Rows.Count > 0 Then alBatchSequence.Add("C5")
            If DTC4.Rows.Count > 0 Then alBatchSequence.Add("C4")
            If DTC9.Rows.Count > 0 Then alBatchSequence.Add("C9")
        ElseIf DTC1.Rows.Count > 0 And DTC2.Rows.Count > 0 And DTC3.Rows.Count = 0 Then

            If (DTC5.Rows.Count > 0) Then alBatchSequence.Add("C5")
            ' C2 is added without a check because the branch condition already requires DTC2 rows.
            alBatchSequence.Add("C2")
            If DTC4.Rows.Count > 0 Then alBatchSequence.Add("C4")
            If DTC9.Rows.Count > 0 Then alBatchSequence.Add("C9")

        ElseIf DTC1.Rows.Count > 0 And DTC2.Rows.Count > 0 And DTC3.Rows.Count > 0 Then
            If (DTC5.Rows.Count > 0) Then alBatchSequence.Add("C5")
            If DTC2.Rows.Count > 0 Then alBatchSequence.Add("C2")
            If DTC3.Rows.Count > 0 Then alBatchSequence.Add("C3")
            If DTC4.Rows.Count > 0 Then alBatchSequence.Add("C4")
            If DTC9.Rows.Count > 0 Then alBatchSequence.Add("C9")
        Else
            ' This branch covers an empty DTC1, or DTC3 rows without DTC2 rows. It is the only
            ' branch that adds C4P, placed after C4.
            If (DTC5.Rows.Count > 0) Then alBatchSequence.Add("C5")
            If DTC2.Rows.Count > 0 Then alBatchSequence.Add("C2")
            If DTC3.Rows.Count > 0 Then alBatchSequence.Add("C3")
            If DTC4.Rows.Count > 0 Then alBatchSequence.Add("C4")
            If DTC4P.Rows.Count > 0 Then alBatchSequence.Add("C4P")
            If DTC9.Rows.Count > 0 Then alBatchSequence.Add("C9")
        End If


        Return alBatchSequence
    End Function


    Friend Function FormatedAssessmentYearRevised() As String
        ' Mid(…, 3, 2) takes the third and fourth characters, assuming a four-digit year. With
        ' gCurrentFinyear 2024, "2025" & "26" gives "202526".
        FormatedAssessmentYearRevised = Convert.ToString(gCurrentFinyear + 1) & Mid(Convert.ToString(gCurrentFinyear + 2), 3, 2)
    End Function
    Friend Function FormatedFinancialYearRevised() As String
        ' Same pattern one year earlier: 2024 gives "2024" & "25", which is "202425".
        FormatedFinancialYearRevised = Convert.ToString(gCurrentFinyear) & Mid(Convert.ToString(gCurrentFinyear + 1), 3, 2)
    End Function

    Public Function FormatDate_ddmmyyyyRevised(ByVal dDate As Date) As String
        ' Zero-padded with no separators: 5 March 2024 becomes "05032024".
        Return Format(dDate, "ddMMyyyy")
    End Function
    Public Function GetrecpttypeRevised(ByVal rtype As Integer) As String
        ' The rule depends on the global gCurrentFinyear, not on an argument. Before 2013, types 2
        ' and 9 give "1" and any other value gives "2".
        If gCurrentFinyear >= 2013 Then


            GetrecpttypeRevised = General.RecipientTypeCode(rtype)

        Else
            Select Case rtype
                Case 2, 9
                    GetrecpttypeRevised = "1"
                Case Else
                    GetrecpttypeRevised = "2"
            End Select

        End If

    End Function
    ''' <summary>
    ''' Returns "O", "S", "W" or "G". kAge ignores month and day, so a birth in December 1960 counts
    ''' as 64 for 2024. The first Select fixes the birth window, and the second uses it only for
    ''' years after 2010.
    ''' </summary>
    Public Function EmpCategoryOption(sRecstate As Integer, sGender As String, sDateofBirth As Date, FinYear As Integer) As String
        EmpCategoryOption = ""
        Dim ResiStatus, CitizenStatus As String
        Dim sData As Boolean = False
        Dim kAge As Integer
        Dim dFrom, dTo As Date
        kAge = FinYear - Convert.ToDateTime(sDateofBirth).Year
        ResiStatus = Convert.ToString(sRecstate)
        CitizenStatus = sGender
        ' The window runs from 1 April of FinYear-79 to 31 March of FinYear-59; 2024 gives
        ' 01/04/1945 to 31/03/1965. Years before 2011 keep Date's default for both bounds. The
        ' literals are converted with the current culture, so a day-first date format is needed.
        Select Case FinYear
            Case 2011
                dFrom = "01/04/1932"
                dTo = "31/03/1952"
            Case 2012
                dFrom = "01/04/1933"
                dTo = "31/03/1953"
            Case 2013 'Budget Changes
                dFrom = "01/04/1934"
                dTo = "31/03/1954"

            Case 2014
                dFrom = "01/04/1935"
                dTo = "31/03/1955"
            Case 2015 'Adding cases for 2016 assessment year
                dFrom = "01/04/1936"
                dTo = "31/03/1956"
            Case 2016
                dFrom = "01/04/1937"
                dTo = "31/03/1957"
            Case 2017
                dFrom = "01/04/1938"
                dTo = "31/03/1958"
            Case 2018
                dFrom = "01/04/1939"
                dTo = "31/03/1959"
            Case 2019
                dFrom = "01/04/1940"
                dTo = "31/03/1960"
            Case 2020
                dFrom = "01/04/1941"
                dTo = "31/03/1961"
            Case 2021
                dFrom = "01/04/1942"
                dTo = "31/03/1962"
            Case 2022
                dFrom = "01/04/1943"
                dTo = "31/03/1963"
            Case 2023
                dFrom = "01/04/1944"
                dTo = "31/03/1964"
            Case 2024
                dFrom = "01/04/1945"
                dTo = "31/03/1965"
            Case 2025
                dFrom = "01/04/1946"
                dTo = "31/03/1966"
            Case Is > 2025
                ' New Date builds the bounds without culture parsing; 2030 gives 01/04/1951 to
                ' 31/03/1971.
                dFrom = New Date(FinYear - 79, 4, 1)
                dTo = New Date(FinYear - 59, 3, 31)
        End Select

        Select Case FinYear
            Case Is > 2010
                ' sData becomes True for a birth inside the window, for kAge over 64, or for kAge
                ' 64 with a January to March birth. With FinYear 2024, a birth on 1 January 1965
                ' gives kAge 59 but lies inside the window, so sData is True.
                If kAge = 64 Then
                    If Convert.ToDateTime(sDateofBirth).Month = 1 Or Convert.ToDateTime(sDateofBirth).Month = 2 Or Convert.ToDateTime(sDateofBirth).Month = 3 Then
                        sData = True
                    ElseIf Convert.ToDateTime(sDateofBirth) >= dFrom And Convert.ToDateTime(sDateofBirth) <= dTo Then
                        sData = True
                    Else
                        sData = False
                    End If
                ElseIf kAge > 64 Then
                    sData = True
                Else
                    If Convert.ToDateTime(sDateofBirth) >= dFrom And Convert.ToDateTime(sDateofBirth) <= dTo Then
                        sData = True
                    Else
                        sData = False
                    End If
                End If

                ' A birth before the window returns "O" before residency or gender are checked. A
                ' birth dated in 1900 skips this test. Example: for 2024, 10 February 1944 has
                ' kAge 80, yet it returns "O".
                If Convert.ToDateTime(sDateofBirth) < dFrom And Not sDateofBirth.Year = 1900 Then
                    EmpCategoryOption = "O"
                    Exit Function
                End If

                ' Residency "2" always gives "G". Otherwise True gives "S", and False gives "W"
                ' for gender "W" and "G" for any other letter.
                If sData = True Then
                    If ResiStatus = "2" Then
                        EmpCategoryOption = "G"
                    Else
                        EmpCategoryOption = "S"
                    End If

                Else
                    If CitizenStatus = "W" Then
                        If ResiStatus = "2" Then
                            EmpCategoryOption = "G"
                        Else
                            EmpCategoryOption = "W"
                        End If
                    Else
                        EmpCategoryOption = "G"
                    End If
                End If
            Case Else
                ' Up to 2010 there is no window and no "O" result. For example, FinYear 2010 with
                ' a birth on 15 February 1946 gives kAge 64 in February, so residency 1 returns
                ' "S".
                If kAge = 64 Then
                    If Convert.ToDateTime(sDateofBirth).Month = 1 Or Convert.ToDateTime(sDateofBirth).Month = 2 Or Convert.ToDateTime(sDateofBirth).Month = 3 Then
                        sData = True
                    Else
                        sData = False
                    End If
                ElseIf kAge > 64 Then
                    sData = True
                Else
                    sData = False
                End If
                If sData = True Then
                    If ResiStatus = "2" Then
                        EmpCategoryOption = "G"
                    Else
                        EmpCategoryOption = "S"
                    End If

                Else
                    If CitizenStatus = "W" Then
                        If ResiStatus = "2" Then
                            EmpCategoryOption = "G"
                        Else
                            EmpCategoryOption = "W"
                        End If
                    Else
                        EmpCategoryOption = "G"
                    End If
                End If
        End Select

        Return EmpCategoryOption

    End Function

End Module
